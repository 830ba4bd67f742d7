' Checks, before a sale is processed, that the quantities on the current invoice can be served
' from warehouse stock, and separately flags invoices that contain controlled-sale articles.
' ValidarExistencia collapses the pending validation rows to one per article and warehouse, asks
' the web service for stock, and then walks each stock-checked article comparing the invoice
' demand against it. ConfigPOS.FacturarNegativo and AutFacturarNegativo decide whether a shortfall
' is blocked outright or let through after confirmation, authorization and an audit record. A
' separate display-minimum rule can require confirmation even when stock suffices. Authorization
' outcomes pass through shared form fields (Autoriz, Autorizado, Autenticado, NombreAutorizado,
' FactNeg) that are read after the authorization dialog returns, and both functions report failure
' by returning False, with any exception message in Resp_Error.
Imports System.Drawing.Printing
Imports EVSAZA.Libreria.Mapeos.FTH
Imports System.Math
Imports System.Environment
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports EVSAZA.Libreria.Modelos
Imports EVSAZA.Libreria
Imports System.Management
Imports System.Net.Mail
Imports System.Net.Mime
Imports EVSAZA.Libreria.API.Modelos
Imports EVSAZA.Libreria.Modelos.RespuestaAPI
Imports EVSAZA.Libreria.Modelos.Config_Sistema
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports EVSAZA.Libreria.Seguridad
Imports System.IO.Compression
Imports SkiaSharp
Imports BarcodeStandard

