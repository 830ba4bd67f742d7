' Pulls pending orders or quotations from the ERP web service, copies each one into the POS
' service as a waiting invoice, then marks it as sent in the ERP. Profit2K8 and Profit2K12 run the
' same flow for the "2K8" and "2K12" editions, differing in proxy class and in the line and
' marking methods. The constructor points the proxy at the configured ERP URL, so
' Globales.ConfigPOS must be loaded first. Errors are logged rather than thrown: a failing
' document is skipped, while a failure outside the per-document step ends the run.
Imports EVSAZA.ServicioP2K8
Imports EVSAZA.ServicioP2K12
Public Class RecuperarProfit
    Public Class Profit2K8
        Dim WsERP As New P2K8WS
        Public Sub New()
            ' Every call on this instance uses the URL set here.
            WsERP.Url = Globales.ConfigPOS.ERP.UrlERP
        End Sub
        Public Sub SincronizarPedidoCotizacion(Caso As String)
            ' Declarar las variables a utilizar
            Dim Ds As New DataSet
            Dim DsLinea As New DataSet
            Dim NumFactura As Integer
            Dim NumeroDoc As String
            Dim Moneda As String
            Dim Msj As String = ""

            Try
                ' The header list is filtered by the configured date interval and branch code;
                ' Caso selects orders or quotations and is passed on unchanged to each later call.
                Ds = WsERP.ProfitGetPedidosOrCotizaciones(Globales.ConfigPOS.ERP.IntervaloFechaSinc, Globales.ConfigPOS.Sucursal.CodSucursal, "2K8", Caso)

                If Ds.Tables(0).Rows.Count > 0 Then
                    For I As Integer = 0 To Ds.Tables(0).Rows.Count - 1
                        ' This conversion sits outside the inner Try, so a non-numeric NumFactura
                        ' ends the whole run through the outer Catch instead of skipping one row.
                        NumFactura = CInt(Ds.Tables(0).Rows(I)("NumFactura"))
                        ' NumeroDoc takes the CodCliente column and is only used in the marking
                        ' call.
                        NumeroDoc = Ds.Tables(0).Rows(I)("CodCliente").ToString()
                        Moneda = Ds.Tables(0).Rows(I)("Moneda").ToString()

                        Try
                            DsLinea = WsERP.ProfitGetPedidosOrCotizacionDsALL(CStr(NumFactura), Globales.ConfigPOS.Sucursal.CodSucursal, "2K8", Caso, Moneda)

                            If DsLinea.Tables(0).Rows.Count > 0 Then
                                ' The document is marked as sent only when the reply is exactly
                                ' "SUCCESSFULL"; any other reply is logged and the document stays
                                ' unmarked in the ERP.
                                Msj = Globales.Ws.InsertFacturaEnEsperaPedidoCotizacionProfit(DsLinea)

                                If Msj = "SUCCESSFULL" Then
                                    WsERP.UpdatePedidosOrCotizacionEnviadoAKLKProfit(NumFactura, NumeroDoc, "2K8", Caso)
                                Else
                                    Globales.EscribirLog("Falló la inserción para NumFactura " & NumFactura & ": " & Msj, EventLogEntryType.Error)
                                End If
                            Else
                                Globales.EscribirLog("No se encontraron lineas para NumFactura " & NumFactura & ": ", EventLogEntryType.Error)

                            End If
                        Catch ex As Exception
                            ' Errors for one document are logged, and the loop continues with the
                            ' next row.
                            Globales.EscribirLog("Error procesando NumFactura " & NumFactura & ": " & ex.Message, EventLogEntryType.Error)

                        End Try
                    Next
                End If

            Catch ex As Exception
                ' Only Caso "COTIZACION" is named as quotations in the message; any other value is
                ' reported as orders.
                Globales.EscribirLog($"Error general al obtener {If(Caso = "COTIZACION", "Cotizaciones", "pedidos")}: " & ex.Message, EventLogEntryType.Error)

            End Try
        End Sub
    End Class
    Public Class Profit2K12
        Dim WsERP As New P2K12WS
        Public Sub New()
            WsERP.Url = Globales.ConfigPOS.ERP.UrlERP
        End Sub
        Public Sub SincronizarPedidoCotizacion(Caso As String)
            ' Declarar las variables a utilizar
            Dim Ds As New DataSet
            Dim DsLinea As New DataSet
            Dim NumFactura As Integer
            Dim NumeroDoc As String
            Dim Moneda As String
            Dim Msj As String = ""

            Try
                Ds = WsERP.ProfitGetPedidosOrCotizaciones(Globales.ConfigPOS.ERP.IntervaloFechaSinc, Globales.ConfigPOS.Sucursal.CodSucursal, "2K12", Caso)

                If Ds.Tables(0).Rows.Count > 0 Then
                    For I As Integer = 0 To Ds.Tables(0).Rows.Count - 1
                        NumFactura = CInt(Ds.Tables(0).Rows(I)("NumFactura"))
                        NumeroDoc = Ds.Tables(0).Rows(I)("CodCliente").ToString()
                        Moneda = Ds.Tables(0).Rows(I)("Moneda").ToString()

                        Try
                            DsLinea = WsERP.ProfitGetPedidosOrCotizacionDsALL2k12(CStr(NumFactura), Globales.ConfigPOS.Sucursal.CodSucursal, "2K12", Caso, Moneda)

                            If DsLinea.Tables(0).Rows.Count > 0 Then
                                Msj = Globales.Ws.InsertFacturaEnEsperaPedidoCotizacionProfit(DsLinea)

                                If Msj = "SUCCESSFULL" Then
                                    ' The 2K12 marking method takes NumFactura as text, so it is
                                    ' converted with CStr here.
                                    WsERP.UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12(CStr(NumFactura), NumeroDoc, "2K12", Caso)
                                Else
                                    Globales.EscribirLog("Falló la inserción para NumFactura " & NumFactura & ": " & Msj, EventLogEntryType.Error)
                                End If
                            Else
                                Globales.EscribirLog("No se encontraron lineas para NumFactura " & NumFactura & ": ", EventLogEntryType.Error)

                            End If
                        Catch ex As Exception
                            Globales.EscribirLog("Error procesando NumFactura " & NumFactura & ": " & ex.Message, EventLogEntryType.Error)

                        End Try
                    Next
                End If

            Catch ex As Exception
                Globales.EscribirLog($"Error general al obtener {If(Caso = "COTIZACION", "Cotizaciones", "pedidos")}: " & ex.Message, EventLogEntryType.Error)

            End Try
        End Sub
    End Class
End Class
