' Looks up a customer by tax ID or cédula through the web service and loads that customer into the
' debit-note form. It rejects codes longer than the ID box allows and stops for blocked customers.
' Otherwise it copies the record into DatosCliente, fills the customer text boxes and sets the
' form's withholding, credit and loyalty-discount fields. It adopts the customer's price list only
' while the note has no lines; when lines exist it calls SumaNotaDebito instead. It then enables
' product entry. The method reads the current PorcDescAdicionalFidelizacion as the requested extra
' discount, so that value must be set before the call.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.DotNetBar
Imports SkiaSharp
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument
Imports CrystalDecisions.CrystalReports.Engine
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Net.Mail
Imports MimeKit
Imports System.Windows.Forms
Imports System.Net.Mime.MediaTypeNames
Imports System.Drawing.Printing
Imports EVSAZA.Funciones
Imports System.Windows.Controls
Imports BarcodeStandard.BarcodeStandard
Imports TfhkaNet.IF
Imports ZXing.OneD
Imports Microsoft.VisualBasic.Devices
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Web.UI.WebControls
Imports VB = Microsoft.VisualBasic
Imports EVSAZA.Funciones.VistaHelper
Imports System.Data.Odbc
Imports ZXing
Imports System.Data.SqlTypes
Imports KLK_ComponentesVisuales
Imports ClosedXML.Excel
Imports EVSAZA.Globales

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    '***** DATOS NUEVOS PARA LA NOTA DE DEBITO

    Public Sub BuscarClientes(ByVal Codigo As String)
        Try
            ' The limit comes from the ID box's MaxLength. A Nothing code throws here, and the
            ' Catch below handles it.
            If Codigo.Length > txt_cedula.MaxLength Then
                FrmMensaje_AceptarCancelar.Show("La Longitud de la cedula/Rif no valida", "Información del Sistema", "Aceptar", "Cancelar")
                Return
            End If

            Dim ClienteEncontrado As DataSet = New DataSet()

            ' The code reads only table 0 and row 0 of the result. If the service returns a
            ' DataSet with no tables, Tables(0) throws and the Catch shows the generic error.
            ClienteEncontrado = Ws.GetClienteSelectRif(Codigo)

            ' RifCliente takes the typed code before the lookup result is checked. It keeps that
            ' code even when no row is found or the customer turns out to be blocked.
            RifCliente = Codigo
            If ClienteEncontrado.Tables(0).Rows.Count > 0 Then
                If ClienteEncontrado.Tables(0).Rows.Count > 0 Then

                    'Verificacion de clientes bloqueados
                    If IsDBNull(ClienteEncontrado.Tables(0).Rows(0)("Bloqueado")) Then
                    Else
                        ' A null Bloqueado counts as not blocked. When the flag is true the method
                        ' returns early, so DatosCliente and every field set by an earlier lookup
                        ' stay as they were.
                        If CBool(ClienteEncontrado.Tables(0).Rows(0)("Bloqueado")) Then
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten ventas al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")
                            Return
                        End If
                    End If
                    ' This copy is what printing reads. It is replaced only after the blocked
                    ' check, so a blocked customer's data never lands here.
                    Me.DatosCliente = ClienteEncontrado.Copy 'Para pasar los datos del cliente a imprimir

                    ' CodCliente feeds both the label and CodigoCliente. A null value blanks both,
                    ' which keeps them in step.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("CodCliente")) Then
                        lbl_idcliente.Text = ""
                        CodigoCliente = ""
                    Else
                        lbl_idcliente.Text = DatosCliente.Tables(0).Rows(0)("CodCliente")
                        CodigoCliente = DatosCliente.Tables(0).Rows(0)("CodCliente")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("RifCliente")) Then
                        txt_cedula.Text = ""
                    Else
                        txt_cedula.Text = DatosCliente.Tables(0).Rows(0)("RifCliente")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("NomCliente")) Then
                        txt_nombre.Text = ""
                    Else
                        txt_nombre.Text = DatosCliente.Tables(0).Rows(0)("NomCliente")
                    End If
                    ' Telefono wins when present. If it is null, Telefono1 is used, and if both
                    ' are null the box is empty.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                        txt_telefono.Text = ""
                        If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono1")) Then
                            txt_telefono.Text = ""
                        Else
                            txt_telefono.Text = DatosCliente.Tables(0).Rows(0)("Telefono1")
                        End If
                    Else
                        txt_telefono.Text = DatosCliente.Tables(0).Rows(0)("Telefono")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("Direccion")) Then
                        txt_direccion.Text = ""
                    Else
                        txt_direccion.Text = DatosCliente.Tables(0).Rows(0)("Direccion")
                    End If
                    '***** RETENCION IVA
                    'agenteretencioniva y porcentajeretencioniva , CodigoRetencionIVA, NombreRetencionIVA

                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("Agente")) Then
                        ' A missing agent value is stored as the string "NO". Otherwise the column
                        ' value is copied as it stands.
                        AgenteRetencionIVA = "NO"
                    Else
                        AgenteRetencionIVA = DatosCliente.Tables(0).Rows(0)("Agente")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("tasa")) Then
                        ' A null rate becomes 0, so no IVA withholding percentage applies.
                        PorcentajeRetencionIVA = 0
                    Else
                        PorcentajeRetencionIVA = DatosCliente.Tables(0).Rows(0)("tasa")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("codigoret")) Then
                        CodigoRetencionIVA = ""
                    Else
                        CodigoRetencionIVA = DatosCliente.Tables(0).Rows(0)("codigoret")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("NombreRetencion")) Then
                        NombreRetencionIVA = ""
                    Else
                        NombreRetencionIVA = DatosCliente.Tables(0).Rows(0)("NombreRetencion")
                    End If


                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("VentasACredito")) Then
                        ClienteVentaCredito = False
                    Else
                        ClienteVentaCredito = FormatNumber(DatosCliente.Tables(0).Rows(0)("VentasACredito"), 2)
                    End If
                    'Limite de credito
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("LimiteCredito")) Then
                        ' Null credit limit and credit days both fall back to 0.
                        LimiteCredito = 0
                    Else
                        LimiteCredito = DatosCliente.Tables(0).Rows(0)("LimiteCredito")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("DiasCredito")) Then
                        DiasCredito = 0
                    Else
                        DiasCredito = DatosCliente.Tables(0).Rows(0)("DiasCredito")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("RetencionISLR")) Then
                        ' Null ISLR or municipal withholding flags mean the customer is not a
                        ' withholding agent for that tax.
                        AgenteRetencionISLR = False
                    Else
                        AgenteRetencionISLR = DatosCliente.Tables(0).Rows(0)("RetencionISLR")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("RetencionRRMM")) Then
                        AgenteRetencionMunicipal = False
                    Else
                        AgenteRetencionMunicipal = DatosCliente.Tables(0).Rows(0)("RetencionRRMM")
                    End If

                    'Verificacion de la Fidelizacion del CLIENTE
                    If Not IsDBNull(DatosCliente.Tables(0).Rows(0)("Fidelizacion")) AndAlso CBool(DatosCliente.Tables(0).Rows(0)("Fidelizacion")) Then
                        'si el cliente tiene fidelizacion, se busca la configuracion de la misma
                        'para cargar los porcentaje de descuento pertinentes.
                        DatosFidelizacion = Ws.GetFidelizacionSelectByCodigo(DatosCliente.Tables(0).Rows(0)("CodFidelizacion"))
                        'se válida si hay configuracion para fidelizar clientes
                        If DatosFidelizacion.Tables.Count > 0 AndAlso DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                            'si hay descuento por fidelidad
                            If CBool(DatosFidelizacion.Tables(0).Rows(0)("DescuentoFidelidad")) Then
                                PorcDescFidelizacionCliente = DatosFidelizacion.Tables(0).Rows(0)("PorcDescuentoFidelidad")
                            Else
                                'de lo contrario se iguala a cero
                                PorcDescFidelizacionCliente = 0
                            End If
                            'si se permite el canje de puntos
                            If Not (CBool(DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad")) AndAlso CBool(DatosFidelizacion.Tables(0).Rows(0)("CanjePtosPorDescuentoAdicional"))) Then
                                ' The extra discount is allowed only when both point accumulation
                                ' and redemption for extra discount are on. If either flag is off,
                                ' the extra percent is zeroed.
                                PorcDescAdicionalFidelizacion = 0
                            Else
                                ' The requested percent is first capped at the plan's maximum. For
                                ' example, a request of 8 with MaxPorcDescAdicional 5 becomes 5,
                                ' and the points check that follows uses 5.
                                If PorcDescAdicionalFidelizacion > DatosFidelizacion.Tables(0).Rows(0)("MaxPorcDescAdicional") Then
                                    PorcDescAdicionalFidelizacion = DatosFidelizacion.Tables(0).Rows(0)("MaxPorcDescAdicional")
                                End If
                                ' The ratio is percent per point, rounded to 4 places. For
                                ' example, 1% per 100 points gives 0.01, so a 5% request costs 500
                                ' points. When accumulated points fall short of that cost, the
                                ' additional percent is cut to what they cover, at most 100.
                                If Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados"), 4) < (PorcDescAdicionalFidelizacion / Math.Round(((DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado"))), 4)) Then
                                    'si no hay puntos suficientes
                                    'se calcula cuantos puntos puede gastar del total de acumulados
                                    PorcDescAdicionalFidelizacion = (Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados"), 4) * Math.Round(((DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado"))), 4))
                                    ' Only the shortfall branch clamps to 100. Otherwise the value
                                    ' was already capped by MaxPorcDescAdicional.
                                    If PorcDescAdicionalFidelizacion > 100 Then PorcDescAdicionalFidelizacion = 100
                                End If

                                ' Points spent are the final percent divided by the same rounded
                                ' ratio. For example, at 2% per 100 points the ratio is 0.02, so
                                ' 2.5% costs 125 points. If only 40 points were held at a ratio of
                                ' 0.01, the percent became 0.4 and the points spent come back to
                                ' 40.
                                PuntosGastados = (PorcDescAdicionalFidelizacion / Math.Round(((DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado"))), 4))

                            End If
                        Else
                            'si no tiene valores configurados
                            PorcDescFidelizacionCliente = 0
                            ' A customer flagged for loyalty whose plan code returns no
                            ' configuration gets no loyalty discount of either kind.
                            PorcDescAdicionalFidelizacion = 0
                        End If

                    Else
                        'si la fidelizacion esta off 
                        PorcDescFidelizacionCliente = 0
                        PorcDescAdicionalFidelizacion = 0
                    End If

                    ' The customer's price list is adopted only while the note has no lines. With
                    ' lines present the current list stays, and SumaNotaDebito runs instead with
                    ' the new customer's withholding and discount values.
                    If DatosNotaDebito.Tables("LINE").Rows.Count = 0 Then
                        'SE COLOCA EN CERO LA LISTA DE PRECIO AL REGISTRAR UN CLIENTE NUEVO
                        If Not IsDBNull(DatosCliente.Tables(0).Rows(0)("ListaPrecio")) Then
                            GCodListaPrecioActual = DatosCliente.Tables(0).Rows(0)("ListaPrecio")
                        Else
                            ' A null ListaPrecio or NombreListaPrecio falls back to the
                            ' point-of-sale default list held in ConfigPOS. Each column falls back
                            ' on its own, so code and name can come from different sources.
                            GCodListaPrecioActual = ConfigPOS.ListaPrecio.CodListaPrecioSap
                        End If
                        If Not IsDBNull(DatosCliente.Tables(0).Rows(0)("NombreListaPrecio")) Then
                            GListaPrecioActual = DatosCliente.Tables(0).Rows(0)("NombreListaPrecio")
                        Else
                            GListaPrecioActual = ConfigPOS.ListaPrecio.NomListaPrecioSap
                        End If
                        Me.Txt_NombreListaPrecios.Text = GListaPrecioActual
                    End If
                    If DatosNotaDebito.Tables("LINE").Rows.Count > 0 Then
                        SumaNotaDebito()
                    End If

                    ' The barcode box and the product search button become usable only once a
                    ' customer has loaded.
                    txt_barra.Enabled = True
                    Btn_Buscarproducto.Enabled = True

                    txt_barra.Focus()

                End If
            Else
                ' An empty result clears the form through LimpiarControles. Focus goes back to the
                ' ID box so a new code can be entered.
                FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
                LimpiarControles()
                txt_cedula.Focus()
            End If

        Catch ex As Exception
            ' Any failure ends here, for example a service error, a missing column or a Nothing
            ' code. Unlike the empty-result path, only the ID box is cleared; the other controls
            ' and form fields keep whatever was already set.
            FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
            txt_cedula.Text = ""
            txt_cedula.Focus()
        End Try
    End Sub


End Class
