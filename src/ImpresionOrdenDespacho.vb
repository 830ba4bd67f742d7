' Prints dispatch orders for invoices and return orders for credit notes, one sheet per printer
' route, through the shared report form ReportsLaunchDespacho. The caller sets NumDoc and then
' calls a CargarData method. That method fetches header and line tables from Ws into DatosFactura
' or DatosNC, has the Imprimir or ReImprimir function build a per-route DataSet and show it on the
' resolved printer, and then reports that route's lines as printed. When the service answers "0"
' and no unprinted lines remain, the whole document is marked printed. All state is Shared, so
' each call overwrites the previous document's data.
Imports EVSAZA.ClassReportes
Imports EVSAZA.ClassWsSupermercado
Imports System.Collections.Generic
Imports System.Drawing.Printing
Public Class ImpresionOrdenDespacho
    ''' <summary>
    ''' Document number read by every load, print and update call below; it has to be set before any
    ''' CargarData method is called.
    ''' </summary>
    Public Shared NumDoc As String
    ''' <summary>
    ''' Full invoice as returned by the service: Tables(0) is the header, whose first row feeds each
    ''' sheet, and Tables(1) holds the lines with RutaImpresora, GrpArticulo and CodCombo, which are
    ''' used to split and group them.
    ''' </summary>
    Private Shared DatosFactura As New DataSet
    ''' <summary>
    ''' Sheet for the route built most recently; it is the DataSet whose lines get marked as
    ''' printed, both inside the route loop and by the caller afterwards.
    ''' </summary>
    Private Shared dsDatosImprimirFactura As New DataSet
    ''' <summary>
    ''' Route currently being printed, set by the route loops and by the reprint entry points.
    ''' </summary>
    Private Shared Ubicacion As String

    ''' <summary>
    ''' Credit-note counterparts of DatosFactura and dsDatosImprimirFactura, with lines keyed by
    ''' NumNota instead of NumFactura.
    ''' </summary>
    Private Shared DatosNC As New DataSet
    Private Shared dsDatosImprimirNC As New DataSet


    'Despacho
    Public Shared Sub CargarDataFacturas()
        Try
            Dim respuesta As New DataSet 'Clase de respuesta de webservice
            DatosFactura.Tables.Clear() 'Se limpia la variable
            ' Resetting the sheet to an empty DataSet means that if nothing prints in this call,
            ' the marking step below finds no tables and returns "" instead of marking a route
            ' from an earlier document.
            dsDatosImprimirFactura = New DataSet
            DatosFactura = Ws.GetTablasFacturasByCodigoImpresionDespacho(NumDoc, ConfigCaja.CodCaja) 'Se obtiene data a imprimir

            ' Both tables must exist and have rows, because the print path indexes Tables(1) for
            ' routes and Tables(0).Rows(0) for the header.
            If DatosFactura.Tables.Count > 1 Then 'Verifivando estado data
                If DatosFactura.Tables(0).Rows.Count > 0 Then
                    If DatosFactura.Tables(1).Rows.Count > 0 Then
                        Dim verifImpresion As Boolean = ImprimirFactura() 'Se genera impresion
                    End If
                End If
            End If

            ' dsDatosImprimirFactura holds whatever LlenarDsImpresionFact stored last. With
            ' several routes, earlier routes are marked in ImprimirFactura and the last one here.
            ' If nothing printed in this call, it is empty.
            Dim ResulUpdate As String = ActualizarImpresoLineaFact(dsDatosImprimirFactura) 'Actualiza lineas imprimidas
            ' ActualizarImpresoLineaFact returns "" when the sheet is empty and the exception text
            ' when it fails, so only a "0" from the service moves on to the pending-lines check.
            If ResulUpdate = "0" Then 'si actualizo
                respuesta = Ws.VerificarTodasLineasImpresasFacturaLINE(NumDoc) 'Verifica si tienen llineas pendientes
                If respuesta.Tables.Count > 0 Then 'Valida si esta vacio o no 
                    ' An empty first table means no lines of NumDoc are left unprinted, so only
                    ' then is the whole invoice marked as printed.
                    If respuesta.Tables(0).Rows.Count = 0 Then
                        Dim msg As String = Ws.UpdateFacturaImpreso(NumDoc, ConfigCaja.CodCaja)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any error, including one from the web service, is shown in full to the user and
            ' stops the rest of this method.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reprints the sheet for one route, UbicacionFa, instead of looping over every route; the
    ''' fetch, checks and marking steps match CargarDataFacturas.
    ''' </summary>
    Public Shared Sub CargarDataReImpFacturas(UbicacionFa As String)
        Try
            Dim respuesta As New DataSet
            Ubicacion = UbicacionFa
            DatosFactura.Tables.Clear()
            dsDatosImprimirFactura = New DataSet
            DatosFactura = Ws.GetTablasFacturasByCodigoImpresionDespacho(NumDoc, ConfigCaja.CodCaja)
            If DatosFactura.Tables.Count > 1 Then
                If DatosFactura.Tables(0).Rows.Count > 0 Then
                    If DatosFactura.Tables(1).Rows.Count > 0 Then
                        Dim verifImpresion As Boolean = ReImprimirFactura(UbicacionFa) 'Se genera impresion
                    End If
                End If
            End If

            ' Here the sheet is the one ReImprimirFactura built for UbicacionFa, so only that
            ' route's lines are reported as printed.
            Dim ResulUpdate As String = ActualizarImpresoLineaFact(dsDatosImprimirFactura) 'Actualiza lineas imprimidas
            If ResulUpdate = "0" Then 'si actualizo
                respuesta = Ws.VerificarTodasLineasImpresasFacturaLINE(NumDoc)
                If respuesta.Tables.Count > 0 Then 'Valida si esta vacio o no 
                    If respuesta.Tables(0).Rows.Count = 0 Then
                        Dim msg As String = Ws.UpdateFacturaImpreso(NumDoc, ConfigCaja.CodCaja)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Collects each distinct route once from the invoice lines, skipping COMBO rows as route
    ''' sources, then builds, prints and marks one sheet per route. For lines (A, DRINK), (B, FOOD),
    ''' (A, FOOD), (C, COMBO), rutas becomes [A, B]; the COMBO row gets no sheet of its own and
    ''' appears only on A or B through LlenarDsImpresionFact.
    ''' </summary>
    Private Shared Function ImprimirFactura() As Boolean
        Try
            Dim rutas As New List(Of String)
            For Each row In DatosFactura.Tables(1).Rows
                ' The route is checked for duplicates before the group test, so a route first seen
                ' on a COMBO row is still added when a later non-COMBO row carries it.
                If Not rutas.Contains(row.item("RutaImpresora")) Then
                    If Not row.item("GrpArticulo") = "COMBO" Then
                        rutas.Add(row.item("RutaImpresora"))
                    End If
                End If
            Next

            ' On the first pass dsDatosImprimirFactura is still the empty DataSet set by the
            ' caller, so the marking call does nothing; on pass n it marks the sheet of route n-1.
            For Each element In rutas
                ' Marks the previous route's sheet before it is replaced; the caller marks the last one.
                ActualizarImpresoLineaFact(dsDatosImprimirFactura)
                Ubicacion = element.ToString
                ' If building fails this is Nothing: the guard below skips printing, and the
                ' following marking call returns an error message instead of updating.
                dsDatosImprimirFactura = LlenarDsImpresionFact(Ubicacion) 'Llena el dataset a imprimir
                Dim RsRutaImp As New DataSet
                Dim Ruta As String

                Dim ArrayImp As New PrinterSettings
                ' The service's first row gives the printer for this route; with no table or no
                ' row, a new PrinterSettings supplies the default printer's name.
                RsRutaImp = Ws.GetRutaImpresionDespachoByUbicacion(Ubicacion)
                If RsRutaImp.Tables.Count > 0 Then
                    If RsRutaImp.Tables(0).Rows.Count > 0 Then
                        Ruta = RsRutaImp.Tables(0).Rows(0).Item("RutaImpresora")
                    Else
                        Ruta = ArrayImp.PrinterName.ToString
                    End If
                Else
                    Ruta = ArrayImp.PrinterName.ToString
                End If


                ' A sheet has a header row only when its route matched at least one line, so these
                ' checks skip routes with nothing to print.
                If Not dsDatosImprimirFactura Is Nothing Then
                    If dsDatosImprimirFactura.Tables.Count > 1 Then
                        If dsDatosImprimirFactura.Tables(0).Rows.Count > 0 Then
                            If dsDatosImprimirFactura.Tables(1).Rows.Count > 0 Then
                                ' Errors raised by the form are ignored here, so one route that
                                ' fails to print does not stop the remaining routes.
                                Try
                                    ' Data_Reporte and Reporte are shared with the report form,
                                    ' which gets a copy; replacing dsDatosImprimirFactura on the
                                    ' next route therefore leaves the data already handed over
                                    ' unchanged.
                                    Data_Reporte = Nothing
                                    Reporte = "Orden de Despacho"
                                    Data_Reporte = dsDatosImprimirFactura.Copy
                                    ReportsLaunchDespacho.Impresora = Ruta
                                    ' An open form is closed and shown again, so every route goes
                                    ' through a fresh Show with the current Impresora and
                                    ' Data_Reporte.
                                    If Not ReportsLaunchDespacho.Created Then
                                        ReportsLaunchDespacho.Show()
                                    Else
                                        ReportsLaunchDespacho.Close()
                                        ReportsLaunchDespacho.Show()
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                End If
            Next

            ' True is returned even when a route was skipped or failed inside the inner Try; only
            ' errors outside it give False.
            Return True 'retorno de la valor
        Catch ex As Exception
            MsgBox("Error imprimiendo documento: " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds and prints the sheet for the given route only. The parameter hides the shared
    ''' Ubicacion field, which the caller has already set to the same value.
    ''' </summary>
    Private Shared Function ReImprimirFactura(Ubicacion As String) As Boolean
        Try
            ' No earlier sheet needs marking here, since only one route is printed and the caller
            ' marks it.
            dsDatosImprimirFactura = LlenarDsImpresionFact(Ubicacion) 'Llena el dataset a imprimir
            Dim RsRutaImp As New DataSet
            Dim Ruta As String

            Dim ArrayImp As New PrinterSettings
            RsRutaImp = Ws.GetRutaImpresionDespachoByUbicacion(Ubicacion)
            If RsRutaImp.Tables.Count > 0 Then
                If RsRutaImp.Tables(0).Rows.Count > 0 Then
                    Ruta = RsRutaImp.Tables(0).Rows(0).Item("RutaImpresora")
                Else
                    Ruta = ArrayImp.PrinterName.ToString
                End If
            Else
                Ruta = ArrayImp.PrinterName.ToString
            End If


            If Not dsDatosImprimirFactura Is Nothing Then
                If dsDatosImprimirFactura.Tables.Count > 1 Then
                    If dsDatosImprimirFactura.Tables(0).Rows.Count > 0 Then
                        If dsDatosImprimirFactura.Tables(1).Rows.Count > 0 Then
                            Try
                                Data_Reporte = Nothing
                                Reporte = "Orden de Despacho"
                                Data_Reporte = dsDatosImprimirFactura.Copy
                                ReportsLaunchDespacho.Impresora = Ruta
                                If Not ReportsLaunchDespacho.Created Then
                                    ReportsLaunchDespacho.Show()
                                Else
                                    ReportsLaunchDespacho.Close()
                                    ReportsLaunchDespacho.Show()
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            End If

            Return True 'retorno de la valor
        Catch ex As Exception
            MsgBox("Error imprimiendo documento: " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the sheet for one route from three parts, in order: the route's own lines, then the
    ''' combo rows whose components landed on this sheet, then the invoice header. Rows are added by
    ''' position, so the tables returned by the service call below must have their columns in the
    ''' order used here: nine for lines and six for the header.
    ''' </summary>
    Private Shared Function LlenarDsImpresionFact(UbicacionF As String) As DataSet
        Try
            Dim RetDS As New DataSet
            RetDS = Ws.GetTablasFacturasByCodigoImpresionDespacho("999999999999", "999999999999")
            ' The route goes into a DataTable.Select expression between single quotes; a value
            ' containing a quote makes the expression invalid, Select throws, and the method
            ' returns Nothing after its message box.
            Dim arrFilter As DataRow() = DatosFactura.Tables(1).Select(String.Format("RutaImpresora = '{0}'", UbicacionF))
            If arrFilter.Length > 0 Then
                For Each element In arrFilter
                    ' Every line on this route is copied, COMBO rows included, so route-filtered
                    ' rows always come first and row 0 carries the sheet's route.
                    RetDS.Tables(1).Rows.Add(element.Item("NumFactura").ToString, element.Item("CodArticulo").ToString, element.Item("Descripcion").ToString, element.Item("Cantidad"), element.Item("Nombre").ToString, element.Item("RutaImpresora").ToString, element.Item("NumLineas").ToString, element.Item("GrpArticulo").ToString, element.Item("CodCombo").ToString)
                Next

                ' A combo row from any route is added when a line already on the sheet names it in
                ' CodCombo, unless a row with its CodArticulo is already there. Example: combo K1
                ' on route C, with components on routes A and B, gets a K1 row on both the A and B
                ' sheets; had K1 been on route A, the copy at the route step would already have
                ' added it, and the check stops a second one.
                Dim arrCombos As DataRow() = DatosFactura.Tables(1).Select("GrpArticulo='COMBO'")
                For Each element In arrCombos
                    Dim arrFilterCombo As DataRow() = RetDS.Tables(1).Select(String.Format("CodCombo = '{0}'", element.Item("CodArticulo")))
                    If arrFilterCombo.Length > 0 Then
                        Dim arrFilterArticulo As DataRow() = RetDS.Tables(1).Select(String.Format("CodArticulo = '{0}'", element.Item("CodArticulo")))
                        If arrFilterArticulo.Length <= 0 Then
                            RetDS.Tables(1).Rows.Add(element.Item("NumFactura").ToString, element.Item("CodArticulo").ToString, element.Item("Descripcion").ToString, element.Item("Cantidad"), element.Item("Nombre").ToString, element.Item("RutaImpresora").ToString, element.Item("NumLineas").ToString, element.Item("GrpArticulo").ToString, element.Item("CodCombo").ToString)
                        End If
                    End If
                Next

                ' Only the first header row is used, and it is added only when the route had
                ' lines, so an unmatched route leaves two empty tables.
                RetDS.Tables(0).Rows.Add(DatosFactura.Tables(0).Rows(0).Item("NumTicketFiscal"), DatosFactura.Tables(0).Rows(0).Item("CodCliente"), DatosFactura.Tables(0).Rows(0).Item("NomCliente"), DatosFactura.Tables(0).Rows(0).Item("NomCaja"), DatosFactura.Tables(0).Rows(0).Item("Fiscal"), DatosFactura.Tables(0).Rows(0).Item("FechaFactura"))
            End If

            Return RetDS
        Catch ex As Exception
            MsgBox("Error Cargando datos: " & ex.ToString)
            ' A Nothing result signals failure; the print functions treat it as nothing to print.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reports one sheet's lines as printed, using the NumFactura and RutaImpresora of its first
    ''' line row, which is always a route-filtered row. It returns "" for a sheet without rows in
    ''' both tables, the service reply otherwise, and the exception text on failure, including when
    ''' Datos is Nothing.
    ''' </summary>
    Private Shared Function ActualizarImpresoLineaFact(Datos As DataSet) As String
        Try
            Dim RetUpdate As String = ""
            If Datos.Tables.Count > 1 Then
                If Datos.Tables(0).Rows.Count > 0 Then
                    If Datos.Tables(1).Rows.Count > 0 Then
                        RetUpdate = Ws.UpdateFacturaLineImpresoDespacho(Datos.Tables(1).Rows(0).Item("NumFactura"), Datos.Tables(1).Rows(0).Item("RutaImpresora"))
                    End If
                End If
            End If

            Return RetUpdate
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Credit-note version of CargarDataFacturas: it fetches with
    ''' GetTablasNCByCodigoImpresionDespacho, prints through ImprimirNC, and finishes with
    ''' UpdateNCImpreso once VerificarTodasLineasImpresasNCLINE reports no pending lines.
    ''' </summary>
    Public Shared Sub CargarDataNC()
        Try
            Dim respuesta As New DataSet 'Clase de respuesta de webservice
            DatosNC.Tables.Clear() 'Se limpia la variable
            ' Reset so that a call that prints nothing leaves the marking step below with an empty
            ' DataSet, which it skips.
            dsDatosImprimirNC = New DataSet
            DatosNC = Ws.GetTablasNCByCodigoImpresionDespacho(NumDoc, ConfigCaja.CodCaja) 'Se obtiene data a imprimir

            If DatosNC.Tables.Count > 1 Then 'Verifivando estado data
                If DatosNC.Tables(0).Rows.Count > 0 Then
                    If DatosNC.Tables(1).Rows.Count > 0 Then
                        Dim verifImpresion As Boolean = ImprimirNC() 'Se genera impresion
                    End If
                End If
            End If

            ' As with invoices, the last route built is marked here; earlier ones in ImprimirNC.
            Dim ResulUpdate As String = ActualizarImpresoLineaNC(dsDatosImprimirNC) 'Actualiza lineas imprimidas
            ' Only the service's "0" proceeds; "" means there was no sheet to mark, and any other
            ' text is an error.
            If ResulUpdate = "0" Then 'si actualizo
                respuesta = Ws.VerificarTodasLineasImpresasNCLINE(NumDoc) 'Verifica si tienen llineas pendientes
                If respuesta.Tables.Count > 0 Then 'Valida si esta vacio o no 
                    ' Zero pending rows marks the whole credit note printed.
                    If respuesta.Tables(0).Rows.Count = 0 Then
                        Dim msg As String = Ws.UpdateNCImpreso(NumDoc, ConfigCaja.CodCaja)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reprints the credit-note sheet for the route UbicacionNC only, then runs the same marking
    ''' and completion steps as CargarDataNC.
    ''' </summary>
    Public Shared Sub CargarDataReImpNC(UbicacionNC As String)
        Try
            Dim respuesta As New DataSet
            Ubicacion = UbicacionNC
            DatosNC.Tables.Clear()
            DatosNC = Ws.GetTablasNCByCodigoImpresionDespacho(NumDoc, ConfigCaja.CodCaja)
            If DatosNC.Tables.Count > 1 Then
                If DatosNC.Tables(0).Rows.Count > 0 Then
                    If DatosNC.Tables(1).Rows.Count > 0 Then
                        Dim verifImpresion As Boolean = ReImprimirNC(UbicacionNC) 'Se genera impresion
                    End If
                End If
            End If

            ' The sheet passed here is whatever dsDatosImprimirNC holds after ReImprimirNC, which
            ' replaces it when the fetched data passes the checks above.
            Dim ResulUpdate As String = ActualizarImpresoLineaNC(dsDatosImprimirNC) 'Actualiza lineas imprimidas
            If ResulUpdate = "0" Then 'si actualizo
                respuesta = Ws.VerificarTodasLineasImpresasNCLINE(NumDoc)
                If respuesta.Tables.Count > 0 Then 'Valida si esta vacio o no 
                    If respuesta.Tables(0).Rows.Count = 0 Then
                        Dim msg As String = Ws.UpdateNCImpreso(NumDoc, ConfigCaja.CodCaja)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same route grouping and per-route loop as ImprimirFactura, applied to DatosNC and printed
    ''' under the title "Orden de Devolucion".
    ''' </summary>
    Private Shared Function ImprimirNC() As Boolean
        Try
            Dim rutas As New List(Of String)
            For Each row In DatosNC.Tables(1).Rows
                If Not rutas.Contains(row.item("RutaImpresora")) Then
                    If Not row.item("GrpArticulo") = "COMBO" Then
                        rutas.Add(row.item("RutaImpresora"))
                    End If
                End If
            Next

            ' The first pass marks the empty DataSet from CargarDataNC, which does nothing; each
            ' later pass marks the previous route's sheet.
            For Each element In rutas
                ' Marks the previous route's sheet before it is replaced; the caller marks the last one.
                ActualizarImpresoLineaNC(dsDatosImprimirNC)
                Ubicacion = element.ToString
                dsDatosImprimirNC = LlenarDsImpresionNC(Ubicacion) 'Llena el dataset a imprimir
                Dim RsRutaImp As New DataSet
                Dim Ruta As String

                Dim ArrayImp As New PrinterSettings
                ' Printer lookup uses the same service call as for invoices, falling back to the
                ' default printer from a new PrinterSettings.
                RsRutaImp = Ws.GetRutaImpresionDespachoByUbicacion(Ubicacion)
                If RsRutaImp.Tables.Count > 0 Then
                    If RsRutaImp.Tables(0).Rows.Count > 0 Then
                        Ruta = RsRutaImp.Tables(0).Rows(0).Item("RutaImpresora")
                    Else
                        Ruta = ArrayImp.PrinterName.ToString
                    End If
                Else
                    Ruta = ArrayImp.PrinterName.ToString
                End If

                If Not dsDatosImprimirNC Is Nothing Then
                    If dsDatosImprimirNC.Tables.Count > 1 Then
                        If dsDatosImprimirNC.Tables(0).Rows.Count > 0 Then
                            If dsDatosImprimirNC.Tables(1).Rows.Count > 0 Then
                                Try
                                    Data_Reporte = Nothing
                                    Reporte = "Orden de Devolucion"
                                    ' The form receives a copy, so rebuilding dsDatosImprimirNC
                                    ' for the next route does not change it; form errors are
                                    ' ignored so the loop goes on.
                                    Data_Reporte = dsDatosImprimirNC.Copy
                                    ReportsLaunchDespacho.Impresora = Ruta
                                    If Not ReportsLaunchDespacho.Created Then
                                        ReportsLaunchDespacho.Show()
                                    Else
                                        ReportsLaunchDespacho.Close()
                                        ReportsLaunchDespacho.Show()
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                End If
            Next

            Return True 'retorno de la valor
        Catch ex As Exception
            MsgBox("Error imprimiendo documento: " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints the credit-note sheet for one route; the parameter hides the shared Ubicacion field
    ''' of the same name.
    ''' </summary>
    Private Shared Function ReImprimirNC(Ubicacion As String) As Boolean
        Try
            dsDatosImprimirNC = LlenarDsImpresionNC(Ubicacion) 'Llena el dataset a imprimir
            Dim RsRutaImp As New DataSet
            Dim Ruta As String

            Dim ArrayImp As New PrinterSettings
            RsRutaImp = Ws.GetRutaImpresionDespachoByUbicacion(Ubicacion)
            If RsRutaImp.Tables.Count > 0 Then
                If RsRutaImp.Tables(0).Rows.Count > 0 Then
                    Ruta = RsRutaImp.Tables(0).Rows(0).Item("RutaImpresora")
                Else
                    Ruta = ArrayImp.PrinterName.ToString
                End If
            Else
                Ruta = ArrayImp.PrinterName.ToString
            End If


            If Not dsDatosImprimirNC Is Nothing Then
                If dsDatosImprimirNC.Tables.Count > 1 Then
                    If dsDatosImprimirNC.Tables(0).Rows.Count > 0 Then
                        If dsDatosImprimirNC.Tables(1).Rows.Count > 0 Then
                            Try
                                Data_Reporte = Nothing
                                Reporte = "Orden de Devolucion"
                                Data_Reporte = dsDatosImprimirNC.Copy
                                ReportsLaunchDespacho.Impresora = Ruta
                                If Not ReportsLaunchDespacho.Created Then
                                    ReportsLaunchDespacho.Show()
                                Else
                                    ReportsLaunchDespacho.Close()
                                    ReportsLaunchDespacho.Show()
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            End If

            ' As with the invoice functions, True only means no error escaped the outer Try.
            Return True 'retorno de la valor
        Catch ex As Exception
            MsgBox("Error imprimiendo documento: " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same layout rules as LlenarDsImpresionFact, with lines keyed by NumNota and an eight-value
    ''' header that adds FechaNota, FacturaAfectada and NumFactFiscalAfectada, so the service's
    ''' tables must match those column orders.
    ''' </summary>
    Private Shared Function LlenarDsImpresionNC(Ubicacion As String) As DataSet
        Try
            Dim RetDS As New DataSet
            RetDS = Ws.GetTablasNCByCodigoImpresionDespacho("999999999999", "999999999999")
            ' The same quoting applies: a route containing a single quote makes Select throw and
            ' the method return Nothing.
            Dim arrFilter As DataRow() = DatosNC.Tables(1).Select(String.Format("RutaImpresora = '{0}'", Ubicacion))
            If arrFilter.Length > 0 Then
                For Each element In arrFilter
                    RetDS.Tables(1).Rows.Add(element.Item("NumNota").ToString, element.Item("CodArticulo").ToString, element.Item("Descripcion").ToString, element.Item("Cantidad"), element.Item("Nombre").ToString, element.Item("RutaImpresora").ToString, element.Item("NumLineas").ToString, element.Item("GrpArticulo").ToString, element.Item("CodCombo").ToString)
                Next

                ' Combo rows are pulled in by the same CodCombo and CodArticulo checks as for
                ' invoices.
                Dim arrCombos As DataRow() = DatosNC.Tables(1).Select("GrpArticulo='COMBO'")
                For Each element In arrCombos
                    Dim arrFilterCombo As DataRow() = RetDS.Tables(1).Select(String.Format("CodCombo = '{0}'", element.Item("CodArticulo")))
                    If arrFilterCombo.Length > 0 Then
                        Dim arrFilterArticulo As DataRow() = RetDS.Tables(1).Select(String.Format("CodArticulo = '{0}'", element.Item("CodArticulo")))
                        If arrFilterArticulo.Length <= 0 Then
                            RetDS.Tables(1).Rows.Add(element.Item("NumNota").ToString, element.Item("CodArticulo").ToString, element.Item("Descripcion").ToString, element.Item("Cantidad"), element.Item("Nombre").ToString, element.Item("RutaImpresora").ToString, element.Item("NumLineas").ToString, element.Item("GrpArticulo").ToString, element.Item("CodCombo").ToString)
                        End If
                    End If
                Next
                ' The header comes from the first row of DatosNC.Tables(0) and is added only when
                ' this route matched lines.
                RetDS.Tables(0).Rows.Add(DatosNC.Tables(0).Rows(0).Item("NumTicketFiscal"), DatosNC.Tables(0).Rows(0).Item("CodCliente"), DatosNC.Tables(0).Rows(0).Item("NomCliente"), DatosNC.Tables(0).Rows(0).Item("NomCaja"), DatosNC.Tables(0).Rows(0).Item("Fiscal"), DatosNC.Tables(0).Rows(0).Item("FechaNota"), DatosNC.Tables(0).Rows(0).Item("FacturaAfectada"), DatosNC.Tables(0).Rows(0).Item("NumFactFiscalAfectada"))
            End If

            Return RetDS
        Catch ex As Exception
            MsgBox("Error Cargando datos: " & ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks one credit-note sheet printed by its first row's NumNota and RutaImpresora; it returns
    ''' "", the service reply, or the exception text, just as ActualizarImpresoLineaFact does.
    ''' </summary>
    Private Shared Function ActualizarImpresoLineaNC(Datos As DataSet) As String
        Try
            Dim RetUpdate As String = ""
            If Datos.Tables.Count > 1 Then
                If Datos.Tables(0).Rows.Count > 0 Then
                    If Datos.Tables(1).Rows.Count > 0 Then
                        RetUpdate = Ws.UpdateNCLineImpresoDespacho(Datos.Tables(1).Rows(0).Item("NumNota"), Datos.Tables(1).Rows(0).Item("RutaImpresora"))
                    End If
                End If
            End If

            Return RetUpdate
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Class
