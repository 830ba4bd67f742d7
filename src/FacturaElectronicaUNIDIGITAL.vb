' Turns sale, debit-note, credit-note and delivery documents held in DataSets into JSON requests
' and sends them through Globales.Ws; it also builds cancel and resend requests.
' CrearDocumentoElect drives the main path in a fixed order. EnsamblarFacturaDetalle builds the
' item lines, CalcularimpuestosDesglose totals bases and taxes, and EnsamblarDetallePago groups
' the payments. EnsamblarFactura then assembles the header JSON, which is sent with the token that
' ComprobarLoginUnidital keeps in Globales. Failures come back as DataTables built by
' CrearTablaEstructura rather than as exceptions, and every positional row add depends on that
' function's column order.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq


''' <summary>
''' Holds only Shared functions; state between calls lives in Globales (token, series id, login
''' expiry) and in the form and configuration objects read during assembly.
''' </summary>
Public Class FacturaElectronicaUNIDIGITAL

    ''' <summary>
    ''' Logs in again when the stored expiry is less than an hour away. With expiry 18:00 and now
    ''' 17:10, 18:10 &gt;= 18:00, so a new login runs; at 16:30 it returns True without calling the
    ''' service. It returns False only when the login reply has a row in its Error table, after
    ''' showing that message to the user.
    ''' </summary>
    Public Shared Function ComprobarLoginUnidital(ByVal FechaHoraExpiralogin As DateTime) As Boolean
        If DateTime.Now.AddHours(1) >= FechaHoraExpiralogin Then
            Dim DatosToken = Globales.Ws.LoginUnidital
            If DatosToken.Tables("Error").Rows.Count > 0 Then
                FrmMensaje_SoloAceptar.Show("Error en Login Unidigital: " & DatosToken.Tables("Error").Rows(0)("message").ToString, "Informacion del sistema")
                Return False
            End If
            ' The token is stored before the series search, so it is replaced even when no series
            ' matches; CrearDocumentoElect and ObtenerURLUnidital read it from Globales.
            GLOBALES.JWTokenUnidigital = DatosToken.Tables("accessToken").Rows(0)("accessToken")
            'Buscar serie
            For Each Fila As DataRow In DatosToken.Tables("series").Rows
                ' Matching is exact on the configured series name. Only on a match are
                ' strongIdSerie (sent as SerieStrongId by EnsamblarFactura) and the new eight-hour
                ' expiry set, so with no match the expiry stays as it was and the next call logs
                ' in again.
                If Fila("name").ToString = Globales.GNumSerieUnidigital Then
                    GLOBALES.strongIdSerie = Fila("strongId").ToString
                    Globales.fechaHoraloginUnidigital = DateTime.Now.AddHours(8)
                    Exit For
                End If
            Next
            ' True is returned whether or not a series matched.
            Return True
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Sends the stored token, the fixed value 6 and StrongID to ObtenerInformacionUnidigital; any
    ''' exception is caught, and the function returns True in every case.
    ''' </summary>
    Public Shared Function ObtenerURLUnidital(DatosCliente As DataSet, StrongID As String) As Boolean
        Try
            Dim jsonDatosCliente = Globales.Ws.ObtenerInformacionUnidigital(Globales.JWTokenUnidigital, 6, StrongID)

        Catch ex As Exception

        Finally

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds a cancel request from the document number, the observation "Anulado" and the company
    ''' RIF in the first row of CargarEmpresa, then sends it through EnviarDocumentoElectNovus. The
    ''' result is either the service reply or a one-row "Respuesta" table whose success is False and
    ''' whose ERROR holds the exception text.
    ''' </summary>
    Public Shared Function AnularFacturaElectUnidigital(Numdocumento As String, Rif As String) As DataTable
        Dim jsonSolicitud As String
        Dim Mensaje As String
        Dim TB As New DataTable
        ' CargarEmpresa runs outside the Try blocks, so a failure in the call itself reaches the
        ' caller as an exception. An empty first table only fails inside the first Try, where it
        ' becomes an assembly error row.
        Dim ds = Globales.Ws.CargarEmpresa
        Try
            Dim DataDoc = New With {
                     .numerodocumento = Numdocumento,
                     .observacion = "Anulado",
                     .rif = ds.Tables(0).Rows(0).Item("Rif")}

            ' The anonymous type's member names become the JSON keys numerodocumento, observacion
            ' and rif.
            jsonSolicitud = JsonConvert.SerializeObject(DataDoc, Formatting.Indented)
        Catch ex As Exception
            Mensaje = "Error en ensamblado: " & ex.ToString()
            ' Eight values, one per "Respuesta" column: success False, the message, then DBNull
            ' for numerodocumento, serie, fecha, hora, url and codigo.
            TB = CrearTablaEstructura("Respuesta")
            TB.Rows.Add(New Object() {False, Mensaje, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value})
            Return TB
        End Try

        Try
            ' Only WebException becomes an error row; any other exception from the send reaches
            ' the caller.
            TB = Globales.Ws.EnviarDocumentoElectNovus(jsonSolicitud)
        Catch WebEx As WebException
            Mensaje = "Error en envio Solicitud: " & WebEx.ToString()
            TB = CrearTablaEstructura("Respuesta")
            TB.Rows.Add(New Object() {False, Mensaje, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value})
        End Try
        Return TB
    End Function

    ''' <summary>
    ''' Same request pattern as AnularFacturaElectUnidigital, but it carries the customer's email
    ''' instead of an observation. The customer is looked up by Rif, and its CorreoElectronico is
    ''' lowercased with LCase before serialization.
    ''' </summary>
    Public Shared Function ReenviarDocumentoElectNovus(Numdocumento As String, Rif As String) As DataTable
        Dim jsonSolicitud As String
        Dim Mensaje As String
        Dim TB As New DataTable
        Dim ds = Globales.Ws.CargarEmpresa
        ' The lookup runs outside the Try, but Rows(0) is read inside it. A RIF with no customer
        ' row therefore comes back as an "Error en ensamblado" row rather than an exception.
        Dim DatosCliente = Globales.Ws.GetClienteSelectRif(Rif)
        Try
            Dim DataDoc = New With {
                     .numerodocumento = Numdocumento,
                     .rif = ds.Tables(0).Rows(0).Item("Rif"),
                     .email = LCase(DatosCliente.Tables(0).Rows(0)("CorreoElectronico"))}

            jsonSolicitud = JsonConvert.SerializeObject(DataDoc, Formatting.Indented)
        Catch ex As Exception
            Mensaje = "Error en ensamblado: " & ex.ToString()
            TB = CrearTablaEstructura("Respuesta")
            TB.Rows.Add(New Object() {False, Mensaje, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value})
            Return TB
        End Try

        Try
            ' Uses the same EnviarDocumentoElectNovus call as the cancel path; only the JSON body
            ' differs between the two requests.
            TB = Globales.Ws.EnviarDocumentoElectNovus(jsonSolicitud)
        Catch WebEx As WebException
            Mensaje = "Error en envio Solicitud: " & WebEx.ToString()
            TB = CrearTablaEstructura("Respuesta")
            TB.Rows.Add(New Object() {False, Mensaje, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value})
        End Try
        Return TB
    End Function
    ''' <summary>
    ''' Main entry for sending a document; caso is the document kind (FA, ND, NC, GD, or the other
    ''' values EnsamblarFactura tests). It returns either the service's DataSet or a DataSet holding
    ''' one table named "Error" with code "500", and callers detect failure that way.
    ''' ComprobarLoginUnidital should run first, because the token and strongIdSerie are both read
    ''' from Globales.
    ''' </summary>
    Public Shared Function CrearDocumentoElect(ByVal DatosDocumento As DataSet, ByVal DatosCobro As DataSet, ByVal caso As String) As DataSet
        Dim jsonSolicitud, Mensaje As String
        Dim Tb As New DataTable
        Dim DataImpuestosFact As DataSet
        Dim TablaRespuesta As New DataSet

        Dim Moneda$ = "VES"
        ' MonedaFE from the HDR table always replaces the "VES" default.
        Moneda = DatosDocumento.Tables("HDR").Rows(0).Item("MonedaFE")

        Dim Moneda1, MonedaCambio As String
        ' Maps the stored currency, case-insensitively, to the pair used below. "bs" gives VES
        ' with USD as conversion currency, "EUR" gives EUR with VES, and any other value,
        ' including empty, gives USD with VES. The helpers only test for "VES", so EUR amounts are
        ' converted with the same TasaUSD rate as USD.
        If Moneda.ToUpper = "BS" Then
            Moneda1 = "VES"
            MonedaCambio = "USD"
        ElseIf Moneda.ToUpper = "EUR" Then
            Moneda1 = "EUR"
            MonedaCambio = "VES"

        Else
            Moneda1 = "USD"
            MonedaCambio = "VES"
        End If

        Try
            ' Order matters. Item lines come first, then taxes, then payments, which need the tax
            ' totals, and finally the header, which uses all three.
            Dim DetalleDoc = EnsamblarFacturaDetalle(DatosDocumento, Moneda1, caso) 'Se ensamblan las lineas del documento
            If Not DetalleDoc Is Nothing Then
                ' An error table from the helpers is named "Error" by
                ' CrearTablaEstructura("RespuestaUNIDITAL"), while a successful one is
                ' "CuerpoFactura", so the name alone tells the cases apart.
                If DetalleDoc.TableName = "Error" Then 'Si retorna un DataTable con error se retorna junto a DataSet sin Exito
                    TablaRespuesta.Tables.Add(DetalleDoc)
                    Return TablaRespuesta
                End If
            End If

            ' Exceptions here, such as a zero TasaUSD, are not WebException, so they pass straight
            ' out of this function.
            DataImpuestosFact = CalcularimpuestosDesglose(DatosDocumento) 'Calcula impuestos

            Dim DetallePago = EnsamblarDetallePago(DatosDocumento, DatosCobro, DataImpuestosFact, Moneda1, caso) 'Se ensamblan las lineas del cobro
            If Not DetallePago Is Nothing Then
                ' On success the table is "MetodoPago"; it is empty when caso is not FA or there
                ' are no payment lines.
                If DetallePago.TableName = "Error" Then 'Si retorna un DataTable con error se retorna junto a DataSet sin Exito
                    TablaRespuesta.Tables.Add(DetallePago)
                    Return TablaRespuesta
                End If
            End If

            ' EnsamblarFactura adds DetalleDoc and DetallePago to its own DataSet. An ADO.NET
            ' DataTable can belong to only one DataSet, so these tables must not be added anywhere
            ' else before this call.
            jsonSolicitud = EnsamblarFactura(DatosDocumento, DetalleDoc, DetallePago, DataImpuestosFact, Moneda1, MonedaCambio, caso)
            ' EnsamblarFactura reports failure by returning its error text instead of JSON, so the
            ' prefix is matched with Contains and the whole text becomes the Error row's message.
            If jsonSolicitud.Contains("Error en ensamblado (Cabecera)") Then
                Tb = CrearTablaEstructura("RespuestaUNIDITAL")
                Tb.Rows.Add(New Object() {"500", jsonSolicitud, ""})
                TablaRespuesta.Tables.Add(Tb)
                Return TablaRespuesta
            End If

        Catch WebEx As WebException
            Mensaje = "Error en ensamblado: " & WebEx.ToString()
            Tb = CrearTablaEstructura("RespuestaUNIDITAL")
            Tb.Rows.Add(New Object() {"500", Mensaje, ""})
            TablaRespuesta.Tables.Add(Tb)
            Return TablaRespuesta
        End Try

        Try

            ' The returned DataSet replaces TablaRespuesta. If the call throws, TablaRespuesta is
            ' still the empty DataSet created above, and only the Error table is added to it.
            TablaRespuesta = Globales.Ws.EnviarDocumentoUnidigital(jsonSolicitud, Globales.JWTokenUnidigital, 1)
        Catch WebEx As WebException
            Mensaje = "Error en envio Solicitud: " & WebEx.ToString()
            Tb = CrearTablaEstructura("RespuestaUNIDITAL")
            Tb.Rows.Add(New Object() {"500", Mensaje, ""})
            TablaRespuesta.Tables.Add(Tb)
        End Try
        Return TablaRespuesta
    End Function
    ''' <summary>
    ''' Turns each item row of DatosDocumento.Tables(1) into a "CuerpoFactura" row. When Moneda is
    ''' not "VES", prices are converted by dividing by the row's own TasaUSD. The first unknown tax
    ''' code, or any exception, returns an "Error" table instead, so a partial result is never
    ''' returned.
    ''' </summary>
    Public Shared Function EnsamblarFacturaDetalle(DatosDocumento As DataSet, Moneda As String, caso As String) As DataTable
        Dim Mensaje As String 'captura el mensaje de error que se retornara en caso de que falle
        Dim TB As New DataTable  'se retornara de manera satisfactoria este datable con los detalles de la factura

        Try
            Dim DetalleDoc = CrearTablaEstructura("Linea")
            Dim PrecioUni, PrecioTotal, montodesc, bimponible, impuesto, mondescprod, PrecioUniSinIva As Decimal
            Dim CodImpuesto As String

            For i As Integer = 0 To DatosDocumento.Tables(1).Rows.Count - 1  'En la Documento(1) se encuentran los items a facturar
                ' Example with Moneda "USD": Precio 365, TasaUSD 36.5, Cantidad 2, MontoDescuento
                ' 36.5 and PorcImpuesto 16 give PrecioUni 10.0000, PrecioTotal 20.00 and montodesc
                ' 1.0000. They also give mondescprod 0.5000, bimponible 19.0000, impuesto 3.04 and
                ' PrecioUniSinIva 22.04.
                PrecioUni = If(Moneda = "VES", Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("Precio")), 4), Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("Precio") / DatosDocumento.Tables(1).Rows(i).Item("TasaUSD")), 4))
                ' Quantity is rounded to 3 decimals and the line amount to 2. Math.Round uses
                ' banker's rounding by default, so 2.345 becomes 2.34, not 2.35.
                PrecioTotal = Math.Round(PrecioUni * Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("Cantidad")), 3), 2)
                montodesc = If(Moneda = "VES", Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("MontoDescuento")), 4), Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("MontoDescuento") / DatosDocumento.Tables(1).Rows(i).Item("TasaUSD")), 4))
                ' The per-unit discount divides by the rounded quantity; a quantity that rounds to
                ' zero throws a divide-by-zero, which the Catch below turns into an error table.
                mondescprod = Math.Round(montodesc / Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("Cantidad")), 3), 4)
                bimponible = Math.Round(PrecioTotal - montodesc, 4)
                ' Tax is computed per line on the discounted base and rounded to 2 decimals.
                ' CalcularimpuestosDesglose computes header taxes on summed bases instead, so the
                ' two can differ by rounding cents.
                impuesto = Math.Round(CDec(bimponible * (DatosDocumento.Tables(1).Rows(i).Item("PorcImpuesto") / 100)), 2)
                ' Base plus tax, stored in the TotalAmount column.
                PrecioUniSinIva = Math.Round(bimponible + impuesto, 4)
                ' Both sides are uppercased, so item codes match the configured codes regardless
                ' of case. The first matching Case wins, and its letter E, G, R or A becomes the
                ' line's TaxCode.
                Select Case CStr(UCase(DatosDocumento.Tables(1).Rows(i).Item("CodImpuesto")))
                    Case UCase(ConfigPOS.ImpresoraFiscal.CodImp_E)
                        CodImpuesto = "E"
                    Case UCase(ConfigPOS.ImpresoraFiscal.CodImp_G)
                        CodImpuesto = "G"
                    Case UCase(ConfigPOS.ImpresoraFiscal.CodImp_R)
                        CodImpuesto = "R"
                    Case UCase(ConfigPOS.ImpresoraFiscal.CodImp_A)
                        CodImpuesto = "A"
                    ' An unknown code stops the whole document: the error table is returned at
                    ' once, and rows already built are dropped.
                    Case Else

                        Mensaje = "Error no se encontro código de impuesto valido"
                        TB = CrearTablaEstructura("RespuestaUNIDITAL")

                        TB.Rows.Add(New Object() {"500", Mensaje, ""})
                        Return TB
                End Select


                ' Values are positional and must follow the column order of
                ' CrearTablaEstructura("Linea"). IsExempt is True only when PorcImpuesto is
                ' exactly 0, and ProductType is "1" when ArtServicio is 0 and "2" otherwise.
                DetalleDoc.Rows.Add(New Object() {DatosDocumento.Tables(1).Rows(i).Item("CodArticulo"),
                                                     DatosDocumento.Tables(1).Rows(i).Item("Descripcion"),
                                                     Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("Cantidad")), 3), 'Cantidad
                                                     PrecioUni, 'UnitPrice
                                                     PrecioTotal, 'Amount
                                                     Math.Round(CDec(DatosDocumento.Tables(1).Rows(i).Item("PorcImpuesto")), 2), 'Porc Impuesto
                                                     CodImpuesto,
                                                     (DatosDocumento.Tables(1).Rows(i).Item("PorcImpuesto") = 0), ' will be added to the TaxCode if it is necessary.
                                                     mondescprod, 'UnitPriceDiscount
                                                     montodesc, ' discount
                                                     bimponible, 'AmountPlusDiscount
                                                     impuesto, 'taxamount
                                                     PrecioUniSinIva,
                                                    If(DatosDocumento.Tables(1).Rows(i).Item("ArtServicio") = 0, "1", "2")}) 'ProductTYPE
            Next
            Return DetalleDoc
        Catch WebEx As Exception
            Mensaje = "Error en ensamblado (Detalle): " & WebEx.ToString()
            TB = CrearTablaEstructura("RespuestaUNIDITAL")
            TB.Rows.Add(New Object() {"500", Mensaje, ""})
        End Try
        Return TB
    End Function
    ''' <summary>
    ''' Groups the cobro lines of an FA document into "MetodoPago" rows keyed by payment method and
    ''' description. The last line absorbs any difference between the recorded payments and the
    ''' invoice total. For any other caso, or when LINE is empty, the table comes back with no rows.
    ''' </summary>
    Public Shared Function EnsamblarDetallePago(DatosDocumento As DataSet, DatosCobro As DataSet, DataImpuestosFact As DataSet, Moneda As String, caso As String) As DataTable
        Dim Mensaje As String
        Dim TB As New DataTable 'se retornara este datatable de manera satisfactoria.
        ' The conversion currency is USD for VES documents and VES for every other currency,
        ' matching MonedaCambio in CrearDocumentoElect.
        Dim Moneda_conv = If(Moneda = "VES", "USD", "VES")

        Try
            ' TotalFact is in VES: the non-OM base and tax totals plus the header MontoIGTF.
            ' Header discounts such as MontoDescuentoFidel are not part of it.
            Dim TotalFact As Decimal = Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_TOTAL") + DataImpuestosFact.Tables(0).Rows(0).Item("IVA_TOTAL") + DatosDocumento.Tables(0).Rows(0).Item("MontoIGTF")), 2)
            Dim TotdalCobrado As Decimal = 0
            Dim DetallePago = CrearTablaEstructura("Cobro")

            If caso = "FA" Then
                If DatosCobro.Tables("LINE").Rows.Count > 0 Then
                    For i As Integer = 0 To DatosCobro.Tables("LINE").Rows.Count - 1
                        Dim Comentario = ""
                        Dim forma_cobro As String
                        forma_cobro = DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro")

                        Dim Monto As Double = Math.Round(DatosCobro.Tables("LINE").Rows(i).Item("Monto"), 2)

                        ' IGTF lines carry the real payment type in TipoCobroIGTF, which then
                        ' drives the method mapping below. Their description comes from
                        ' ComentarioUSD for "Efectivo OM" and from FormadePagoIGTF otherwise, and
                        ' the Case branches leave it unchanged.
                        If forma_cobro.ToUpper = "IGTF" Then
                            forma_cobro = DatosCobro.Tables("LINE").Rows(i).Item("TipoCobroIGTF")

                            If DatosCobro.Tables("LINE").Rows(i).Item("TipoCobroIGTF") = "Efectivo OM" Then
                                Comentario = DatosCobro.Tables("LINE").Rows(i).Item("ComentarioUSD")
                            Else
                                Comentario = DatosCobro.Tables("LINE").Rows(i).Item("FormadePagoIGTF")
                            End If
                        End If


                        ' Each line's Monto is added before any adjustment, so at the last line
                        ' TotdalCobrado holds the sum of every recorded amount.
                        TotdalCobrado += Monto
                        Dim paymentMethod As String

                        ' Matching is case-insensitive, but the accented spellings must match
                        ' exactly. "Pago móvil" gives p2p with TipoCobro as description and
                        ' "Tarjeta débito" gives tdd. Any unlisted type becomes "other", described
                        ' by FormadePago.
                        Select Case UCase(forma_cobro)
                            Case UCase("EFECTIVO")
                                paymentMethod = "cash"
                                If Not (DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF") Then
                                    Comentario = DatosCobro.Tables("LINE").Rows(i).Item("FormadePago")
                                End If
                            Case UCase("Efectivo OM")
                                paymentMethod = "cash"
                                If Not (DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF") Then
                                    Comentario = DatosCobro.Tables("LINE").Rows(i).Item("ComentarioUSD")
                                End If
                            Case UCase("Tarjeta débito")
                                paymentMethod = "tdd"
                                If Not (DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF") Then
                                    Comentario = DatosCobro.Tables("LINE").Rows(i).Item("FormadePago")
                                End If
                            Case UCase("Tarjeta crédito")
                                paymentMethod = "tdc"
                                If Not (DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF") Then
                                    Comentario = DatosCobro.Tables("LINE").Rows(i).Item("FormadePago")
                                End If
                            Case UCase("Pago móvil")
                                paymentMethod = "p2p"
                                If Not (DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF") Then
                                    Comentario = DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro")
                                End If

                            Case Else
                                paymentMethod = "other"
                                If Not (DatosCobro.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF") Then
                                    Comentario = DatosCobro.Tables("LINE").Rows(i).Item("FormadePago")
                                End If
                        End Select

                        'Se busca si ya se inserto esa forma de pago, si es verdadero se acumula el monto hasta la linea
                        Dim existe As Boolean = False

                        ' Lines with the same method and description, compared case-insensitively,
                        ' share one row. In a VES document, two cash lines described "Caja 1" for
                        ' 20.00 and 30.00 give one row with Amount 50.00.
                        For Each fila As DataRow In DetallePago.Rows
                            If fila("PaymentMethod").ToString.ToUpper = paymentMethod.ToUpper And fila("Description").ToString.ToUpper = Comentario.ToUpper Then

                                ' When the merged line is the last one, the rounding difference is
                                ' added before accumulating. Monto is not used again after a
                                ' merge, so the repeated adjustment further down only affects the
                                ' new-row path.
                                If DatosCobro.Tables("LINE").Rows.Count = (i + 1) Then
                                    If TotalFact <> TotdalCobrado Then
                                        Monto = Monto + CDbl(TotalFact - TotdalCobrado)
                                    End If
                                End If

                                If Moneda = "VES" Then
                                    fila("Amount") = CDbl(fila("Amount")) + Monto
                                    ' The rate comes from DatosCobro.Tables(1) at index i, while
                                    ' the stored ExchangeRate comes from LINE, so Tables(1) must
                                    ' have at least as many rows as LINE.
                                    fila("AmountVES") = CDbl(fila("AmountVES")) + CDbl(Math.Round(CDec(Monto / DatosCobro.Tables(1).Rows(i).Item("TasaUSD")), 2))
                                    existe = True

                                Else
                                    fila("Amount") = CDbl(fila("Amount")) + CDbl(Math.Round(CDec(Monto / DatosCobro.Tables(1).Rows(i).Item("TasaUSD")), 2))
                                    fila("AmountVES") = CDbl(fila("AmountVES")) + Monto
                                    existe = True

                                End If
                                Exit For

                            End If
                        Next

                        ' Example: TotalFact 100.00 with lines of 60.00 and 39.99 leaves
                        ' TotdalCobrado at 99.99 on the last line, so that line's Monto becomes
                        ' 40.00. Overpayment works the same way, with a negative difference.
                        If DatosCobro.Tables("LINE").Rows.Count = (i + 1) Then
                            If TotalFact <> TotdalCobrado Then
                                Monto = Monto + CDbl(TotalFact - TotdalCobrado)
                            End If
                        End If

                        If Not existe Then
                            ' Values follow the "Cobro" column order. For a USD document, Monto
                            ' 365 and TasaUSD 36.5 give Amount 10.00 and AmountVES 365.00; a VES
                            ' document gives Amount 365.00 and AmountVES 10.00. ExchangeRate is
                            ' the line's TasaUSD rounded to 3 decimals.
                            DetallePago.Rows.Add(New Object() {paymentMethod, 'PaymentMethod
                                                               Comentario, 'Description 
                                                               Moneda, 'Currency 
                                                               Moneda_conv, 'Conversion Currency
                                                               If(Moneda = "VES", Math.Round(CDec(Monto), 2), Math.Round(CDec(Monto / DatosCobro.Tables(1).Rows(i).Item("TasaUSD")), 2)), 'Amount
                                                               If(Moneda = "VES", Math.Round(CDec(Monto / DatosCobro.Tables(1).Rows(i).Item("TasaUSD")), 2), Math.Round(CDec(Monto), 2)),  'Amount VES
                                                               DatosCobro.Tables("LINE").Rows(i).Item("Fecha"), 'PaymentDate
                                                               Math.Round(CDec(DatosCobro.Tables("LINE").Rows(i).Item("TasaUSD")), 3)}) 'Exchange rate
                        End If

                    Next
                End If
            End If

            Return DetallePago
        Catch WebEx As Exception
            Mensaje = "Error en ensamblado (Pago): " & WebEx.ToString()
            TB = CrearTablaEstructura("RespuestaUNIDITAL")

            TB.Rows.Add(New Object() {"500", Mensaje, ""})
            Return TB
        End Try
        Return TB
    End Function
    ''' <summary>
    ''' Builds the request JSON for one document: case-specific values first, then item, payment and
    ''' tax figures, then optional sections chosen by caso. On failure inside the Try it returns
    ''' text starting "Error en ensamblado (Cabecera)" instead of JSON. Failures before the Try,
    ''' such as a RIF with no customer row, propagate as exceptions.
    ''' </summary>
    Public Shared Function EnsamblarFactura(DatosDocumento As DataSet, DatosDetalle As DataTable, DatosPago As DataTable, DataImpuestosFact As DataSet, Moneda As String, MonedaCambio As String, caso As String) As String
        Dim Mensaje As String
        Dim TB As New DataTable  'Se retorna un objeto DataTable con los detalles de la factura
        Dim jsonSolicitud As String

        Dim ObservOtros As String = ""
        Dim DatosCabeceraFC As New DataSet 'Objeto que contendra los datos de la cabecera y el cuerpo de la factura 
        Dim NumFactura = 0

        ' datosCliente must have a row for this RIF; its name, address, phone and email fill the
        ' header.
        Dim datosCliente = Globales.Ws.GetClienteSelectRif(DatosDocumento.Tables(0).Rows(0).Item("Rif"))

        Dim Documentnumber As String = ""
        Dim originalDocumentnumber As String = ""
        Dim PaymentDate As Date = Date.Now
        Dim TipoDocumento As String = "V"
        Dim NumNotaentrega = "0"
        Dim FormaImpFiscalpoExe As String = ""
        Dim BaseIGTF As Decimal
        Dim MontoIGTF As Decimal


        ' TipoDocumento and NumNotaentrega start as "V" and "0" and are passed to ProcesarRIF with
        ' the RIF. They are later sent as FiscalRegistryCode and FiscalRegistry.
        ProcesarRIF(DatosDocumento.Tables(0).Rows(0).Item("Rif"), TipoDocumento, NumNotaentrega)
        '--------------------------------------Valida email antes se der de alta el factura

        If Not IsDBNull(datosCliente.Tables(0).Rows(0).Item("CorreoElectronico")) Then
            'Validar si el correo electrónico es válido
            Dim validarEmail As String = "^[a-zA-Z0-9._%+-]+@[a-zA-Z0-9.-]+\.[a-zA-Z]{2,}$"
            ' The check only shows a message: assembly continues either way, and EmailTo and
            ' EmailCc still carry the stored value. The pattern requires a dot in the domain
            ' followed by at least two letters.
            If (Regex.IsMatch(datosCliente.Tables(0).Rows(0).Item("CorreoElectronico"), validarEmail)) Then
            Else
                FrmMensaje_SoloAceptar.Show("Formato de correo electronico invalido", "Información del Sistema")
            End If
        Else
            ' A DBNull email also only warns; the DBNull value still goes into EmailTo and
            ' EmailCc.
            FrmMensaje_SoloAceptar.Show("Debe indicar un correo electronico", "Información del Sistema")
        End If

        ' Each of the four kinds sets its own reference prefix, payment text and IGTF source. Any
        ' other caso keeps the defaults: empty reference, number and payment text, zero IGTF, and
        ' the current date and time.
        If caso = "FA" Then
            ObservOtros = ""
            ' The prefixed number is sent as SystemReference, while Number carries
            ' NumTicketFiscal.
            Documentnumber = "FA-" & DatosDocumento.Tables(0).Rows(0).Item("NumFactura")
            originalDocumentnumber = (DatosDocumento.Tables(0).Rows(0).Item("NumTicketFiscal"))
            BaseIGTF = Math.Round(CDec(DatosDocumento.Tables(0).Rows(0).Item("BaseIGTF")), 2)
            MontoIGTF = Math.Round(CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoIGTF")), 2)
            ' Credit sales send "Credito a " followed by CantDiasCredito, e.g. "Credito a 30"; all
            ' other sales send "CONTADO".
            FormaImpFiscalpoExe = If(DatosDocumento.Tables(0).Rows(0).Item("FacturaACredito") = True, "Credito a " & DatosDocumento.Tables(0).Rows(0).Item("CantDiasCredito"), "CONTADO")
            PaymentDate = Convert.ToDateTime(DatosDocumento.Tables(0).Rows(0).Item("FechaFactura"))
            ' The current time of day is added to the stored date, so a FechaFactura stored at
            ' midnight gets 14:35:10 if sent at 14:35:10. A stored time part would be added on top
            ' of it.
            PaymentDate = PaymentDate.Add(DateTime.Now.TimeOfDay)
        ElseIf caso = "ND" Then
            ' Debit notes read the affected invoice and the IGTF figures from the open
            ' Frm_NotaDebito form, so that form must hold the matching data when this runs. The
            ' total passes through RemCurSymbol before CDec; the base goes straight to CDec.
            ObservOtros = Frm_NotaDebito.DatosFactura.Tables(0).Rows(0).Item("NumTicketFiscal")
            Documentnumber = "ND-" & DatosDocumento.Tables(0).Rows(0).Item("NumNota")
            originalDocumentnumber = (DatosDocumento.Tables(0).Rows(0).Item("NumTicketFiscal"))
            BaseIGTF = CDec(Frm_NotaDebito.Txt_BaseIGTF.Text)
            MontoIGTF = CDec(RemCurSymbol(Frm_NotaDebito.Txt_TotalIGTF.Text))
            FormaImpFiscalpoExe = "NOTA DE DEBITO"
            PaymentDate = CDate(DatosDocumento.Tables(0).Rows(0).Item("Fecha"))
            PaymentDate = Convert.ToDateTime(DatosDocumento.Tables(0).Rows(0).Item("Fecha"))
            PaymentDate = PaymentDate.Add(DateTime.Now.TimeOfDay)
        ElseIf caso = "NC" Then
            ' Credit notes read the same values from Frm_NotaCredito, whose IGTF total box is
            ' Txt_IGTF.
            ObservOtros = Frm_NotaCredito.DatosFactura.Tables(0).Rows(0).Item("NumTicketFiscal")
            Documentnumber = "NC-" & DatosDocumento.Tables(0).Rows(0).Item("NumNota")
            originalDocumentnumber = (DatosDocumento.Tables(0).Rows(0).Item("NumTicketFiscal"))
            BaseIGTF = CDec(Frm_NotaCredito.Txt_BaseIGTF.Text)
            MontoIGTF = CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text))
            FormaImpFiscalpoExe = "NOTA DE CREDITO"
            PaymentDate = Convert.ToDateTime(DatosDocumento.Tables(0).Rows(0).Item("FechaNota"))
            PaymentDate = PaymentDate.Add(DateTime.Now.TimeOfDay)
        ElseIf caso = "GD" Then
            ObservOtros = ""
            Documentnumber = "GD-" & DatosDocumento.Tables(0).Rows(0).Item("NumFactura")
            originalDocumentnumber = (DatosDocumento.Tables(0).Rows(0).Item("NumTicketFiscal"))
            ' Delivery documents carry no IGTF and send "ORDEN DE ENTREGA" as PaymentType.
            BaseIGTF = 0
            MontoIGTF = 0
            FormaImpFiscalpoExe = "ORDEN DE ENTREGA"
            PaymentDate = CDate(DatosDocumento.Tables(0).Rows(0).Item("FechaFactura"))
            PaymentDate = PaymentDate.Add(DateTime.Now.TimeOfDay)

        End If

        Try
            ' Custom format with a 24-hour clock; without a culture argument, ':' is the current
            ' culture's time separator.
            Dim PaymentDateFormat = PaymentDate.ToString("yyyy-MM-dd HH:mm:ss") 'date parse to ISOString date ("yyyy-MM-dd HH:mm:ss")
            ' Adding the tables lets them be queried below by the names CrearTablaEstructura gave
            ' them; Add throws if either table already belongs to another DataSet.
            DatosCabeceraFC.Tables.Add(DatosDetalle) 'Se agregan los items de la factura
            DatosCabeceraFC.Tables.Add(DatosPago) 'Se agregan los cobros de la factura

            ' Fixed shipping values plus the company name, RIF and address from ConfigEmpresa. It
            ' is built on every call but attached only for GD.
            Dim jsonShipping = New With {
                                    .ShippingReason = "traslado propio",
                                    .ProductType = "otros",
                                    .ProductOrigin = "ambos",
                                    .ProductDestiny = "especial",
                                    .DriverFiscalRegistryType = "V",
                                    .DriverFiscalRegistry = "9567234",
                                    .DriverVehiclePlate = "as123xcv",
                                    .Description = "Pruductos varios",
                                    .Volume = "12",
                                    .DriverName = "Andrés Salas",
                                    .LicenceType = "123456789",
                                    .DriverContact = "N/A",
                                    .DriverVehicleType = "Blanco",
                                    .ShipperName = ConfigEmpresa.Compañia,
                                    .ShipperFiscalRegistry = ConfigEmpresa.Rif,
                                    .ShipperAddress = ConfigEmpresa.Direccion}

            ' The origin warehouse name is read from the Frm_NotaDeEntrega combo box; attached
            ' only for GD, together with Shipping.
            Dim JsonExtra = New With {
                                    .OriginWarehouse = New With {.Name = Frm_NotaDeEntrega.Cmb_Alm.Text, .Address = ConfigEmpresa.Direccion},
                                    .ReceivingWarehouse = New With {.Name = "GUACARA1", .Address = "PLAZA GUACARA"},
                                    .Reason = "Reposición de mercancia"}

            ' Projects each line row into an anonymous object whose property names become the
            ' Details JSON keys. Field(Of T) requires the declared column type and throws on
            ' DBNull for value types.
            Dim DetalleFC = (From row In DatosCabeceraFC.Tables("CuerpoFactura")
                             Select New With {.OperationCode = row.Field(Of String)("OperationCode"),
                                              .Description = row.Field(Of String)("Description"),
                                              .UnitPrice = row.Field(Of Decimal)("UnitPrice"),
                                              .Quantity = row.Field(Of Decimal)("Quantity"),
                                              .Amount = row.Field(Of Decimal)("Amount"),
                                              .TaxPercent = row.Field(Of Decimal)("TaxPercent"),
                                              .TaxCode = row.Field(Of String)("TaxCode"),
                                              .UnitPriceDiscount = row.Field(Of Decimal)("UnitPriceDiscount"),
                                              .Discount = row.Field(Of Decimal)("Discount"),
                                              .AmountPlusDiscount = row.Field(Of Decimal)("AmountPlusDiscount"),
                                              .IsExempt = row.Field(Of Boolean)("IsExempt"),
                                              .TaxAmount = row.Field(Of Decimal)("TaxAmount"),
                                              .TotalAmount = row.Field(Of Decimal)("TotalAmount"),
                                              .ProductType = row.Field(Of String)("ProductType")}).ToArray

            ' Same projection for payments; attached as Payments only for FA with at least one
            ' row, so an FA with no cobro lines sends no Payments key.
            Dim listpaymentsFC = (From row In DatosCabeceraFC.Tables("MetodoPago")
                                  Select New With {.PaymentMethod = row.Field(Of String)("PaymentMethod"),
                                                   .Description = row.Field(Of String)("Description"),
                                                   .Currency = row.Field(Of String)("Currency"),
                                                   .ConversionCurrency = row.Field(Of String)("ConversionCurrency"),
                                                   .Amount = row.Field(Of Decimal)("Amount"),
                                                   .AmountVES = row.Field(Of Decimal)("AmountVES"),
                                                   .PaymentDate = row.Field(Of Date)("PaymentDate"),
                                                   .ExchangeRate = row.Field(Of Decimal)("ExchangeRate")}).ToArray

            ' One Transport entry per MetodoPago row, all with the same fixed values; attached
            ' only when caso is "TRANSPOTE".
            Dim Transportlist = (From row In DatosCabeceraFC.Tables("MetodoPago")
                                 Select New With {.TransportType = "Camión de carga",
                                                  .TransportCode = "CT-2025-001",
                                                  .Description = "Envío de mercancía general",
                                                  .DeparturePoint = "Valencia, Carabobo",
                                                  .ArrivalPoint = "Maracaibo, Zulia",
                                                  .DepartureDate = "2025-06-02 08: 00:00",
                                                  .ArrivalDate = "2025-06-03 18:00:00",
                                                  .DeliveryPlace = "Almacén Central Maracaibo",
                                                  .ReceptionPlace = "Distribuidora Los Olivos",
                                                  .TransportPlate = "YAB123C"}).ToArray

            ' One Travel entry per MetodoPago row with fixed values; attached only when caso is
            ' "VIAJES".
            Dim Travel = (From row In DatosCabeceraFC.Tables("MetodoPago")
                          Select New With {.PassengerName = "Luis Medina",
                                           .PassengerFiscalRegistryType = "V",
                                           .PassengerFiscalRegistry = "12345678",
                                           .PassengerAddress = "Av. Principal, Urb.La Campiña, Caracas",
                                           .PassengerPhone = "0412-0000000",
                                           .TransportName = "Conviasa",
                                           .TicketNumber = "CONV-7B3K9P",
                                           .DepartureDate = "2025-06-02 07: 30:00",
                                           .ArrivalDate = "2025-06-02 09:15:00",
                                           .DeparturePoint = "Caracas (CCS)",
                                           .ArrivalPoint = "Porlamar (PMV)",
                                           .DeliveryCondition = "Equipaje de mano (1 maleta)",
                                           .PortName = "Aeropuerto de Maiquetía"}).ToArray

            ' Amount fields read plain columns when Moneda is "VES" and _OM columns otherwise,
            ' while the *VES fields test MonedaCambio, so they hold the conversion-currency
            ' figures. Derived members refer to earlier ones with a leading dot, so their order
            ' must be kept. Subtotal 100, Discount 5 and TaxAmount 15.20 give SubtotalPlusDiscount
            ' 95 and Total 110.20, and IGTFAmount 3.00 then gives GrandTotal 113.20. BaseIGTF and
            ' MontoIGTF are taken as VES and divided by TasaUSD otherwise.
            Dim jsonInvoice = New With {
                .SerieStrongId = Globales.strongIdSerie,
                .DocumentType = caso,
                .EmissionDateAndTime = PaymentDateFormat,
                .Number = originalDocumentnumber,
                .Currency = Moneda,
                .ConversionCurrency = MonedaCambio,
                .PaymentType = FormaImpFiscalpoExe,
                .Sucursal = ConfigPOS.Sucursal.NombreSucursal,
                .SucursalAddress = "",
                .ExchangeRate = DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"),
                .AffectedDocumentNumber = ObservOtros,
                .Name = datosCliente.Tables(0).Rows(0).Item("NomCliente"),
                .FiscalRegistryCode = TipoDocumento,
                .FiscalRegistry = NumNotaentrega,
                .Address = datosCliente.Tables(0).Rows(0).Item("Direccion"),
                .ShippingAddress = datosCliente.Tables(0).Rows(0).Item("Direccion"),
                .Phone = datosCliente.Tables(0).Rows(0).Item("Telefono"),
                .EmailTo = datosCliente.Tables(0).Rows(0).Item("CorreoElectronico"),
                .EmailCc = datosCliente.Tables(0).Rows(0).Item("CorreoElectronico"),
                .PreviousBalance = 0,
                .Subtotal = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("SUBTOTAL")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("SUBTOTAL_OM")), 2)),
                .Discount = If(Moneda = "VES", Math.Round(CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFidel")) + CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFormPago")), 2), Math.Round(CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFidel") + CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFormPago"))) / DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"), 2)),
                .ExemptAmount = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_EXENTO")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_EXENTO_OM")), 2)),
                .TaxPercent = Math.Round(ConfigPOS.ImpresoraFiscal.PorcImp_G, 2),
                .TaxBase = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_G")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_G_OM")), 2)),
                .TaxAmount = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_G")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_G_OM")), 2)),
                .TaxPercentSumptuary = Math.Round(ConfigPOS.ImpresoraFiscal.PorcImp_A, 2),
                .TaxBaseSumptuary = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_A")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_A_OM")), 2)),
                .TaxAmountSumptuary = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_A")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_A_OM")), 2)),
                .TaxPercentReduced = Math.Round(ConfigPOS.ImpresoraFiscal.PorcImp_R, 2),
                .TaxBaseReduced = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_R")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_R_OM")), 2)),
                .TaxAmountReduced = If(Moneda = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_R")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_R_OM")), 2)),
                .SubtotalPlusDiscount = .Subtotal - .Discount,
                .Total = .SubtotalPlusDiscount + .TaxAmount + .TaxAmountReduced + .TaxAmountSumptuary,
                .IGTFBaseAmount = If(Moneda = "VES", Math.Round(BaseIGTF, 2), Math.Round(BaseIGTF / DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"), 2)),
                .IGTFAmount = If(Moneda = "VES", Math.Round(MontoIGTF, 2), Math.Round(MontoIGTF / DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"), 2)),
                .IGTFPercentage = Math.Round(ConfigPOS.IGTF.PorcIGTF, 2),
                .GrandTotal = .Total + .IGTFAmount,
                .SubtotalVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("SUBTOTAL")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("SUBTOTAL_OM")), 2)),
                .DiscountVES = If(MonedaCambio = "VES", Math.Round(CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFidel")) + CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFormPago")), 2), Math.Round(CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFidel") + CDec(DatosDocumento.Tables(0).Rows(0).Item("MontoDescuentoFormPago"))) / DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"), 2)),
                .ExemptAmountVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_EXENTO")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_EXENTO_OM")), 2)),
                .TaxBaseVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_G")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_G_OM")), 2)),
                .TaxAmountVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_G")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_G_OM")), 2)),
                .TaxBaseSumptuaryVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_A")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_A_OM")), 2)),
                .TaxAmountSumptuaryVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_A")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_A_OM")), 2)),
                .TaxBaseReducedVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_R")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("BI_R_OM")), 2)),
                .TaxAmountReducedVES = If(MonedaCambio = "VES", Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_R")), 2), Math.Round(CDec(DataImpuestosFact.Tables(0).Rows(0).Item("IVA_R_OM")), 2)),
                .SubtotalPlusDiscountVES = .SubtotalVES - .DiscountVES,
                .TotalVES = .SubtotalPlusDiscountVES + .TaxAmountVES + .TaxAmountReducedVES + .TaxAmountSumptuaryVES,
                .IGTFBaseAmountVES = If(MonedaCambio = "VES", Math.Round(BaseIGTF, 2), Math.Round(BaseIGTF / DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"), 2)),
                .IGTFAmountVES = If(MonedaCambio = "VES", Math.Round(MontoIGTF, 2), Math.Round(MontoIGTF / DatosDocumento.Tables(0).Rows(0).Item("TasaUSD"), 2)),
                .GrandTotalVES = .TotalVES + .IGTFAmountVES,
                .AmountLetters = "",
                .AmountLettersVES = "",
                .Details = DetalleFC,
                .SystemReference = Documentnumber,
                .Note1 = "",
                .Note2 = "",
                .Note3 = ""}

            ' Converting to a JObject lets sections be added only for the kinds that need them; a
            ' key not added here never appears in the JSON.
            Dim JsonOBject = JObject.FromObject(jsonInvoice)

            If caso = "GD" Then
                JsonOBject.Item("Shipping") = JObject.FromObject(jsonShipping)
                JsonOBject.Item("Extra") = JObject.FromObject(JsonExtra)
            End If

            If caso = "FA" Then
                If DatosCabeceraFC.Tables("MetodoPago").Rows.Count > 0 Then
                    JsonOBject.Item("Payments") = JArray.FromObject(listpaymentsFC)
                End If
            End If

            If caso = "TRANSPOTE" Then
                JsonOBject.Item("Transport") = JArray.FromObject(Transportlist)
            End If

            If caso = "VIAJES" Then
                JsonOBject.Item("Travel") = JArray.FromObject(Travel)
            End If

            ' Details is always present, as an empty array when there are no item lines.
            jsonSolicitud = JsonConvert.SerializeObject(JsonOBject, Formatting.Indented)

        Catch WebEx As Exception
            ' This text replaces the JSON on failure; the prefix must stay as it is, because
            ' CrearDocumentoElect matches it with Contains.
            Mensaje = "Error en ensamblado (Cabecera): " & WebEx.ToString()
            Return Mensaje
        End Try
        Return jsonSolicitud
    End Function
    ''' <summary>
    ''' Schema factory for every intermediate table. Tipo is matched case-insensitively, but the
    ''' table gets a different name: Linea becomes "CuerpoFactura", Cobro "MetodoPago" and
    ''' RespuestaUNIDITAL "Error". Other code finds tables or detects failure by those names, and an
    ''' unknown Tipo returns an unnamed table with no columns.
    ''' </summary>
    Public Shared Function CrearTablaEstructura(Tipo As String) As DataTable
        Dim Tb As New DataTable
        Select Case UCase(Tipo)

            ' Column order is a contract: EnsamblarFacturaDetalle adds rows positionally, so
            ' inserting or reordering a column shifts every value.
            Case UCase("Linea")
                Tb.TableName = "CuerpoFactura"
                Tb.Columns.Add("OperationCode", GetType(String))
                Tb.Columns.Add("Description", GetType(String))
                Tb.Columns.Add("Quantity", GetType(Decimal)) '14,	1	si	Como máximo 3 caracteres decimales separados por punto (ej.: 1.000).	Cantidad de unidades que se venden.
                Tb.Columns.Add("UnitPrice", GetType(Decimal))
                Tb.Columns.Add("Amount", GetType(Decimal))
                Tb.Columns.Add("TaxPercent", GetType(Decimal))
                Tb.Columns.Add("TaxCode", GetType(String))
                Tb.Columns.Add("IsExempt", GetType(Boolean))
                Tb.Columns.Add("UnitPriceDiscount", GetType(Decimal)) '11,	1	no	Como máximo 4 decimales separados por punto.	Precio de la unidad de producto. (PrecioUniDesc)
                Tb.Columns.Add("Discount", GetType(Decimal))
                Tb.Columns.Add("AmountPlusDiscount", GetType(Decimal))
                Tb.Columns.Add("TaxAmount", GetType(Decimal))
                Tb.Columns.Add("TotalAmount", GetType(Decimal))
                Tb.Columns.Add("ProductType", GetType(String))
            ' Order must match the positional row in EnsamblarDetallePago, and EnsamblarFactura
            ' reads these names with Field(Of T), so the declared types must stay as they are.
            Case UCase("Cobro")
                Tb.TableName = "MetodoPago"
                Tb.Columns.Add("PaymentMethod", GetType(String))
                Tb.Columns.Add("Description", GetType(String))
                Tb.Columns.Add("Currency", GetType(String))
                Tb.Columns.Add("ConversionCurrency", GetType(String))
                Tb.Columns.Add("Amount", GetType(Decimal))
                Tb.Columns.Add("AmountVES", GetType(Decimal))
                Tb.Columns.Add("PaymentDate", GetType(DateTime))
                Tb.Columns.Add("ExchangeRate", GetType(Decimal))
            ' Plain columns hold VES figures, and _OM columns hold the same figures divided by
            ' each line's TasaUSD; CalcularimpuestosDesglose fills one row in exactly this order.
            Case UCase("Impuestos")
                Tb.TableName = "Impuestos"
                Tb.Columns.Add("BI_EXENTO", GetType(Decimal))
                Tb.Columns.Add("BI_G", GetType(Decimal))
                Tb.Columns.Add("BI_R", GetType(Decimal))
                Tb.Columns.Add("BI_A", GetType(Decimal))
                Tb.Columns.Add("EXENTO", GetType(Decimal))
                Tb.Columns.Add("IVA_G", GetType(Decimal))
                Tb.Columns.Add("IVA_R", GetType(Decimal))
                Tb.Columns.Add("IVA_A", GetType(Decimal))
                Tb.Columns.Add("SUBTOTAL", GetType(Decimal))
                Tb.Columns.Add("BI_TOTAL", GetType(Decimal))
                Tb.Columns.Add("IVA_TOTAL", GetType(Decimal))
                Tb.Columns.Add("BI_EXENTO_OM", GetType(Decimal))
                Tb.Columns.Add("BI_G_OM", GetType(Decimal))
                Tb.Columns.Add("BI_R_OM", GetType(Decimal))
                Tb.Columns.Add("BI_A_OM", GetType(Decimal))
                Tb.Columns.Add("EXENTO_OM", GetType(Decimal))
                Tb.Columns.Add("IVA_G_OM", GetType(Decimal))
                Tb.Columns.Add("IVA_R_OM", GetType(Decimal))
                Tb.Columns.Add("IVA_A_OM", GetType(Decimal))
                Tb.Columns.Add("SUBTOTAL_OM", GetType(Decimal))
                Tb.Columns.Add("BI_TOTAL_OM", GetType(Decimal))
                Tb.Columns.Add("IVA_TOTAL_OM", GetType(Decimal))
            ' Reply of EnviarDocumentoElectNovus; rows built here carry success False and ERROR.
            Case UCase("Respuesta")
                Tb.TableName = "Respuesta"
                Tb.Columns.Add("success", GetType(Boolean))
                Tb.Columns.Add("ERROR", GetType(String))
                For Each c In {"numerodocumento", "serie", "fecha", "hora", "url", "codigo"}
                    Tb.Columns.Add(c, GetType(String))
                Next
            ' Named "Error" so CrearDocumentoElect can recognise a failure by TableName; every
            ' local failure in this class uses code "500".
            Case UCase("RespuestaUNIDITAL")
                Tb.TableName = "Error"
                Tb.Columns.Add("code", GetType(String))
                Tb.Columns.Add("message", GetType(String))
                Tb.Columns.Add("extra", GetType(String))
        End Select
        Return Tb
    End Function
    ''' <summary>
    ''' Totals item bases and taxes per tax class from Tables(1) and returns a DataSet holding one
    ''' "Impuestos" row. A line's base is Round(Precio,4) × Round(Cantidad,2) −
    ''' Round(MontoDescuento,2), so Precio 50, Cantidad 2 and MontoDescuento 10 give 90. Exceptions,
    ''' such as a zero TasaUSD, reach the caller.
    ''' </summary>
    Public Shared Function CalcularimpuestosDesglose(ByVal Datosfact As DataSet) As DataSet

        Dim ds As New DataSet
        Dim Tb As New DataTable

        Dim BI_EXENTO As Decimal = 0
        Dim BI_G As Decimal = 0
        Dim BI_R As Decimal = 0
        Dim BI_A As Decimal = 0
        Dim EXENTO As Decimal = 0
        Dim IVA_G As Decimal = 0
        Dim IVA_R As Decimal = 0
        Dim IVA_A As Decimal = 0
        Dim SUBTOTAL As Decimal = 0
        Dim BI_TOTAL As Decimal = 0
        Dim IVA_TOTAL As Decimal = 0
        Dim EXENTO_OM As Decimal = 0
        Dim IVA_G_OM As Decimal = 0
        Dim IVA_R_OM As Decimal = 0
        Dim IVA_A_OM As Decimal = 0
        Dim SUBTOTAL_OM As Decimal = 0
        Dim BI_TOTAL_OM As Decimal = 0
        Dim IVA_TOTAL_OM As Decimal = 0
        Dim BI_EXENTO_OM As Decimal = 0
        Dim BI_G_OM As Decimal = 0
        Dim BI_R_OM As Decimal = 0
        Dim BI_A_OM As Decimal = 0

        ' Where clauses use exact string equality with the configured codes, and an empty item
        ' table gives zero for every sum. Quantity is rounded to 2 decimals here, while
        ' EnsamblarFacturaDetalle rounds it to 3.
        BI_EXENTO = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E Into Sum(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2) - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2))

        EXENTO = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E Into Sum(Math.Round(c.Field(Of Decimal)("MontoImpuesto"), 2))
        BI_G = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G Into Sum(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2) - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2))
        ' Tax is the summed base times the configured rate, left unrounded, so BI_G 90 at
        ' PorcImp_G 16 gives 14.4. Rounding to 2 decimals happens only in EnsamblarFactura.
        IVA_G = BI_G * (ConfigPOS.ImpresoraFiscal.PorcImp_G / 100)
        BI_R = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R Into Sum(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2) - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2))
        IVA_R = BI_R * (ConfigPOS.ImpresoraFiscal.PorcImp_R / 100)
        BI_A = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A Into Sum(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2) - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2))
        IVA_A = BI_A * (ConfigPOS.ImpresoraFiscal.PorcImp_A / 100)


        ' Counts every line regardless of code, so it equals BI_TOTAL only when each line's code
        ' is one of the four configured ones.
        SUBTOTAL = Aggregate c In Datosfact.Tables(1) Into Sum(Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2) - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2))
        ' BI_TOTAL and IVA_TOTAL feed TotalFact in EnsamblarDetallePago.
        BI_TOTAL = BI_A + BI_G + BI_R + BI_EXENTO
        IVA_TOTAL = IVA_A + IVA_G + IVA_R

        ' Each line is divided by its own TasaUSD before summing, so base 90 at rate 36 and base
        ' 73 at rate 36.5 give 2.5 + 2 = 4.5.
        BI_EXENTO_OM = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2)) / c.Field(Of Decimal)("TasaUSD") - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) / c.Field(Of Decimal)("TasaUSD"))
        EXENTO_OM = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E Into Sum(Math.Round(c.Field(Of Decimal)("MontoImpuesto"), 2) / c.Field(Of Decimal)("TasaUSD"))
        BI_G_OM = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2)) / c.Field(Of Decimal)("TasaUSD") - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) / c.Field(Of Decimal)("TasaUSD"))
        IVA_G_OM = BI_G_OM * (ConfigPOS.ImpresoraFiscal.PorcImp_G / 100)

        BI_R_OM = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2)) / c.Field(Of Decimal)("TasaUSD") - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) / c.Field(Of Decimal)("TasaUSD"))
        IVA_R_OM = BI_R_OM * (ConfigPOS.ImpresoraFiscal.PorcImp_R / 100)

        BI_A_OM = Aggregate c In Datosfact.Tables(1) Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2)) / c.Field(Of Decimal)("TasaUSD") - Math.Round(c.Field(Of Decimal)("MontoDescuento"), 2) / c.Field(Of Decimal)("TasaUSD"))
        IVA_A_OM = BI_A_OM * (ConfigPOS.ImpresoraFiscal.PorcImp_A / 100)

        ' Unlike the class sums above, SUBTOTAL_OM subtracts the unrounded MontoDescuento before
        ' dividing.
        SUBTOTAL_OM = Aggregate c In Datosfact.Tables(1) Into Sum((Math.Round(c.Field(Of Decimal)("Precio"), 4) * Math.Round(c.Field(Of Decimal)("Cantidad"), 2) - c.Field(Of Decimal)("MontoDescuento")) / c.Field(Of Decimal)("TasaUSD"))
        BI_TOTAL_OM = BI_A_OM + BI_G_OM + BI_R_OM + BI_EXENTO_OM
        IVA_TOTAL_OM = IVA_A_OM + IVA_G_OM + IVA_R_OM
        ' Values follow the "Impuestos" column order; EnsamblarFactura and EnsamblarDetallePago
        ' read them by name from Tables(0).Rows(0).
        Tb = CrearTablaEstructura("Impuestos")
        Tb.Rows.Add(New Object() {BI_EXENTO, BI_G, BI_R, BI_A, EXENTO, IVA_G, IVA_R, IVA_A, SUBTOTAL, BI_TOTAL, IVA_TOTAL, BI_EXENTO_OM, BI_G_OM, BI_R_OM, BI_A_OM, EXENTO_OM, IVA_G_OM, IVA_R_OM, IVA_A_OM, SUBTOTAL_OM, BI_TOTAL_OM, IVA_TOTAL_OM})
        ds.Tables.Add(Tb)
        Return ds
    End Function

End Class
