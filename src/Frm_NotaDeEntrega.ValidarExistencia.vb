' Checks stock for a delivery note before it is processed. It copies DatosNotaEntrega and merges
' its detail rows into one row per article and warehouse with summed quantities, then asks the web
' service for stock and caches the result in Globales.ExistenciaPOS. When the POS allows selling
' into negative stock, shortages can pass with confirmation, permission and an audit entry;
' otherwise any shortage stops the note. In both modes a sale that leaves less than the configured
' exhibition minimum needs confirmation and permission. The flags in Globales (Autoriz,
' Autenticado, Autorizado, NombreAutorizado, FactNeg) are read after Frm_Autorizacion is shown, so
' they carry the outcome of an authorization between steps.
Imports EVSAZA.ModCnn
Imports EVSAZA.Funciones
Imports EVSAZA.FuncionesComprobantesElectronicos
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports DevComponents.DotNetBar
Imports Cte.Net
Imports System.Drawing.Printing
Imports KLK_ComponentesVisuales
Imports System.Linq

Partial Public Class Frm_NotaDeEntrega
    Inherits Form

    ''' <summary>
    ''' Returns True when the note may go on, and False when a line is short, the user cancels,
    ''' authorization is missing or an exception occurs. ContinuarProceso is set True only on the
    ''' FactNeg shortcut and after the negative-allowed loop finishes. A Caso of "EnEspera" skips
    ''' the exhibition minimum check.
    ''' </summary>
    Private Function ValidarExistencia(ByVal Caso As String, ByRef ContinuarProceso As Boolean, ByRef Resp_Error As String) As Boolean
        Try


            ' True when GetArticuloServicio reports the article as a service, and such lines skip
            ' every stock check.
            Dim Autorizado As Boolean

            Dim Dts_Validar As New DataSet
            ' Copy duplicates schema and data, so overwriting quantities in the copy leaves the
            ' form's DatosNotaEntrega unchanged.
            Dts_Validar = DatosNotaEntrega.Copy


            'Consulto la existencia disponible
            Dim dt_LineasFinales As New DataTable
            ' Clone takes only the columns, so the merged table starts empty.
            dt_LineasFinales = Dts_Validar.Tables(1).Clone

            For Each Linea In Dts_Validar.Tables(1).Rows

                Dim Fil() As DataRow

                ' Only the first row of each article and warehouse pair gets past this lookup.
                ' Example: A/01 qty 2, A/01 qty 3 and B/01 qty 1 give two merged rows, A/01 with 5
                ' and B/01 with 1.
                Fil = dt_LineasFinales.Select("CodArticulo='" & Linea("CodArticulo") & "' and CodigoAlmacen='" & Linea("CodigoAlmacen") & "'")

                If Fil.Length <= 0 Then

                    ' The sums cover every row of the pair in the copy, the current one included.
                    Dim cantidadTotal As Decimal = Dts_Validar.Tables(1).AsEnumerable().Where(Function(c) c.Field(Of String)("CodArticulo") = Linea("CodArticulo") AndAlso c.Field(Of String)("CodigoAlmacen") = Linea("CodigoAlmacen")).Sum(Function(c) c.Field(Of Decimal)("Cantidad"))
                    Dim TotalCantidadXUndMed As Decimal = Dts_Validar.Tables(1).AsEnumerable().Where(Function(c) c.Field(Of String)("CodArticulo") = Linea("CodArticulo") AndAlso c.Field(Of String)("CodigoAlmacen") = Linea("CodigoAlmacen")).Sum(Function(c) c.Field(Of Decimal)("TotalCantidadXUndMed"))

                    ' The totals are written into the copy's row before ImportRow, so the imported
                    ' row carries them. NumLineas, CodBarra and Descripcion still come from the
                    ' first line of the pair.
                    Linea("Cantidad") = cantidadTotal
                    Linea("TotalCantidadXUndMed") = TotalCantidadXUndMed
                    dt_LineasFinales.ImportRow(Linea)
                End If

            Next


            'Realizo la consulta de la existencia en el POS
            If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                ' With a recovered document, its NumDoc goes to the available-stock query. The
                ' whole copy is sent, not the merged table, and both branches below read the
                ' cached result.
                Globales.ExistenciaPOS = Globales.Ws.GetExistenciaDisponiblePOS(Dts_Validar, Globales.DatosDocRecuperado.Rows(0).Item("NumDoc"))
            Else
                Globales.ExistenciaPOS = Globales.Ws.GetExistenciaPOS(Dts_Validar)
            End If



            ' This branch lets a short line through after a prompt and authorization, or just an
            ' audit entry. The Else branch rejects any shortage outright.
            If Globales.ConfigPOS.FacturarNegativo Then

                Dim Exist_Disponible As Decimal

                ' Iterates the merged rows, so each article and warehouse pair is checked once.
                For Each Linea As DataRow In dt_LineasFinales.Rows

                    'Valido si el articulo es un servicio 
                    Autorizado = Globales.Ws.GetArticuloServicio(Linea("CodArticulo"))

                    'Si el articulo es un servicio no se valida existencia 
                    If Autorizado = False Then


                        ' An empty stock result skips all stock checks for the line in this
                        ' branch.
                        If Globales.ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count > 0 Then

                            Dim Fil() As DataRow
                            Exist_Disponible = 0
                            Fil = Globales.ExistenciaPOS.Tables("ExistenciaPOS").Select("CodArticulo='" & Linea("CodArticulo") & "' and CodigoAlmacen='" & Linea("CodigoAlmacen") & "'")

                            '20-01-2023
                            Dim CantidadCompara As Decimal = Me.DatosNotaEntrega.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of String)("CodigoAlmacen") = Linea("CodigoAlmacen") AndAlso c.Field(Of String)("CodArticulo") = Linea("CodArticulo")).Sum(Function(c) c.Field(Of Decimal)("TotalCantidadXUndMed"))
                            If Fil.Length > 0 Then
                                ' A pair missing from the stock result counts as zero available,
                                ' so any positive quantity is short.
                                Exist_Disponible = Fil.First.Item("Exist_Disponible")
                            Else
                                Exist_Disponible = 0
                            End If

                            '20-01-2023
                            If CantidadCompara > Exist_Disponible Then
                                ' ObtenerLineaGridInvertido turns NumLineas into the line number
                                ' shown in the message, and the 1 is overwritten.
                                Dim Lineagrid As Integer = 1
                                Lineagrid = ObtenerLineaGridInvertido(Linea("NumLineas"))
                                ' With AutFacturarNegativo the user must confirm and hold
                                ' permission. Without it the sale goes on and is only audited as
                                ' having no prior authorization.
                                If Globales.ConfigPOS.AutFacturarNegativo Then
                                    Dim result As Integer = FrmMensaje_AceptarCancelar.Show("Inventario recae en negativo en la línea " & Lineagrid & " Articulo: " & Linea("CodArticulo") & ", ¿Desea continuar? ", "Información del Sistema", "Aceptar", "Cancelar")

                                    If result = 1 Then
                                        'si la opcion es si (1), se le autoriza automaticamente y se sigue con el procesa normal 
                                        If Globales.FactNeg = True Then
                                            Globales.FactNeg = False
                                            ContinuarProceso = True
                                            Return True
                                        End If
                                        ' A user holding FRONT_FacturarNegativo skips the dialog
                                        ' and is recorded as the authorizer, as
                                        ' Usuario/Nom_Cajero.
                                        Dim Usuario As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_FacturarNegativo")

                                        If Usuario = False Then
                                            ' Autenticado becomes True after the first
                                            ' authorization, so later short lines in the same loop
                                            ' skip the dialog and reuse NombreAutorizado. It is
                                            ' cleared after the loop.
                                            If Globales.Autenticado = False Then
                                                ' A form not yet created is shown modally. An
                                                ' existing one is only brought forward, and the code
                                                ' does not wait for it.
                                                If Not Frm_Autorizacion.Created Then
                                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                                    Frm_Autorizacion.Caso = "FACTURAR NEGATIVO"
                                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR NEGATIVO"
                                                    Frm_Autorizacion.ShowDialog()
                                                    Frm_Autorizacion.TopMost = True
                                                Else
                                                    Frm_Autorizacion.Caso = "FACTURAR NEGATIVO"
                                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR NEGATIVO"
                                                    Frm_Autorizacion.BringToFront()
                                                    Frm_Autorizacion.TopMost = True
                                                End If
                                                ' Autoriz is read after the dialog, and False aborts
                                                ' without setting ContinuarProceso.
                                                If Globales.Autoriz = False Then
                                                    Return False
                                                End If
                                            End If
                                        Else
                                            Globales.NombreAutorizado = Globales.Usuario & "/" & Globales.Nom_Cajero
                                        End If

                                        ' Autoriz is reset so it can't carry over, and Autenticado
                                        ' marks the rest of this run as authorized.
                                        Globales.Autoriz = False
                                        Globales.Autenticado = True

                                        Dim NomAlmacen As String = ""

                                        ' When no warehouse config matches, FirstOrDefault yields
                                        ' Nothing and reading NombreAlmacen throws. The empty
                                        ' Catch then leaves NomAlmacen as an empty string.
                                        Try
                                            NomAlmacen = Globales.ConfigPOS.ConfigAlmacenes.Where(Function(a) a.CodigoAlmacen = Linea("CodigoAlmacen")).FirstOrDefault.NombreAlmacen
                                        Catch ex As Exception

                                        End Try

                                        'Guardo la auditoria
                                        Globales.CreateAuditoria_VentasFueraExistencia(Globales.Usuario, NomAlmacen, dt_LineasFinales.Rows(0)("NumFactura"), Linea("CodBarra"), Linea("Descripcion"), Linea("TotalCantidadXUndMed"), Exist_Disponible, DateTime.Now, Globales.NombreAutorizado, "Procesar venta/Previa autorización", Linea("CodArticulo"))
                                        ' DeleteExist is set only when the audit call leaves
                                        ' "SUCCESSFULL" in Globales.ResultadoAuditoriaExis.
                                        If Globales.ResultadoAuditoriaExis = "SUCCESSFULL" Then
                                            Globales.DeleteExist = True
                                        End If

                                    Else
                                        ' On Cancel, Autenticado is cleared so a later run asks
                                        ' again, and the note is stopped.
                                        Globales.Autenticado = False
                                        Return False
                                    End If
                                Else
                                    ' With no prompt, the audit names the cashier as both user and
                                    ' authorizer.
                                    Dim NomAlmacen As String = ""

                                    Try
                                        NomAlmacen = Globales.ConfigPOS.ConfigAlmacenes.Where(Function(a) a.CodigoAlmacen = Linea("CodigoAlmacen")).FirstOrDefault.NombreAlmacen
                                    Catch ex As Exception

                                    End Try
                                    'Guardo la auditoria
                                    Globales.CreateAuditoria_VentasFueraExistencia(Globales.Usuario, NomAlmacen, dt_LineasFinales.Rows(0)("NumFactura"), Linea("CodBarra"), Linea("Descripcion"), Linea("TotalCantidadXUndMed"), Exist_Disponible, DateTime.Now, Globales.Usuario & "/" & Globales.Nom_Cajero, "Procesar venta/Sin Previa autorización", Linea("CodArticulo"))
                                    If Globales.ResultadoAuditoriaExis = "SUCCESSFULL" Then
                                        Globales.DeleteExist = True
                                    End If
                                End If
                            Else

                                ' Checks stock that covers the quantity against the minimum left
                                ' for display. Example: stock 10, quantity 8, minimum 3 gives a
                                ' remainder of 2, which is below 3, so the user is asked.
                                If Globales.ConfigPOS.CantidadMinimaExhibicion > 0 Then
                                    If Caso = "EnEspera" Then

                                    Else
                                        Dim Diferencia As Decimal = Exist_Disponible - CantidadCompara
                                        If Diferencia < Globales.ConfigPOS.CantidadMinimaExhibicion Then
                                            Dim result As Integer = FrmMensaje_AceptarCancelar.Show(String.Format("El Articulo: {0} forma parte de la exhibición, ¿Desea continuar? ", Linea("CodArticulo")), "Información del Sistema", "Aceptar", "Cancelar")
                                            If result = 1 Then

                                                ' A user holding
                                                ' FRONT_Permitir_VentaArticuloExhibicion needs no
                                                ' dialog and is recorded as the authorizer.
                                                Dim Pasar As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Permitir_VentaArticuloExhibicion")

                                                If Pasar = False Then
                                                    ' Cleared before the dialog, so only a value set
                                                    ' while it is shown counts as approval.
                                                    Globales.Autorizado = False
                                                    If Not Frm_Autorizacion.Created Then
                                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                                        Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR SALIDA DE ARTICULO DE EXHIBICION"
                                                        Frm_Autorizacion.ShowDialog()
                                                        Frm_Autorizacion.TopMost = True
                                                    Else
                                                        Frm_Autorizacion.BringToFront()
                                                        Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR SALIDA DE ARTICULO DE EXHIBICION"
                                                        Frm_Autorizacion.TopMost = True
                                                    End If
                                                    If Globales.Autorizado = False Then
                                                        Return False
                                                    End If
                                                    ' Reset after approval so the next exhibition line
                                                    ' asks again, unlike Autenticado in the
                                                    ' negative-stock path.
                                                    Globales.Autorizado = False
                                                Else
                                                    Globales.NombreAutorizado = Globales.Usuario
                                                End If

                                                ' Records who approved selling the display item and
                                                ' at which register.
                                                Globales.CreateAuditoria(Globales.Usuario, "Orden de Entrega", String.Format("Autoriza Venta artículo exhibición: {0} en Caja: {1}", Linea.Item("CodArticulo"), Globales.ConfigCaja.NomCaja), DateTime.Now, "Venta artículo exhibición", Globales.NombreAutorizado)
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If

                    End If

                Next
                'Limpio Variables
                Globales.Autoriz = False
                ' Clears the shared flags so the next validation starts without carried-over
                ' authorization.
                Globales.Autenticado = False
                ' Signals that every line passed or was approved.
                ContinuarProceso = True
            Else

                'Si no tiene permitido facturar en negativo
                If Globales.ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count >= 0 Then


                    ' In this mode a shortage has no approval route and ends the method with
                    ' False.
                    Dim Exist_Disponible As Decimal

                    ' Iterates the merged rows, skipping service articles as in the other branch.
                    For Each Linea As DataRow In dt_LineasFinales.Rows

                        'Valido si el articulo es un servicio 
                        Autorizado = Globales.Ws.GetArticuloServicio(Linea("CodArticulo"))

                        'Si el articulo es un servicio no se valida existencia 
                        If Autorizado = False Then

                            Dim Fil() As DataRow
                            Exist_Disponible = 0
                            ' Fil finds this article and warehouse in the cached stock result.
                            Fil = Globales.ExistenciaPOS.Tables("ExistenciaPOS").Select("CodArticulo='" & Linea("CodArticulo") & "' and CodigoAlmacen='" & Linea("CodigoAlmacen") & "'")

                            ' As above, the requested quantity comes from the form's LINE table
                            ' for this pair.
                            Dim Cantidad As Decimal = Me.DatosNotaEntrega.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of String)("CodigoAlmacen") = Linea("CodigoAlmacen") AndAlso c.Field(Of String)("CodArticulo") = Linea("CodArticulo")).Sum(Function(c) c.Field(Of Decimal)("TotalCantidadXUndMed"))
                            If Fil.Length > 0 Then
                                Exist_Disponible = Fil.First.Item("Exist_Disponible")

                                ' Example: requesting 5 with 3 available shows the message and
                                ' stops the note. Requesting 3 passes on to the exhibition check.
                                If Cantidad > Exist_Disponible Then
                                    Dim Lineagrid As Integer = 1
                                    Lineagrid = ObtenerLineaGridInvertido(Linea("NumLineas"))
                                    FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & Lineagrid & " Articulo: " & Linea("CodArticulo") & ", la Orden de entrega no puede ser procesada", "Información del Sistema")
                                    Return False
                                Else
                                    ' Same exhibition rule as the negative-allowed branch, applied
                                    ' only when stock covers the quantity.
                                    If Globales.ConfigPOS.CantidadMinimaExhibicion > 0 Then
                                        If Caso = "EnEspera" Then

                                        Else
                                            Dim Diferencia As Decimal = Exist_Disponible - Cantidad
                                            If Diferencia < Globales.ConfigPOS.CantidadMinimaExhibicion Then
                                                Dim result As Integer = FrmMensaje_AceptarCancelar.Show(String.Format("El Articulo: {0} forma parte de la exhibición, ¿Desea continuar? ", Linea("CodArticulo")), "Información del Sistema", "Aceptar", "Cancelar")
                                                If result = 1 Then

                                                    Dim Pasar As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Permitir_VentaArticuloExhibicion")

                                                    If Pasar = False Then
                                                        ' Cleared before the dialog, so only approval given
                                                        ' during it counts.
                                                        Globales.Autorizado = False
                                                        If Not Frm_Autorizacion.Created Then
                                                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                                            Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                            Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR SALIDA DE ARTICULO DE EXHIBICION"
                                                            Frm_Autorizacion.ShowDialog()
                                                            Frm_Autorizacion.TopMost = True
                                                        Else
                                                            Frm_Autorizacion.BringToFront()
                                                            Frm_Autorizacion.Caso = "FACTURAR EXHIBICION"
                                                            Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR SALIDA DE ARTICULO DE EXHIBICION"
                                                            Frm_Autorizacion.TopMost = True
                                                        End If
                                                        ' Refusal stops the note. Unlike the other branch,
                                                        ' Autorizado is not reset here after approval.
                                                        If Globales.Autorizado = False Then
                                                            Return False
                                                        End If
                                                    Else
                                                        Globales.NombreAutorizado = Globales.Usuario
                                                    End If

                                                    ' Audits the exhibition sale under the approver in
                                                    ' NombreAutorizado.
                                                    Globales.CreateAuditoria(Globales.Usuario, "Orden de Entrega", String.Format("Autoriza Venta artículo exhibición: {0} en Caja: {1}", Linea.Item("CodArticulo"), Globales.ConfigCaja.NomCaja), DateTime.Now, "Venta artículo exhibición", Globales.NombreAutorizado)
                                                Else
                                                    Return False
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Else

                                ' A pair with no stock row blocks any positive quantity, and a
                                ' zero quantity passes.
                                If Cantidad > 0 Then
                                    Dim Lineagrid As Integer = 1
                                    Lineagrid = ObtenerLineaGridInvertido(Linea("NumLineas"))
                                    ' Shows the grid line number and article, then stops the note.
                                    FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & Lineagrid & " Articulo: " & Linea("CodArticulo") & ", la Orden de entrega no puede ser procesada", "Información del Sistema")
                                    Return False
                                End If

                            End If

                        End If

                    Next

                End If

            End If


        Catch ex As Exception
            ' Any exception, such as a service failure or a bad cast from a column, returns False
            ' with the message in Resp_Error and leaves ContinuarProceso unchanged.
            Resp_Error = ex.Message

            Return False
        End Try

        ' Reached only when no check returned False.
        Return True
    End Function

End Class
