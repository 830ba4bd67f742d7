''' <summary>
''' Picks the ISLR or municipal (RRMM) withholding of one line. The caller sets Caso (FACTURA,
''' NOTA_CREDITO or NOTA_DEBITO), TipoRetencion, CodCliente, RowSelected and the line's current code
''' in Txt_CodRetencion; Aceptar writes the chosen code into that line's CodRetISLR or CodRetRRMM,
''' and the caller recomputes its totals. The codes offered are the customer's, through Frm_Busqueda.
''' </summary>
Public Class Frm_SelectorRetencion
    Public Caso As String = ""
    Public TipoRetencion As String = "ISLR"
    Public CodCliente As String = ""
    Public RowSelected As Integer = -1

    Private Sub Frm_SelectorRetencion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Me.Text = If(TipoRetencion = "ISLR", "Retención ISLR", "Retención Municipal")
        ' The current code is shown with its name and rate; a code the service no longer knows is
        ' shown alone.
        Try
            If Txt_CodRetencion.Text <> "" Then
                Dim Retencion As DataSet = Ws.GetRetencionAllByCodigo(Txt_CodRetencion.Text)
                Txt_DescRetencion.Text = Retencion.Tables(0).Rows(0)("Nombre")
                Txt_PorcRetencion.Text = FormatNumber(CDec(Retencion.Tables(0).Rows(0)("Porcentaje")), 2)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim FmBusqueda As New Frm_Busqueda
        FmBusqueda.StartPosition = FormStartPosition.CenterScreen
        FmBusqueda.Caso = "SELECCIONAR_" & TipoRetencion
        FmBusqueda.Text = Me.Text
        FmBusqueda.Lbl_Buscar.Text = "Código/Nombre"
        FmBusqueda.ShowDialog()
    End Sub

    Private Sub Btn_Quitar_Click(sender As Object, e As EventArgs) Handles Btn_Quitar.Click
        Txt_CodRetencion.Text = ""
        Txt_DescRetencion.Text = ""
        Txt_PorcRetencion.Text = ""
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Dim Grilla As DataGridView = Nothing
        Select Case Caso
            Case "FACTURA"
                Grilla = Frm_Main.grd_articulos
            Case "NOTA_CREDITO"
                Grilla = Frm_NotaCredito.grd_articulos
            Case "NOTA_DEBITO"
                Grilla = Frm_NotaDebito.grd_articulos
        End Select
        ' The code goes to the bound row, which the caller's totals read.
        If Grilla IsNot Nothing AndAlso RowSelected >= 0 AndAlso RowSelected < Grilla.Rows.Count Then
            DirectCast(Grilla.Rows(RowSelected).DataBoundItem, DataRowView).Row(If(TipoRetencion = "ISLR", "CodRetISLR", "CodRetRRMM")) = Txt_CodRetencion.Text
        End If
        Me.Close()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Frm_SelectorRetencion_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.F3
                Btn_Buscar.PerformClick()
            Case Keys.F4
                Btn_Quitar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_SelectorRetencion_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
End Class
