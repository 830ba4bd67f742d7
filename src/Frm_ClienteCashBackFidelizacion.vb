' Takes a customer ID, either typed as prefix plus number or chosen through a search dialog, and
' looks the customer up through the web service. The cashback redemption form opens only when the
' customer is not blocked, belongs to a loyalty program allowing points and cashback exchange, and
' holds enough points. Load snapshots Frm_Main.DatosCliente and Globales.DatosFidelizacion,
' because BuscarCliente overwrites the shared loyalty data; Closing copies both snapshots back.
' Each rejection shows a message, clears the ID box and refocuses it for another try.
Imports System.ComponentModel
Public Class Frm_ClienteCashBackFidelizacion
    ''' <summary>
    ''' Copies taken on load, restored on closing; they stay Nothing when the main form held no
    ''' customer rows.
    ''' </summary>
    Dim RespDsCliente As DataSet
    Dim RespDsFidelizacion As DataSet
    Private Sub Frm_ClienteCashBackFidelizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Frm_Main.DatosCliente.Tables.Count > 0 Then
            If Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 Then
                ' Copy duplicates structure and data, so later changes to the shared sets leave
                ' these snapshots untouched.
                RespDsCliente = Frm_Main.DatosCliente.Copy
                RespDsFidelizacion = Globales.DatosFidelizacion.Copy
            End If
        End If
        ' Requires the prefix combo to have at least one item, or setting index 0 throws.
        Cmb_Prefijo.SelectedIndex = 0
        Txt_cedula.Focus()
    End Sub

    Private Sub Frm_ClienteCashBackFidelizacion_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If Frm_Main.DatosCliente.Tables.Count > 0 Then
            If Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 Then
                ' Runs under the same condition as the snapshot, putting back any loyalty data
                ' replaced during a lookup.
                Frm_Main.DatosCliente = Me.RespDsCliente.Copy
                Globales.DatosFidelizacion = Me.RespDsFidelizacion.Copy
            End If
        End If
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' For prefix "X" and text "123" the lookup string is "X-123".
                Dim Cadena As String = String.Format("{0}-{1}", Cmb_Prefijo.Text, Txt_cedula.Text)
                BuscarCliente(Cadena)
        End Select
    End Sub

    Private Sub Btn_BuscarCliente_Click(sender As Object, e As EventArgs) Handles Btn_BuscarCliente.Click
        Dim Busqueda As New Frm_Busqueda
        Busqueda.StartPosition = FormStartPosition.CenterScreen
        ' Caso selects the lookup the search dialog performs; the dialog runs modally and is
        ' disposed once it returns.
        Busqueda.Caso = "BUSCAR_CLIENTE_CASHBACK_FIDELIZACION"
        Busqueda.Text = "Buscar cliente"
        Busqueda.Lbl_Buscar.Text = "Codigo/Nombre"
        Busqueda.txt_filtro.Focus()
        Busqueda.ShowDialog()
        Busqueda.Dispose()
    End Sub
    Public Sub BuscarCliente(Codigo As String)
        Dim Rif As String = Codigo

        ' The limit applies to the whole composed string, prefix and dash included: with MaxLength
        ' 10, "X-12345678" (10 characters) passes.
        If Rif.Length > Txt_cedula.MaxLength Then
            FrmMensaje_AceptarCancelar.Show("La Longitud de la cedula/Rif no valida", "Información del Sistema", "Aceptar", "Cancelar")
        Else
            Try
                Dim ResultadoCliente As DataSet = New DataSet
                ResultadoCliente = Globales.Ws.GetClienteSelectRif(Rif)
                ' A result with no tables makes Tables(0) throw, which lands in the Catch block
                ' below.
                If ResultadoCliente.Tables(0).Rows.Count > 0 Then
                    ' A null Bloqueado value counts as not blocked.
                    If Not IsDBNull(ResultadoCliente.Tables(0).Rows(0)("Bloqueado")) Then
                        If CBool(ResultadoCliente.Tables(0).Rows(0)("Bloqueado")) Then
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten Transacciones al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")
                            Txt_cedula.Text = ""
                            Txt_cedula.Focus()
                            Exit Sub
                        End If
                    End If

                    ' AndAlso keeps CBool from ever seeing a DBNull; a null flag counts as not
                    ' enrolled.
                    If Not IsDBNull(ResultadoCliente.Tables(0).Rows(0)("Fidelizacion")) AndAlso CBool(ResultadoCliente.Tables(0).Rows(0)("Fidelizacion")) Then
                        ' Overwrites the shared loyalty data; the Closing handler restores the
                        ' snapshot taken on load.
                        Globales.DatosFidelizacion = Globales.Ws.GetFidelizacionSelectByCodigo(ResultadoCliente.Tables(0).Rows(0)("CodFidelizacion"))
                        ' When the program lookup returns no table or no rows, the option is
                        ' refused for the customer.
                        If Globales.DatosFidelizacion.Tables.Count = 0 OrElse Globales.DatosFidelizacion.Tables(0).Rows.Count = 0 Then
                            FrmMensaje_SoloAceptar.Show("Opcion no disponible para el cliente", "Información del Sistema")
                            Txt_cedula.Text = ""
                            Txt_cedula.Focus()
                            Exit Sub
                        End If
                        ' After the guard above these checks always pass.
                        If Globales.DatosFidelizacion.Tables.Count > 0 Then
                            If Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                                ' Both PuntosFidelidad and CanjePtosCashBack must be true for the
                                ' program to allow redemption.
                                If Not CBool(Globales.DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad")) Then
                                    FrmMensaje_SoloAceptar.Show("Opcion no disponible para el cliente", "Información del Sistema")
                                    Txt_cedula.Text = ""
                                    Txt_cedula.Focus()
                                    Exit Sub
                                End If

                                If Not CBool(Globales.DatosFidelizacion.Tables(0).Rows(0)("CanjePtosCashBack")) Then
                                    FrmMensaje_SoloAceptar.Show("Opcion no disponible para el cliente", "Información del Sistema")
                                    Txt_cedula.Text = ""
                                    Txt_cedula.Focus()
                                    Exit Sub
                                End If

                                ' Zero or negative balances are rejected before the minimum is
                                ' compared.
                                If Not ResultadoCliente.Tables(0).Rows(0)("PtosAcumulados") > 0 Then
                                    FrmMensaje_SoloAceptar.Show("El cliente No posee puntos acumulados", "Información del Sistema")
                                    Txt_cedula.Text = ""
                                    Txt_cedula.Focus()
                                    Exit Sub
                                Else
                                    ' Both sides are rounded to four decimals first, so 99.99996
                                    ' becomes 100 and meets a minimum of 100.
                                    If Math.Round(ResultadoCliente.Tables(0).Rows(0)("PtosAcumulados"), 4) < Math.Round(Globales.DatosFidelizacion.Tables(0).Rows(0)("MinPtosParaCaje"), 4) Then
                                        FrmMensaje_SoloAceptar.Show(String.Format("Puntos acumulados insuficente, minimo de puntos para canje {0}", FormatNumber(Globales.DatosFidelizacion.Tables(0).Rows(0)("MinPtosParaCaje"), 2)), "Información del Sistema")
                                        Txt_cedula.Text = ""
                                        Txt_cedula.Focus()
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("El cliente No se encuentra fidelizado", "Información del Sistema")
                        Txt_cedula.Text = ""
                        Txt_cedula.Focus()
                        Exit Sub
                    End If
                    ' The hidden form waits while the cashback form runs modally with its own copy
                    ' of the customer rows.
                    Me.Hide()
                    Frm_CashBackFidelizacion.DatosCliente = ResultadoCliente.Copy
                    Frm_CashBackFidelizacion.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    Frm_CashBackFidelizacion.ShowDialog()
                    ' Closing here fires the Closing handler, which restores the shared data sets
                    ' before disposal.
                    Me.Close()
                    Me.Dispose()
                Else
                    FrmMensaje_SoloAceptar.Show("El cliente no existe", "Información del Sistema")
                    Txt_cedula.Text = ""
                    Txt_cedula.Focus()
                End If
            Catch ex As Exception
                ' Covers web service failures and missing columns or tables alike, with the same
                ' generic message.
                FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
                Txt_cedula.Text = ""
                Txt_cedula.Focus()
            End Try
        End If
    End Sub
End Class
