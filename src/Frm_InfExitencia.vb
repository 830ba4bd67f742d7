''' <summary>
''' Shows the data of the selected line of a sale, quote, delivery note or debit note, which the
''' caller fills in, with the stock available for its article in the line's warehouse. NumDoc is
''' the recovered document, whose own reservation the service counts as available.
''' </summary>
Public Class Frm_InfExitencia
    Public NumDoc As String = ""

    ''' <summary>
    ''' Reads the stock again, so an open form can be refreshed after its labels are changed.
    ''' </summary>
    Public Sub Consultar()
        Try
            Dim Existencia As DataSet = Ws.GetExistenciaDisponibleByCodigo(LblCodArticulo.Text, Lbl_CodAlmacen.Text, NumDoc, "")
            If Existencia.Tables.Count > 0 Then
                Grd_Existencia.DataSource = Existencia.Tables(0)
                FormatearGrid(Grd_Existencia)
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("No fue posible consultar la existencia del artículo", "Información del Sistema")
        End Try
    End Sub

    Private Sub Frm_InfExitencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Consultar()
    End Sub

    Private Sub Frm_InfExitencia_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Btn_Cerrar.PerformClick()
    End Sub

    Private Sub Btn_Cerrar_Click(sender As Object, e As EventArgs) Handles Btn_Cerrar.Click
        Me.Close()
    End Sub

    Private Sub Frm_InfExitencia_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
End Class
