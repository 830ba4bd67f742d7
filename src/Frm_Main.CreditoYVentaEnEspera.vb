' Handles credit and on-hold work for the main sales form: it assigns special withholding codes to
' invoice lines, builds credit-limit warnings, and places the current sale on hold. Customer and
' invoice data come from the form's DatosCliente and DatosFactura datasets and from web-service
' lookups through Globales.Ws. Placing a sale on hold runs a fixed chain of gates in this order:
' printer item limit, customer, seller, permission, stock and serials. Only after all of them does
' it compute a free hold number and open the numbering dialog. Globales.Autorizado is set by the
' authorization form and is reset here after use.
Imports System.Data.SqlTypes
Imports DevComponents.DotNetBar
Imports EVSAZA.Facturar

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the first withholding record for the first customer row and the given Tipo, and
    ''' returns its CodRetencion. It returns "" when there is no customer or no record. Only "ISLR"
    ''' and "RRMM" write the code onto invoice lines; any other Tipo just returns the code.
    ''' </summary>
    Private Function AsignarCodigoRetencionEspeciales(ByVal Tipo As String) As String
        Dim dtsClientes As New DataSet
        Dim retValue As String = ""
        Dim dr() As DataRow

        If DatosCliente.Tables.Count > 0 AndAlso DatosCliente.Tables(0).Rows.Count > 0 Then
            dtsClientes = Globales.Ws.GetRetencionAllByCodCliente(DatosCliente.Tables(0).Rows(0)("CodCliente"), Tipo)

            If dtsClientes.Tables.Count > 0 AndAlso dtsClientes.Tables(0).Rows.Count > 0 Then
                retValue = dtsClientes.Tables(0).Rows(0)("CodRetencion")
            End If
        End If

        ' The lines are updated even when retValue is empty, so flagged lines get their code
        ' cleared when the customer has no matching record.
        If DatosFactura.Tables("LINE").Rows.Count > 0 Then
            If Tipo = "ISLR" Then
                ActulizarCodigoRetencionArticulo("AplicaISLR", "CodRetISLR", retValue)
            ElseIf Tipo = "RRMM" Then
                ActulizarCodigoRetencionArticulo("AplicaRRMM", "CodRetRRMM", retValue)
            End If
        End If

        Return retValue
    End Function
    Private Sub ActulizarCodigoRetencionArticulo(ByVal campoTablaFiltro As String, ByVal campoTablaActualizar As String, ByVal ValorActualizar As String)
        Dim dr() As DataRow
        ' Builds a DataTable.Select filter such as "AplicaISLR = True". Both column names must
        ' exist in LINE or Select throws. The returned rows are modified in place, so the change
        ' is made directly in DatosFactura.
        dr = DatosFactura.Tables("LINE").Select(String.Format("{0} = True", campoTablaFiltro))

        For Each drArt As DataRow In dr
            drArt(campoTablaActualizar) = ValorActualizar
        Next

    End Sub

    ''' <summary>
    ''' Verifica si el cliente posee condiciones de deuda vigente
    ''' Verifica si el cliente ha pedido días de crédito y si ya los excedió
    ''' </summary>
    ''' <param name="Cedula">ID del Cliente</param>
    ''' <param name="LimiteCredito">Limite de Crédito del CLiente</param>
    ''' <param name="DiasCredito">Días de Crédito del Cliente</param>
    ''' <returns>"0" si no hay problemas, Mensaje de Advertencia si hay algún Problema</returns>
    Private Function VerificarCredito(ByVal Cedula As String, ByVal LimiteCredito As Decimal, ByVal DiasCredito As Integer) As String
        Dim estacaja, DeudaTotal, PoCM As Decimal
        Dim Fecha As Date
        Dim DiasFaEx As Integer
        Dim Credito As New DataSet
        Dim retvalue As String = "0"
        Dim mensaje1, mensaje2 As String

        PoCM = 0

        ' Only the first row of the first table is read. If the service returns no rows, the
        ' indexing below throws.
        Credito = Globales.Ws.GetDatosCreditoByCodCliente(Cedula)
        DeudaTotal = Credito.Tables(0).Rows(0)("Deuda")
        ' Rounds the debt to two decimals by formatting it and converting the text back to
        ' Decimal.
        DeudaTotal = FormatNumber(DeudaTotal, 2)
        Fecha = Credito.Tables(0).Rows(0)("Fecha")

        ' Counts the whole days from the credit record's Fecha to today. This is compared against
        ' the customer's allowed credit days.
        DiasFaEx = DateDiff(DateInterval.Day, Fecha, Date.Today)

        ' Percentage of the limit already used. It stays 0 when the limit is zero, which avoids a
        ' division by zero and keeps the near-limit warning off.
        If LimiteCredito > 0 Then
            PoCM = (DeudaTotal * 100) / LimiteCredito
        End If

        ' The checks go from most to least severe, so only one message is produced. For example,
        ' with a limit of 1000, a debt of 750 and days within range, PoCM is 75 and the near-limit
        ' warning is returned. With a limit of 0, any positive debt counts as over the limit.
        If DiasFaEx > DiasCredito And DeudaTotal > LimiteCredito Then
            retvalue = String.Format("Limite de crédito ({0}) y dias de crédito ({1}) excedidos.", FormatNumber(LimiteCredito, 2), DiasCredito) + ControlChars.NewLine
            retvalue = retvalue & String.Format("Monto de la deuda {0} con {1} días exedidos", DeudaTotal.ToString("C2", System.Globalization.CultureInfo.GetCultureInfo("en-US")), DiasFaEx)
        ElseIf DeudaTotal > LimiteCredito Then
            retvalue = String.Format("Limite de crédito ({0}) excedido.", FormatNumber(LimiteCredito, 2)) + ControlChars.NewLine
            retvalue = retvalue & String.Format("Monto de la deuda {0}", DeudaTotal.ToString("C2", System.Globalization.CultureInfo.GetCultureInfo("en-US")))
        ElseIf DiasFaEx > DiasCredito Then
            retvalue = String.Format("Dias de crédito ({0}) excedidos.", DiasCredito) + ControlChars.NewLine
            retvalue = retvalue & String.Format("{0} días exedidos", DiasFaEx)
        ElseIf PoCM > 70 And LimiteCredito > 0 Then
            retvalue = String.Format("Límite de crédito ({0}) cercano a ser excedido", FormatNumber(LimiteCredito, 2))
        Else
            retvalue = "0"
        End If

        Return retvalue
    End Function

    ''' <summary>
    ''' Sends the current sale to the on-hold flow. Each failed gate shows a message and stops
    ''' before any data is changed.
    ''' </summary>
    Private Sub Btn_VentaenEspera_Click(sender As Object, e As EventArgs) Handles btn_VentaenEspera.Click
        If grd_articulos.Rows.Count = 0 Then Exit Sub
        Dim FechaEntrega As String
        ' The free-form printer model caps the number of items per document. A delivery note
        ' (Chk_NotaEntrega) is exempt from that cap.
        If UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Chk_NotaEntrega.Checked = False And grd_articulos.Rows.Count > Globales.ConfigPOS.CantidadArticulosFormaLibre Then
            FrmMensaje_SoloAceptar.Show("La cantidad de artículos supera el limite permitido para el modelo de impresora actual", "Información del Sistema")
        Else

            If txt_cedula.Text = "" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el Cliente", "Información del Sistema")

            Else
                ' The placeholder text for "no sales employee" counts as no seller, the same as an
                ' empty box.
                If Globales.ConfigCaja.SolicitarVendedor And Txt_Vendedor.Text = "-Ningún empleado del departamento de ventas-" Then
                    FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                    Txt_Vendedor.Focus()
                ElseIf Globales.ConfigCaja.SolicitarVendedor And Txt_Vendedor.Text = "" Then
                    FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                    Txt_Vendedor.Focus()
                Else
                    Dim AutorizadoWS As Boolean
                    Dim strNumAutorizacion As String

                    ' Totals are recalculated before the stock check. Any error here is ignored
                    ' and the flow continues.
                    Try
                        SumaFactura()
                    Catch ex As Exception

                    End Try

                    ' Without the FRONT_ColocarVentaenEspera permission, a supervisor must approve
                    ' through Frm_Autorizacion, which sets Globales.Autorizado.
                    AutorizadoWS = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_ColocarVentaenEspera")

                    If Not AutorizadoWS Then
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "FACTURA EN ESPERA"
                            Frm_Autorizacion.lbl_Permiso.Text = "COLOCAR VENTA EN ESPERA"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.Caso = "FACTURA EN ESPERA"
                            Frm_Autorizacion.lbl_Permiso.Text = "COLOCAR VENTA EN ESPERA"
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.TopMost = True
                        End If

                        If Not Globales.Autorizado Then
                            FrmMensaje_SoloAceptar.Show("No posee privilegios para realizar esta acción", "Información del Sistema")
                            Exit Sub
                        Else
                            ' The flag is cleared after use so the next protected action has to be
                            ' authorized again.
                            Globales.Autorizado = False
                        End If

                    End If

                    ' ValidarExistencia works on this copy of the invoice data shared through
                    ' Globales.
                    Globales.ValidaExistencia = DatosFactura.Copy
                    Try
                        Dim Continuar As Boolean = False
                        Dim MensajeSobreGirado As String = ""

                        ' Only an explicit False result cancels the hold. An exception from the
                        ' stock check is swallowed and the flow goes on.
                        If ValidarExistencia("EnEspera", Continuar, MensajeSobreGirado) = False Then
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If Globales.ConfigPOS.AgruparArtSerializados = False Then
                            ' When serialized items are not grouped, one record per serial is
                            ' added before saving.
                            AgregarRegistrosSerialesNoAgrupados()
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        Dim NumPedido As String

                        ' A recovered held document keeps its own NumDoc only when it equals the
                        ' customer id in lbl_idcliente. Otherwise the number starts as the
                        ' customer id plus "-E0", for example "V123" gives "V123-E0".
                        If DatosFactura.Tables("hdr").Rows.Count > 0 Then
                            If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                                If Globales.DatosDocRecuperado.Rows(0)("NumDoc") <> CStr(lbl_idcliente.Text) Then
                                    NumPedido = (CStr(lbl_idcliente.Text) + "-E0")
                                Else
                                    NumPedido = (CStr(Globales.DatosDocRecuperado.Rows(0)("NumDoc")))
                                End If
                            Else
                                NumPedido = (CStr(lbl_idcliente.Text) + "-E0")
                            End If
                        Else
                            NumPedido = (CStr(lbl_idcliente.Text) + "-E0")
                        End If

                        ' A number that was reused from the recovered document is not checked
                        ' again. A new number is advanced until it is free.
                        If Not Globales.DatosDocRecuperado.Rows.Count > 0 Then
                            NumPedido = ObtenerNumPedidoCliente(NumPedido)
                        ElseIf Globales.DatosDocRecuperado.Rows.Count > 0 Then
                            If Globales.DatosDocRecuperado.Rows(0)("NumDoc") <> CStr(lbl_idcliente.Text) Then
                                NumPedido = ObtenerNumPedidoCliente(NumPedido)
                            End If
                        End If

                        ' The dialog gets the proposed code with the text box disabled, so the
                        ' user can confirm but not edit it. Caso "CODIGOFACTURA" and
                        ' ProcesarPedido False select how the dialog processes the code.
                        Using frmCodigo As New Frm_SelcNumCorrelativo
                        With frmCodigo

                            If .Created Then

                                .BringToFront()
                                .ProcesarPedido = False
                                .TopMost = True
                                .Text = "Ingrese Código"
                                .txt_filtro.MaxLength = 25
                                .Lbl_nombre.Text = ""
                                .Caso = "CODIGOFACTURA"
                                .Label1.Text = "Código de Factura"
                                .txt_filtro.Text = CStr(NumPedido)
                                .Label2.Visible = False
                                .Label2.Text = "Fecha Entrega:"
                                .DateTime_FactManual.Value = Date.Today
                                .DateTime_FactManual.Visible = False
                                .DateTime_FactManual.Enabled = False

                                .txt_filtro.SelectAll()
                                .txt_filtro.Focus()
                            Else
                                .StartPosition = FormStartPosition.CenterScreen
                                .TopMost = True
                                .Text = "Ingrese Código"
                                .txt_filtro.MaxLength = 25
                                .Lbl_nombre.Text = ""
                                .Caso = "CODIGOFACTURA"
                                .Label1.Text = "Código de Factura"
                                .txt_filtro.Text = CStr(NumPedido)
                                .Label2.Visible = False
                                .Label2.Text = "Fecha Entrega:"
                                .DateTime_FactManual.Value = Date.Today
                                .DateTime_FactManual.Visible = False
                                .DateTime_FactManual.Enabled = False
                                .BringToFront()
                                .txt_filtro.SelectAll()
                                .txt_filtro.Focus()
                                .txt_filtro.Enabled = False
                                .ProcesarPedido = False
                                ' Shown modally, so the Using block disposes the form only after
                                ' the user closes it.
                                .ShowDialog()
                            End If

                        End With
                        End Using

                    Catch ex As Exception
                        ' Errors from numbering, including those rethrown by
                        ' ObtenerNumPedidoCliente, and errors from the dialog are reported here,
                        ' and the sale stays as it is.
                        FrmMensaje_SoloAceptar.Show("No se pudo colocar la venta en espera." + ControlChars.NewLine + ex.Message, "Información del Sistema")
                    End Try

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the service whether NumPedido is already used by a held invoice. While it is, the
    ''' number is replaced with the next value from Globales.IncDecFunc and checked again. The first
    ''' number with no table or no rows is returned.
    ''' </summary>
    Private Function ObtenerNumPedidoCliente(ByVal NumPedido As String) As String
        Try
            Do While True

                Dim Tablas As New DataSet
                Tablas = Globales.Ws.GetVerificaFacturaEnEspera(NumPedido)

                If Tablas.Tables.Count > 0 Then
                    If Tablas.Tables(0).Rows.Count > 0 Then
                        NumPedido = (CStr(Globales.IncDecFunc(NumPedido, "SUMA")))
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If

            Loop
        Catch ex As Exception
            ' Rethrows unchanged so the caller's handler shows the failure message.
            Throw
        End Try

        Return NumPedido
    End Function

    ''' <summary>
    ''' Opens the form for loading a held invoice, modally.
    ''' </summary>
    Private Sub Btn_Recuperar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_recuperar.Click

        Frm_CargarFacturaE.ShowDialog()
    End Sub
End Class
