' Checks a debit note's lines against available stock and asks about controlled-sale articles
' before the note is processed. ValidarExistencia merges repeated article/warehouse lines, fetches
' stock from the web service, and then follows one of two branches set by
' ConfigPOS.FacturarNegativo. When negative billing is allowed, it checks for lots and then lets
' each shortfall go on through a confirmation, an authorization and an audit record. Otherwise any
' shortfall blocks the note. Both branches also check the display minimum. The methods share state
' through Globales flags such as Autenticado, Autoriz, Autorizado, FactNeg and NombreAutorizado,
' which are read after Frm_Autorizacion closes.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Reflection.Emit
Imports System.Runtime.Remoting.Lifetime
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.DotNetBar
Imports GeneralComponents
Imports EVSAZA.TableButtons
Imports EVSAZA.My.Resources
Imports KLON_ComponentesVisuales

Partial Public Class Frm_NotaDebito
    Inherits Form

    ''' <summary>
    ''' Returns True when the note may go on. It returns False with Resp_Error set when an exception
    ''' is caught, and False with Resp_Error unchanged after a message or a cancel. ContinuarProceso
    ''' is set True only on the negative-billing branch. When Caso is "EnEspera", the
    ''' display-minimum check is skipped for every article.
    ''' </summary>
    Private Function ValidarExistencia(Caso As String, ByRef ContinuarProceso As Boolean, ByRef Resp_Error As String) As Boolean
        Try
            ' Holds the result of GetArticuloServicio for the current article; when it is True the
            ' article gets no stock or display check.
            Dim Articurticulo As Boolean
            Dim DatosExistencia As New DataSet
            Dim DtLinesConsolidado As New DataTable
            ' Clone copies the schema only, so the consolidated table starts empty and gets one
            ' row per distinct CodArticulo/CodigoAlmacen pair.
            DtLinesConsolidado = Me.DatosNotaDebito.Tables("LINE").Clone

            'Realiza la consolidacion de articulos repetidos
            For Each Linea In Me.DatosNotaDebito.Tables("LINE").Rows
                ' The first line of a pair finds nothing here and is imported; later lines of the
                ' same pair find that row and are skipped.
                Dim ItemEncontrado As DataRow() = DtLinesConsolidado.Select($"CodArticulo='{Linea.Item("CodArticulo")}' and CodigoAlmacen='{Linea.Item("CodigoAlmacen")}'")
                If ItemEncontrado.Length <= 0 Then
                    ' Sums every line of the pair, so lines A/01 with Cantidad 2 and A/01 with
                    ' Cantidad 3 give one consolidated row with Cantidad 5.
                    Dim newCantidad As Decimal = (From row In Me.DatosNotaDebito.Tables("LINE").AsEnumerable()
                                                  Where row.Field(Of String)("CodArticulo") = Linea.Item("CodArticulo") And row.Field(Of String)("CodigoAlmacen") = Linea.Item("CodigoAlmacen")
                                                  Select row.Field(Of Decimal)("Cantidad")).Sum()
                    Dim newTotalCantidadXUndMed As Decimal = (From row In Me.DatosNotaDebito.Tables("LINE").AsEnumerable()
                                                              Where row.Field(Of String)("CodArticulo") = Linea.Item("CodArticulo") And row.Field(Of String)("CodigoAlmacen") = Linea.Item("CodigoAlmacen")
                                                              Select row.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                    ' ImportRow copies the first occurrence, so NumLineas, Descripcion and
                    ' CodBarra come from that line; only the two quantity columns are then
                    ' overwritten with the sums.
                    DtLinesConsolidado.ImportRow(Linea)
                    DtLinesConsolidado.Rows(DtLinesConsolidado.Rows.Count - 1).Item("Cantidad") = newCantidad
                    DtLinesConsolidado.Rows(DtLinesConsolidado.Rows.Count - 1).Item("TotalCantidadXUndMed") = newTotalCantidadXUndMed
                End If
            Next

            ' When a document has been recovered, its NumDoc goes to GetExistenciaDisponiblePOS;
            ' otherwise GetExistenciaPOS is used. Both receive the whole unconsolidated note.
            If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                DatosExistencia = Globales.Ws.GetExistenciaDisponiblePOS(Me.DatosNotaDebito, Globales.DatosDocRecuperado.Rows(0).Item("NumDoc"))
            Else
                DatosExistencia = Globales.Ws.GetExistenciaPOS(Me.DatosNotaDebito)
            End If
            Dim ArticulosNoLotes As New List(Of String)

            ' True lets stock go negative after confirmation or audit; the Else branch rejects the
            ' note on the first shortfall.
            If Globales.ConfigPOS.FacturarNegativo = True Then
                ' Cleared so that the first shortfall in this run asks for authorization; once
                ' granted, it is set True so later shortfalls in the same loop do not ask again.
                Globales.Autenticado = False
                For I = 0 To DtLinesConsolidado.Rows.Count - 1 Step 1
                    ' Only rows with ArtPorLotes are checked. A row with no entry in the Lotes
                    ' table is collected, so every such article appears in one message before
                    ' anything else is checked.
                    If DtLinesConsolidado.Rows(I)("ArtPorLotes") = True Then
                        Dim Vale As DataRow() = DatosExistencia.Tables("Lotes").Select($"CodArticulo='{DtLinesConsolidado.Rows(I)("CodArticulo")}' and CodigoAlmacen='{DtLinesConsolidado.Rows(I)("CodigoAlmacen")}'")
                        If Vale.Length = 0 Then
                            ArticulosNoLotes.Add($"{DtLinesConsolidado.Rows(I)("CodArticulo").ToString} , {DtLinesConsolidado.Rows(I)("Descripcion").ToString}") 'Se recupera los articulos sin lotes
                        End If
                    End If
                Next
                If ArticulosNoLotes.Count > 0 Then
                    Dim mensajeArticulosSinLote As String = "Los siguientes artículos no cuentan con lotes registrados:" + Environment.NewLine + String.Join(Environment.NewLine, ArticulosNoLotes)
                    FrmMensaje_SoloAceptar.Show(mensajeArticulosSinLote, "Validación de Lotes")
                    Return False
                End If

                ' Walks the consolidated rows, so each article/warehouse pair is checked and
                ' audited once even when the note repeats it.
                For Each art As DataRow In DtLinesConsolidado.Rows
                    Articurticulo = Globales.Ws.GetArticuloServicio(art("CodArticulo"))
                    If Not Articurticulo Then
                        ' If the service returned no ExistenciaPOS rows at all, this branch does
                        ' no stock or display check for any article.
                        If DatosExistencia.Tables("ExistenciaPOS").Rows.Count > 0 Then
                            Dim FilasExist As DataRow()
                            Dim CantidadFacturadaEnNota As Decimal
                            Dim CantExistenciaDisponible As Decimal = 0

                            FilasExist = DatosExistencia.Tables("ExistenciaPOS").Select($"CodArticulo='{art("CodArticulo")}' and CodigoAlmacen='{art("CodigoAlmacen")}'")

                            ' Adds up TotalCantidadXUndMed from the original lines. For example, 5
                            ' units billed against Exist_Disponible of 3 is a shortfall.
                            CantidadFacturadaEnNota = (From row In Me.DatosNotaDebito.Tables("LINE").AsEnumerable()
                                                       Where row.Field(Of String)("CodArticulo") = art.Item("CodArticulo") And row.Field(Of String)("CodigoAlmacen") = art.Item("CodigoAlmacen")
                                                       Select row.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                            ' A pair missing from ExistenciaPOS counts as zero available, so any
                            ' positive billed quantity becomes a shortfall.
                            If FilasExist.Length > 0 Then
                                CantExistenciaDisponible = FilasExist.First().Item("Exist_Disponible")
                            Else
                                CantExistenciaDisponible = 0
                            End If

                            If CantidadFacturadaEnNota > CantExistenciaDisponible Then
                                Dim linea As Integer = 1
                                ' The message shows the value ObtenerLineaGridInvertido returns
                                ' for the NumLineas of the pair's first line.
                                linea = ObtenerLineaGridInvertido(art("NumLineas"))
                                ' With AutFacturarNegativo set, the user must confirm and may need
                                ' authorization; without it, the shortfall is only audited and the
                                ' loop goes on.
                                If Globales.ConfigPOS.AutFacturarNegativo = True Then

                                    ' A result of 1 means Aceptar; any other answer clears
                                    ' Autenticado and rejects the note.
                                    If FrmMensaje_AceptarCancelar.Show("Inventario recae en negativo en la línea " & linea & " Articulo: " & art("CodArticulo") & ", ¿Desea continuar? ", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                                        ' FactNeg is used once: it is cleared and the method
                                        ' returns True at once. The remaining articles and the
                                        ' audit for this one are then skipped.
                                        If Globales.FactNeg = True Then
                                            Globales.FactNeg = False
                                            ContinuarProceso = True
                                            Return True
                                        End If
                                        ' Users lacking FRONT_FacturarNegativo need someone else's
                                        ' authorization, asked only while Autenticado is False.
                                        ' Users with the permission are recorded as their own
                                        ' authorizer.
                                        If Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_FacturarNegativo") = False Then
                                            If Globales.Autenticado = False Then
                                                ' A dialog not yet created is shown modally, so the
                                                ' code waits for it. An existing one is only brought
                                                ' to the front, so Autoriz is read without waiting.
                                                If Frm_Autorizacion.Created = False Then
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
                                                ' Autoriz stays False unless the authorization
                                                ' dialog sets it, and then the note is rejected.
                                                If Globales.Autoriz = False Then
                                                    Return False
                                                End If
                                            End If
                                        Else
                                            Globales.NombreAutorizado = Globales.Usuario + "/" + Globales.Nom_Cajero
                                        End If

                                        ' Clears Autoriz for the next prompt and sets Autenticado,
                                        ' so the rest of this run reuses the same authorization.
                                        Globales.Autoriz = False
                                        Globales.Autenticado = True

                                        ' If no configured warehouse matches, FirstOrDefault
                                        ' yields Nothing and the exception is swallowed, so the
                                        ' audit gets an empty name.
                                        Dim AlmacenPantalla As String = ""
                                        Try
                                            AlmacenPantalla = (From Alm In Globales.ConfigPOS.ConfigAlmacenes Where Alm.CodigoAlmacen = art("CodigoAlmacen") Select Alm).FirstOrDefault.NombreAlmacen
                                        Catch ex As Exception
                                        End Try

                                        ' Logs the oversell with the NumNota of the first
                                        ' consolidated row, the pair's summed quantity, the
                                        ' available stock and whoever authorized it.
                                        Globales.CreateAuditoria_VentasFueraExistencia(Globales.Usuario,
                                                                       AlmacenPantalla,
                                                                       DtLinesConsolidado.Rows(0)("NumNota"),
                                                                       art("CodBarra"),
                                                                       art("Descripcion"),
                                                                       art("TotalCantidadXUndMed"),
                                                                       CantExistenciaDisponible,
                                                                       Date.Now,
                                                                       Globales.NombreAutorizado,
                                                                       "Procesar Nota de Débito/Previa autorización",
                                                                       art("CodArticulo"))
                                        ' DeleteExist is set only when the audit result text is
                                        ' exactly "SUCCESSFULL".
                                        If Globales.ResultadoAuditoriaExis = "SUCCESSFULL" Then
                                            Globales.DeleteExist = True
                                        End If
                                    Else
                                        Globales.Autenticado = False
                                        Return False
                                    End If
                                Else
                                    ' Without prior approval, the warehouse name comes from the
                                    ' selected Cmb_Alm entry, not from the line's own
                                    ' CodigoAlmacen.
                                    Dim AlmacenPantalla As String = ""
                                    Try
                                        AlmacenPantalla = (From Alm In Globales.ConfigPOS.ConfigAlmacenes Where Alm.NombreAlmacen = Cmb_Alm.Text Select Alm).FirstOrDefault.NombreAlmacen
                                    Catch ex As Exception
                                    End Try

                                    ' The current user and cashier are logged as the authorizer
                                    ' because no one was asked.
                                    Globales.CreateAuditoria_VentasFueraExistencia(Globales.Usuario,
                                                                    AlmacenPantalla,
                                                                    DtLinesConsolidado.Rows(0)("NumNota"),
                                                                    art("CodBarra"),
                                                                    art("Descripcion"),
                                                                    art("TotalCantidadXUndMed"),
                                                                    CantExistenciaDisponible,
                                                                    Date.Now,
                                                                    Globales.Usuario + "/" + Globales.Nom_Cajero,
                                                                    "Procesar Nota de Débito/Sin Previa autorización",
                                                                    art("CodArticulo"))
                                    If Globales.ResultadoAuditoriaExis = "SUCCESSFULL" Then
                                        Globales.DeleteExist = True
                                    End If
                                End If
                            ElseIf Globales.ConfigPOS.CantidadMinimaExhibicion > 0 Then
                                ' The display minimum is checked only when there is no shortfall.
                                ' With 10 available, 8 billed and a minimum of 3, the rest is 2,
                                ' which is below 3 and brings up the prompt.
                                If Caso = "EnEspera" Then Continue For
                                If (CantExistenciaDisponible - CantidadFacturadaEnNota) < Globales.ConfigPOS.CantidadMinimaExhibicion Then

                                    If FrmMensaje_AceptarCancelar.Show($"El Articulo: {art("CodArticulo")} forma parte de la exhibición, ¿Desea continuar? ", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        ' Uses the Autorizado flag, not Autoriz. It is not cached
                                        ' like Autenticado, so each display article without the
                                        ' permission asks again.
                                        If Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Permitir_VentaArticuloExhibicion") = False Then
                                            Globales.Autorizado = False
                                            If Frm_Autorizacion.Created = False Then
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
                                            If Globales.Autorizado = False Then
                                                Return False
                                            End If
                                            ' Cleared after a granted authorization so the next
                                            ' display article starts from False.
                                            Globales.Autorizado = False
                                        Else
                                            Globales.NombreAutorizado = Globales.Usuario
                                        End If

                                        ' Records who allowed the display article to be sold and
                                        ' at which till.
                                        Globales.CreateAuditoria(Globales.Usuario, "Nota de Débito de clientes", $"Autoriza Venta artículo exhibición: {art("CodArticulo")} en Caja: {Globales.ConfigCaja.NomCaja}", Date.Now, "Venta artículo exhibición", Globales.NombreAutorizado)
                                    Else
                                        Return False
                                    End If

                                End If
                            End If
                        End If
                    End If
                Next
                ' Every article passed, so the authorization flags are cleared for the next
                ' validation and the caller is told to go on.
                Globales.Autoriz = False
                Globales.Autenticado = False
                ContinuarProceso = True
            Else
                Try
                    ' The count is never negative, so the loop runs whenever the table exists,
                    ' even when it has no rows.
                    If DatosExistencia.Tables("ExistenciaPOS").Rows.Count >= 0 Then
                        For Each art As DataRow In DtLinesConsolidado.Rows
                            Articurticulo = Globales.Ws.GetArticuloServicio(art("CodArticulo"))
                            If Not Articurticulo Then
                                Dim FilasExist As DataRow()
                                Dim CantidadFacturadaEnNota As Decimal
                                Dim CantExistenciaDisponible As Decimal = 0

                                FilasExist = DatosExistencia.Tables("ExistenciaPOS").Select($"CodArticulo='{art("CodArticulo")}' and CodigoAlmacen='{art("CodigoAlmacen")}'")

                                CantidadFacturadaEnNota = (From row In Me.DatosNotaDebito.Tables("LINE").AsEnumerable()
                                                           Where row.Field(Of String)("CodArticulo") = art.Item("CodArticulo") And row.Field(Of String)("CodigoAlmacen") = art.Item("CodigoAlmacen")
                                                           Select row.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                                ' With a stock row, the billed total is compared with
                                ' Exist_Disponible. Without one, any positive quantity is rejected
                                ' in the Else below.
                                If FilasExist.Length > 0 Then
                                    If FilasExist.Length > 0 Then
                                        CantExistenciaDisponible = FilasExist.First().Item("Exist_Disponible")
                                    Else
                                        CantExistenciaDisponible = 0
                                    End If

                                    If CantidadFacturadaEnNota > CantExistenciaDisponible Then
                                        Dim linea As Integer = 1
                                        linea = ObtenerLineaGridInvertido(art("NumLineas"))

                                        ' No confirmation or authorization is offered here; one
                                        ' shortfall stops the whole note.
                                        FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & linea & " Articulo: " & art("CodArticulo") & ", la Nota de Débito no puede ser procesada", "Información del Sistema")
                                        Return False
                                    End If
                                    If Globales.ConfigPOS.CantidadMinimaExhibicion > 0 Then
                                        ' Same display-minimum rule as the other branch: skipped
                                        ' for "EnEspera", and prompted when the stock left would
                                        ' fall below CantidadMinimaExhibicion.
                                        If Caso = "EnEspera" Then Continue For
                                        If (CantExistenciaDisponible - CantidadFacturadaEnNota) < Globales.ConfigPOS.CantidadMinimaExhibicion Then
                                            If FrmMensaje_AceptarCancelar.Show($"El Articulo: {art("CodArticulo")} forma parte de la exhibición, ¿Desea continuar? ", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                                If Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Permitir_VentaArticuloExhibicion") = False Then
                                                    Globales.Autorizado = False
                                                    If Frm_Autorizacion.Created = False Then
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
                                                    If Globales.Autorizado = False Then
                                                        Return False
                                                    End If
                                                Else
                                                    Globales.NombreAutorizado = Globales.Usuario
                                                End If

                                                Globales.CreateAuditoria(Globales.Usuario, "Nota de Débito de clientes", $"Autoriza Venta artículo exhibición: {art("CodArticulo")} en Caja: {Globales.ConfigCaja.NomCaja}", Date.Now, "Venta artículo exhibición", Globales.NombreAutorizado)
                                            Else
                                                Return False
                                            End If
                                        End If
                                    End If
                                Else
                                    ' A pair with no stock row has nothing available, so only zero
                                    ' or negative totals pass.
                                    If CantidadFacturadaEnNota > 0 Then
                                        Dim linea As Integer = 1
                                        linea = ObtenerLineaGridInvertido(art("NumLineas"))

                                        FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & linea & " Articulo: " & art("CodArticulo") & ", la Nota de Débito no puede ser procesada", "Información del Sistema")
                                        Return False
                                    End If
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' Errors inside this branch end here with the message in Resp_Error, before
                    ' the outer handler sees them.
                    Resp_Error = ex.Message
                    Return False
                End Try
            End If

        Catch ex As Exception
            ' Any other exception, including a missing "LINE", "Lotes" or "ExistenciaPOS" table,
            ' rejects the note and returns the message.
            Resp_Error = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the note has no controlled-sale articles or the user accepts the warning.
    ''' It returns False on cancel, or on an exception with Resp_Error set.
    ''' </summary>
    Private Function ValidarArticulosDeVentaControlada(ByRef Resp_Error As String) As Boolean
        Try
            Dim Result As New DataSet
            Result = Globales.Ws.GetArticulosVentaControlada
            Dim NotaArticulos = From row In Me.DatosNotaDebito.Tables("LINE") Select row
            Dim ArticulosVentaControlada = From row In Result.Tables(0) Select row
            ' Inner join on CodArticulo returns one row per matching note line, so an article
            ' repeated in the note is listed more than once.
            Dim values() As DataRow = (From Row1 In NotaArticulos Join Row2 In ArticulosVentaControlada On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo") Select Row1).ToArray()
            If values.Length > 0 Then
                Dim Table As New DataTable
                ' CopyToDataTable needs at least one row, which the Length check above guarantees.
                Table = values.CopyToDataTable()
                Table.TableName = "ARTICULOS"
                ' A result of 1 means the user accepted the list shown from the ARTICULOS table.
                If FrmMensajeLista.Show("Alerta: La Nota de Débito contiene articulos de venta controlada, verifique el recipe u orden. ¿Desea Continuar?", "Información del sistemaa", Table) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Resp_Error = ex.Message
            Return False
        End Try
        ' Reached only when no controlled article matched, so no prompt was shown.
        Return True
    End Function
End Class