Partial Public Class Frm_Main
    Inherits Form

    ''' <summary>
    ''' Returns True when the sale may proceed and False when it must stop: the user declined or was
    ''' not authorized, lots are missing, stock is short under a blocking configuration, or an
    ''' exception occurred (only then is Resp_Error filled). Caso = "EnEspera" skips the
    ''' display-minimum check. ContinuarProceso is set to True only in the negative-invoicing
    ''' branch; other paths leave it as the caller passed it.
    ''' </summary>
    Private Function ValidarExistencia(ByVal Caso As String, ByRef ContinuarProceso As Boolean, ByRef Resp_Error As String) As Boolean
        Try
            Dim ValExistArt As Boolean

            ' dt_ValsExiste gets the columns of ValidaExistencia.Tables(1) but none of its rows,
            ' and ends up holding one row per article/warehouse pair.
            Dim dt_ValsExiste As New DataTable
            dt_ValsExiste = ValidaExistencia.Tables(1).Clone
            For Each row In ValidaExistencia.Tables(1).Rows
                ' A pair already present means its first row was imported with the totals, so
                ' later duplicates of that pair are skipped.
                Dim resultado_1() As DataRow = dt_ValsExiste.Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", row("CodArticulo"), row("CodigoAlmacen")))
                If resultado_1.Length > 0 Then
                Else
                    'AGREGA EL REGISTRO DE VALIDAEXISTENCIA A EL DATATABLE PARA PODER HACER MANEJADO 
                    Dim Sum_Cant_Facturada = (From c In ValidaExistencia.Tables(1) Where c.Field(Of String)("CodArticulo") = row("CodArticulo") And c.Field(Of String)("CodigoAlmacen") = row("CodigoAlmacen") Select c.Field(Of Decimal)("Cantidad")).Sum()
                    ' Example: rows A/01 with Cantidad 2 and A/01 with Cantidad 3 give one
                    ' imported row A/01 with Cantidad 5; TotalCantidadXUndMed is summed the same
                    ' way.
                    Dim Sum_Cant_XUndMed = (From c In ValidaExistencia.Tables(1) Where c.Field(Of String)("CodArticulo") = row("CodArticulo") And c.Field(Of String)("CodigoAlmacen") = row("CodigoAlmacen") Select c.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()
                    ' The totals are written into the source row itself, so the first row of each
                    ' pair in ValidaExistencia.Tables(1) also carries the totals when that table
                    ' is sent to the web service below.
                    row("Cantidad") = Sum_Cant_Facturada
                    row("TotalCantidadXUndMed") = Sum_Cant_XUndMed
                    dt_ValsExiste.ImportRow(row)
                End If

            Next

            ' With a recovered document loaded, the availability query receives the NumDoc of its
            ' first row; otherwise the plain existence query is used. Either result replaces
            ' ExistenciaPOS, which every later check reads.
            If DatosDocRecuperado.Rows.Count > 0 Then
                ExistenciaPOS = Ws.GetExistenciaDisponiblePOS(ValidaExistencia, DatosDocRecuperado.Rows(0)("NumDoc"))
            Else
                ExistenciaPOS = Ws.GetExistenciaPOS(ValidaExistencia)
            End If

            ' The lot check runs only when negative invoicing is enabled: each lot-tracked article
            ' must have at least one Lotes row for its article and warehouse.
            Dim ListArtSinLotes As New List(Of String)
            If ConfigPOS.FacturarNegativo = True Then
                For f = 0 To dt_ValsExiste.Rows.Count - 1
                    If dt_ValsExiste.Rows(f)("ArtPorLotes") = True Then
                        Dim dr_lote() As DataRow = ExistenciaPOS.Tables("Lotes").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", dt_ValsExiste.Rows(f)("CodArticulo"), dt_ValsExiste.Rows(f)("CodigoAlmacen")))
                        If dr_lote.Length = 0 Then
                            ListArtSinLotes.Add(String.Format("{0} , {1}", dt_ValsExiste.Rows(f)("CodArticulo").ToString, dt_ValsExiste.Rows(f)("Descripcion").ToString))
                        End If
                    End If

                Next

                ' All articles without lots are listed in one message, and the method returns
                ' False without setting Resp_Error, so the caller sees a failure with no error
                ' text.
                If ListArtSinLotes.Count > 0 Then
                    Dim texto_ As String = "Los siguientes artículos no cuentan con lotes registrados:" + NewLine + String.Join(NewLine, ListArtSinLotes)
                    FrmMensaje_SoloAceptar.Show(texto_, "Validación de Lotes")
                    Return False
                End If

                ' Demand for each pair is summed from every invoice line in DatosFactura, not
                ' taken from dt_ValsExiste.
                For Each row As DataRow In dt_ValsExiste.Rows
                    ' Articles for which GetArticuloServicio returns True are not stock-checked at
                    ' all.
                    ValExistArt = Ws.GetArticuloServicio(row("CodArticulo"))
                    If ValExistArt = False Then

                        ' If the service returned no existence rows, no article is checked in this
                        ' branch and the sale proceeds.
                        If ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count > 0 Then


                            Dim Cantidad_Existencia As Decimal = 0
                            Dim resultado() As DataRow = ExistenciaPOS.Tables("ExistenciaPOS").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", row("CodArticulo"), row("CodigoAlmacen")))

                            'Validar la cantidad sumada de articulo en diferentes lineas
                            Dim Cant_Articulo = (From c In DatosFactura.Tables("LINE") Where c.Field(Of String)("CodArticulo") = row("CodArticulo") And c.Field(Of String)("CodigoAlmacen") = row("CodigoAlmacen") Select c.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                            ' Cant_Articulo totals TotalCantidadXUndMed over all LINE rows for the
                            ' pair. A pair missing from the existence result counts as zero
                            ' available, so any positive demand becomes a shortfall.
                            If resultado.Length > 0 Then
                                Cantidad_Existencia = resultado.First.Item("Exist_Disponible")
                            Else
                                Cantidad_Existencia = 0
                            End If

                            If Cant_Articulo > Cantidad_Existencia Then
                                Dim Linea As Integer = 1

                                'Obtiene el numero de linea real en el grid
                                Linea = ObtenerLineaGridInvertido(row("NumLineas"))

                                ' With AutFacturarNegativo, a shortfall needs confirmation plus,
                                ' lacking the FRONT_FacturarNegativo permission, authorization.
                                ' Without it the Else branch lets the sale through and only
                                ' records an audit entry.
                                If ConfigPOS.AutFacturarNegativo = True Then
                                    If FrmMensaje_AceptarCancelar.Show("Inventario recae en negativo en la línea " & Linea & " Articulo: " & row("CodArticulo") & ", ¿Desea continuar facturando? ", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        ' When FactNeg is True, the whole validation ends as
                                        ' successful right here, skipping the remaining articles
                                        ' and the audit. Clearing it makes this shortcut apply
                                        ' once.
                                        If FactNeg = True Then
                                            FactNeg = False
                                            ContinuarProceso = True
                                            Return True
                                        End If

                                        Dim Has_Access As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_FacturarNegativo")
                                        If Not Has_Access Then
                                            ' Autenticado stays True after the first authorization
                                            ' in this pass, so later short articles in the same
                                            ' loop are not asked for authorization again.
                                            If Autenticado = False Then
                                                ' ShowDialog blocks until the form closes, so
                                                ' Autoriz reflects its outcome. When the form
                                                ' already exists it is only brought forward, and
                                                ' Autoriz is read immediately.
                                                If Not Frm_Autorizacion.Created Then
                                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                                    Frm_Autorizacion.Caso = "FACTURAR NEGATIVO"
                                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR EN NEGATIVO"
                                                    Frm_Autorizacion.ShowDialog()
                                                    Frm_Autorizacion.TopMost = True
                                                Else
                                                    Frm_Autorizacion.Caso = "FACTURAR NEGATIVO"
                                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR EN NEGATIVO"
                                                    Frm_Autorizacion.BringToFront()
                                                    Frm_Autorizacion.TopMost = True
                                                End If

                                                ' Autoriz still False after the dialog means
                                                ' authorization failed or was cancelled, which stops
                                                ' the sale.
                                                If Autoriz = False Then
                                                    Return False
                                                End If
                                            End If
                                        Else
                                            NombreAutorizado = Usuario + "/" + Nom_Cajero
                                        End If
                                        ' Autoriz is cleared for the next prompt and Autenticado
                                        ' is set so the remaining rows skip the dialog; both are
                                        ' reset again after the loop.
                                        Autoriz = False
                                        Autenticado = True
                                        Dim auditAlmacen As String = ""
                                        Try
                                            ' The warehouse name comes from the configuration
                                            ' entry whose code equals AlmPorDef. If none matches,
                                            ' FirstOrDefault yields Nothing, the member access
                                            ' throws, and auditAlmacen stays empty.
                                            auditAlmacen = (From item In ConfigPOS.ConfigAlmacenes Where item.CodigoAlmacen = row("AlmPorDef")).FirstOrDefault.NombreAlmacen
                                        Catch ex As Exception

                                        End Try
                                        ' The invoice number comes from the first consolidated
                                        ' row. Quantity sold, available stock and the authorizing
                                        ' name go into the out-of-stock audit.
                                        CreateAuditoria_VentasFueraExistencia(Usuario, auditAlmacen, dt_ValsExiste.Rows(0)("NumFactura"), row("CodBarra"), row("Descripcion"), row("TotalCantidadXUndMed"), Cantidad_Existencia, Date.Now, NombreAutorizado, "Procesar venta/Previa autorización", row("CodArticulo"))
                                        ' DeleteExist is raised only on a successful audit; a
                                        ' failed audit does not stop the sale.
                                        If ResultadoAuditoriaExis = "SUCCESSFULL" Then
                                            DeleteExist = True
                                        End If
                                    Else
                                        ' Declining clears Autenticado so a later attempt asks for
                                        ' authorization again.
                                        Autenticado = False
                                        Return False
                                    End If
                                Else
                                    Dim auditAlmacen As String = ""
                                    Try
                                        ' This lookup matches by warehouse name, so auditAlmacen
                                        ' ends up as the row's Almacen value when that name is
                                        ' configured, or empty otherwise.
                                        auditAlmacen = (From item In ConfigPOS.ConfigAlmacenes Where item.NombreAlmacen = row("Almacen")).FirstOrDefault.NombreAlmacen
                                    Catch ex As Exception

                                    End Try

                                    ' No prompt on this path; the cashier is recorded as the
                                    ' authorizer.
                                    CreateAuditoria_VentasFueraExistencia(Usuario, auditAlmacen, dt_ValsExiste.Rows(0)("NumFactura"), row("CodBarra"), row("Descripcion"), row("TotalCantidadXUndMed"), Cantidad_Existencia, Date.Now, Usuario + "/" + Nom_Cajero, "Procesar venta/Sin Previa autorización", row("CodArticulo"))
                                    If ResultadoAuditoriaExis = "SUCCESSFULL" Then
                                        DeleteExist = True
                                    End If
                                End If
                            ElseIf ConfigPOS.CantidadMinimaExhibicion > 0 Then
                                ' The display-minimum rule is reached only when stock covers the
                                ' demand, and is skipped for Caso "EnEspera".
                                If Caso = "EnEspera" Then
                                Else
                                    ' Example: 10 available, 8 demanded, minimum 3 leaves 2, which
                                    ' is below 3, so the prompt appears; with 6 demanded, 4 remain
                                    ' and there is no prompt.
                                    If Cantidad_Existencia - Cant_Articulo < ConfigPOS.CantidadMinimaExhibicion Then
                                        If FrmMensaje_AceptarCancelar.Show(String.Format("El Articulo: {0} forma parte de la exhibición, ¿Desea continuar facturando? ", row("CodArticulo")), "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                            Dim Has_Access As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Permitir_VentaArticuloExhibicion")
                                            If Not Has_Access Then
                                                ' Autorizado is cleared before the dialog so that
                                                ' only an authorization from this prompt passes the
                                                ' check below. Clearing it again on success makes
                                                ' the next article authorize anew.
                                                Autorizado = False
                                                If Not Frm_Autorizacion.Created Then
                                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                                    Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR ART. EXHIBICION"
                                                    Frm_Autorizacion.ShowDialog()
                                                    Frm_Autorizacion.TopMost = True
                                                Else
                                                    Frm_Autorizacion.BringToFront()
                                                    Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR ART. EXHIBICION"
                                                    Frm_Autorizacion.TopMost = True
                                                End If

                                                If Autorizado = False Then
                                                    Return False
                                                Else
                                                    Autorizado = False
                                                End If
                                            Else
                                                ' With the permission, the current user is recorded
                                                ' as the authorizer.
                                                NombreAutorizado = Usuario
                                            End If

                                            CreateAuditoria(Usuario, "Factura de clientes", String.Format("Autoriza Venta artículo exhibición: {0} en Caja: {1}", row("CodArticulo"), ConfigCaja.NomCaja), Date.Now, "Venta artículo exhibición", NombreAutorizado)
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

                ' Every article passed, so the authorization flags are reset for the next
                ' validation and the caller is told to continue.
                Autoriz = False
                Autenticado = False
                ContinuarProceso = True
            Else
                ' Negative invoicing disabled: any shortfall blocks the sale with a message and no
                ' override. Exceptions here are reported just like the outer handler.
                Try
                    If ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count >= 0 Then


                        For Each row As DataRow In dt_ValsExiste.Rows
                            ValExistArt = Ws.GetArticuloServicio(row("CodArticulo"))
                            If ValExistArt = False Then

                                Dim Cantidad_Existencia As Decimal = 0
                                Dim resultado() As DataRow = ExistenciaPOS.Tables("ExistenciaPOS").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", row("CodArticulo"), row("CodigoAlmacen")))

                                'Validar la cantidad sumada de articulo en diferentes lineas
                                Dim Cant_Articulo = (From c In DatosFactura.Tables("LINE") Where c.Field(Of String)("CodArticulo") = row("CodArticulo") And c.Field(Of String)("CodigoAlmacen") = row("CodigoAlmacen") Select c.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                                ' Unlike the negative-invoicing branch, a pair missing from the
                                ' existence result falls to the Else below instead of being
                                ' treated as zero stock, so the display-minimum rule never applies
                                ' to it.
                                If resultado.Length > 0 Then
                                    If resultado.Length > 0 Then
                                        Cantidad_Existencia = resultado.First.Item("Exist_Disponible")
                                    Else
                                        Cantidad_Existencia = 0
                                    End If

                                    If Cant_Articulo > Cantidad_Existencia Then
                                        Dim Linea As Integer = 1

                                        'Obtiene el numero de linea real en el grid
                                        Linea = ObtenerLineaGridInvertido(row("NumLineas"))

                                        ' Blocking message; the method returns False with
                                        ' Resp_Error unchanged.
                                        FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & Linea & " Articulo: " & row("CodArticulo") & ", la factura de venta no puede ser procesada", "Información del Sistema")
                                        Return False
                                    ElseIf ConfigPOS.CantidadMinimaExhibicion > 0 Then
                                        If Caso = "EnEspera" Then
                                        Else
                                            If (Cantidad_Existencia - Cant_Articulo) < ConfigPOS.CantidadMinimaExhibicion Then
                                                If FrmMensaje_AceptarCancelar.Show(String.Format("El Articulo: {0} forma parte de la exhibición, ¿Desea continuar facturando? ", row("CodArticulo")), "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                                    Dim Has_Access As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Permitir_VentaArticuloExhibicion")
                                                    If Not Has_Access Then
                                                        ' Autorizado is cleared before the dialog so that
                                                        ' only a fresh authorization passes the check below.
                                                        Autorizado = False
                                                        If Not Frm_Autorizacion.Created Then
                                                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                                            Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                            Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR ART. EXHIBICION"
                                                            Frm_Autorizacion.ShowDialog()
                                                            Frm_Autorizacion.TopMost = True
                                                        Else
                                                            Frm_Autorizacion.BringToFront()
                                                            Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                            Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR ART. EXHIBICION"
                                                            Frm_Autorizacion.TopMost = True
                                                        End If

                                                        If Autorizado = False Then
                                                            Return False
                                                        End If
                                                    Else
                                                        NombreAutorizado = Usuario
                                                    End If

                                                    CreateAuditoria(Usuario, "Factura de clientes", String.Format("Autoriza Venta artículo exhibición: {0} en Caja: {1}", row("CodArticulo"), ConfigCaja.NomCaja), Date.Now, "Venta artículo exhibición", NombreAutorizado)
                                                Else
                                                    Return False
                                                End If
                                            End If
                                        End If

                                    End If
                                Else
                                    ' Without an existence row, zero demand passes and any
                                    ' positive demand blocks the sale.
                                    If Cant_Articulo > 0 Then
                                        Dim Linea As Integer = 1

                                        'Obtiene el numero de linea real en el grid
                                        Linea = ObtenerLineaGridInvertido(row("NumLineas"))

                                        FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & Linea & " Articulo: " & row("CodArticulo") & ", la factura de venta no puede ser procesada", "Información del Sistema")
                                        Return False
                                    End If
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Resp_Error = ex.Message
                    Return False
                End Try
            End If

        Catch ex As Exception
            ' Exceptions from the consolidation, the web service calls or the lookups land here;
            ' the message goes to Resp_Error and the sale stops.
            Resp_Error = ex.Message
            Return False
        End Try
        ' Reached only when no check stopped the sale.
        Return True
    End Function


    ''' <summary>
    ''' Warns when invoice lines include articles on the controlled-sale list from the web service.
    ''' Returns True if there are none or the user accepts, and False if the user declines or an
    ''' error occurs (message in Resp_Error).
    ''' </summary>
    Private Function ValidarArticulosDeVentaControlada(ByRef Resp_Error As String) As Boolean
        Try
            Dim ds_ListArticulos As New DataSet

            ds_ListArticulos = Ws.GetArticulosVentaControlada()

            ' The inner join on CodArticulo keeps only the invoice LINE rows whose article is on
            ' the list. An invoice line appears once per matching list row, so a code repeated in
            ' the list repeats the line.
            Dim Join = From Row1 As DataRow In DatosFactura.Tables("LINE")
                       Join Row2 As DataRow In ds_ListArticulos.Tables(0)
                       On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                       Select Row1

            Dim rows() As DataRow = Join.ToArray
            If rows.Length > 0 Then
                Dim dt As New DataTable
                ' CopyToDataTable keeps the LINE columns; the copy is named ARTICULOS and passed
                ' to the list dialog along with the warning.
                dt = rows.CopyToDataTable
                dt.TableName = "ARTICULOS"
                If FrmMensajeLista.Show("Alerta: La factura contiene articulos de venta controlada, verifique el recipe u orden. ¿Desea Continuar?", "Información del sistemaa", dt) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Resp_Error = ex.Message
            Return False
        End Try

        ' Also reached when nothing matched, so an invoice without controlled articles passes with
        ' no prompt.
        Return True
    End Function

End Class
