' Customer maintenance form: it reads POS and company configuration, fills lookup combos, loads a
' customer and maps function keys to its buttons. Load runs in a fixed order: shortcuts and date
' limits, combo filling, visibility switches from licensing and configuration, the customer
' lookup, then retention overrides and loyalty settings from the web service. The two loyalty
' flags stay False unless the service returns a row.
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales.Forms
Imports KLK_ComponentesVisuales.InputBoxes

Partial Public Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    Dim DatosCliente As New DataSet
    ''' <summary>
    ''' Set from the first row of the loyalty parameters during Load; a DBNull value, no table, no
    ''' row or a failed call leaves it False.
    ''' </summary>
    Private FidelizacionPorNivel As Boolean = False
    Private AutoFidelizarCliente As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Frm_Clientes_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Frm_Clientes_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F2, Escape, F3 and F6 click the matching buttons, so the shortcuts run the same handlers
        ' as the mouse.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F3
                Btn_ValidarRif.PerformClick()
            Case Keys.F6
                Btn_ListaPrecios.PerformClick()
            Case Keys.F4
            Case Keys.F5
        End Select
    End Sub

    Private Sub Frm_Clientes_Load(sender As Object, e As EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Dim Fecha_Hoy As Date
        Fecha_Hoy = Globales.GetServerTimeOrDefault()

        Btn_LibretaDirecciones.Visible = Globales.ConfigPOS.DocATerceros

        ' MaxDate is set before Value so today's date is within range, and birth dates after the
        ' server's date cannot be picked.
        DTP_FechaNacimiento.MaxDate = Fecha_Hoy
        DTP_FechaNacimiento.Value = Fecha_Hoy

        If Globales.ConfigPOS.SumaRetencionEnPago = False Then
            Label20.Visible = False
            Txt_CuentaBanco.Visible = False
        End If
        LlenarComboContribuyentes()
        LlenarComboReferencia()

        '== ASEGURO DE NO ACCESAR A FACTURACION A CREDITO QUE NO TENGA LICENCIA
        If Globales.ConfigPOS.Modulos.ManejaFacturacionACredito = False Then
            Chk_VentasaCredito.Visible = False
            GrpBx_Credito.Visible = False
        End If
        ' Applied after the licensing check, so the credit box is cleared and hidden even when
        ' credit invoicing is licensed.
        If Not Globales.ConfigPOS.ClienteCreditoEnCaja Then
            Chk_VentasaCredito.Checked = False
            Chk_VentasaCredito.Enabled = False
            Chk_VentasaCredito.Visible = False
        End If

        If Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios = True Then
            GrpBx_ListaPrecios.Visible = True
        Else
            GrpBx_ListaPrecios.Visible = False
        End If

        ' Runs after both combos are filled, so the loaded customer's values can be matched
        ' against their items.
        BuscarCliente(CodigoCliente)

        ' Runs after the customer is loaded, so for company type "O" the IVA retention fields are
        ' forced off and zeroed whatever the customer record held.
        If Globales.ConfigEmpresa.TipoContribuyente.ToUpper = "O" Then
            Chk_AgenteRetencionIVA.Checked = False
            Chk_AgenteRetencionIVA.Enabled = False
            Txt_CodigoRetencionIVA.Text = ""
            Txt_NombreRetencionIVA.Text = ""
            Txt_PorcRetencionIVA.Text = FormatNumber(0, 2)
        End If

        Try
            Dim DatosFidelizacion As New DataSet
            DatosFidelizacion = Globales.Ws.GetParametrizacionFidelizacion

            If DatosFidelizacion.Tables.Count > 0 Then
                If DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                    ' The non-null column value is converted to Boolean; if the conversion throws,
                    ' the empty Catch leaves the remaining flags at False.
                    FidelizacionPorNivel = If(IsDBNull(DatosFidelizacion.Tables(0).Rows(0).Item("FidelizarPorNivel")), False, DatosFidelizacion.Tables(0).Rows(0).Item("FidelizarPorNivel"))
                    AutoFidelizarCliente = If(IsDBNull(DatosFidelizacion.Tables(0).Rows(0).Item("AutoFidelizarCliente")), False, DatosFidelizacion.Tables(0).Rows(0).Item("AutoFidelizarCliente"))
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub LlenarComboReferencia()
        Txt_OtraReferencia.Visible = False
        Cbo_ReferenciaCiente.Items.Clear()
        Cbo_ReferenciaCiente.Items.Add("Familia")
        Cbo_ReferenciaCiente.Items.Add("Amigo")
        Cbo_ReferenciaCiente.Items.Add("Instagram")
        Cbo_ReferenciaCiente.Items.Add("Facebook")
        Cbo_ReferenciaCiente.Items.Add("Tiktok")
        Cbo_ReferenciaCiente.Items.Add("Google")
        Cbo_ReferenciaCiente.Items.Add("Otro")
        ' Index -1 leaves the combo with no choice selected.
        Cbo_ReferenciaCiente.SelectedIndex = -1
    End Sub

    Private Sub LlenarComboContribuyentes()
        Dim Tabla As New DataSet
        Try
            Tabla = Globales.Ws.GetTipoContribuyentesAll
            Cbo_TipoContribuyente.DataSource = Tabla.Tables(0)
            ' Column names are read through the table, so a missing "Nombre" or "Codigo" column
            ' throws and the empty Catch skips the remaining setup.
            Cbo_TipoContribuyente.DisplayMember = Trim(Tabla.Tables(0).Columns("Nombre").ColumnName.ToString)
            Cbo_TipoContribuyente.ValueMember = Trim(Tabla.Tables(0).Columns("Codigo").ColumnName.ToString)
        Catch ex As Exception
        End Try
    End Sub
End Class
