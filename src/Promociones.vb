' Picks at most one promotion for the first article row of a document and passes it to a
' type-specific apply step. It can also re-check or identify promotions after a price-list change.
' BuscarPromocionAplicar stores its arguments in the class fields and reads the promotion order
' setting into G_OrdenTomarPromo. It then walks the article's active promotions in table order or
' in reverse, keeps the first one whose weekday flag, time window and CompruebaCondicinesPromocion
' all pass, and dispatches on CodTipoPromo. CompruebaCondicinesPromocion is the shared gate for
' customer and article rules, and the two price-list methods reuse it without applying discounts
' themselves.
Partial Public Class Promociones
    Private MsgPromocion As String = ""
    ''' <summary>
    ''' DatosArticulos and DatosDocumento are replaced by the caller's DataSets at the start of
    ''' BuscarPromocionAplicar; the empty instances are only what the fields hold before the first
    ''' call.
    ''' </summary>
    Dim DatosArticulos As New DataSet
    Dim DatosDocumento As New DataSet
    Dim Almacen As New Almacen
    ''' <summary>
    ''' Its value after the apply step is what BuscarPromocionAplicar returns through
    ''' PorcDescProSiCant; as an instance field it keeps its value between calls on the same object.
    ''' </summary>
    Private PorcDesPromoSC As Decimal
    Dim NumDoc As String
    Dim TDoc As String
    Dim CVendedor As String
    ''' <summary>
    ''' Formulario decides which form's DatosCliente CompruebaCondicinesPromocion reads, so every
    ''' public entry point sets it before the condition check runs.
    ''' </summary>
    Dim Formulario As Form
    Dim FormActivo As Form
    Dim Peso As Decimal
    ''' <summary>
    ''' Promotion type codes listed here are skipped by both selection loops, so a promotion of
    ''' these types is never returned or applied by the searches below.
    ''' </summary>
    Private TipoPromoFormaPago As String() = {"08", "09"}
    ''' <summary>
    ''' Entry point for a newly added article: copies the inputs into fields, selects a promotion
    ''' and applies it. The article is always taken from the first row of DatosArticulo.Tables(0).
    ''' PorcDescProSiCant is written and AcceptChanges is called only when the method reaches its
    ''' end; an early exit or any exception leaves PorcDescProSiCant unchanged and skips
    ''' AcceptChanges.
    ''' </summary>
    Sub BuscarPromocionAplicar(ByRef DatosDoc As DataSet, ByRef grd_articulos As DataGridView, ByRef DatosArticulo As DataSet, ByRef PorcDescProSiCant As Decimal, ByVal AlmDoc As Almacen, ByVal NDoc As String, ByVal TipoDoc As String,
                               ByVal Vendedor As String, PesoArt As Decimal, ByVal FormEmisor As Form, ByVal FormularioActivo As Form, ByRef GotoFin As Boolean)
        Try
            Formulario = FormEmisor
            FormActivo = FormularioActivo
            NumDoc = NDoc
            TDoc = TipoDoc
            CVendedor = Vendedor
            Peso = PesoArt
            Almacen = AlmDoc
            DatosDocumento = DatosDoc
            DatosArticulos = DatosArticulo

            'Proceso de promoción-----------------------------------------------------------------------------------------------------------------
            Dim VericidacionPromo As Boolean = Ws.GetVerificacionArticuloEnPromocion(DatosArticulo.Tables(0).Rows(0)("CodArticulo"))
            If VericidacionPromo = False Then
                Exit Sub
            End If
            ' The order setting is read on every call; if the lookup fails or returns no rows, the
            ' exception is ignored and G_OrdenTomarPromo keeps its previous value.
            Try
                Dim DS_paramPromo As New DataSet
                'Ojo en donde se consulta esta parametrizacion por la hora de ejecucion del web service GetPromocionesActivasByArticulo
                DS_paramPromo = Ws.GetParametrizacionPromociones
                If DS_paramPromo.Tables.Count > 0 Then
                    If DS_paramPromo.Tables(0).Rows.Count > 0 Then
                        G_OrdenTomarPromo = DS_paramPromo.Tables(0).Rows(0)("OrdenTomarPromo")
                    End If
                End If
            Catch ex As Exception

            End Try

            'Traer las promocione que aplica
            'Manejo de horario de la promocion
            'Evaluar condiciones
            DatosPromociones = Ws.GetPromocionesActivasByArticulo(DatosArticulo.Tables(0).Rows(0)("CodArticulo"))
            If DatosPromociones.Tables.Count > 0 Then
                If DatosPromociones.Tables(0).Rows.Count > 0 Then
                    'la promociones que aplica
                    Dim DR_Promociones As DataRow
                    ' The weekday comes from the server time. DayOfWeek converts to 0 for Sunday
                    ' through 6 for Saturday, and diccionarioDias turns that number into the
                    ' column name whose flag is read on each promotion row.
                    Dim dateTimeLast = GetServerTimeOrDefault()
                    Dim numeroDia As Integer = dateTimeLast.DayOfWeek
                    Dim nameDay = diccionarioDias(numeroDia)
                    Dim encontradoPromoDias = False
                    Dim dt = DatosPromociones.Tables(0)
                    Dim indexRows = Enumerable.Range(0, dt.Rows.Count)
                    ' Rows are visited in table order unless the setting is "MN" in any case,
                    ' which tries the last row first. Since the loop stops at the first match,
                    ' this order decides which promotion wins. Example: if rows 0, 1 and 2 all
                    ' qualify, the default order picks row 0 and "MN" picks row 2.
                    If G_OrdenTomarPromo.ToUpper = "MN" Then indexRows = indexRows.Reverse()
                    For Each i In indexRows
                        Dim row = dt.Rows(i)
                        ' CodTipoPromo is compared as text against TipoPromoFormaPago, and a match
                        ' skips the row before any time or condition check.
                        If TipoPromoFormaPago.Contains(row("CodTipoPromo").ToString) Then
                            Continue For
                        End If

                        Dim ConvDateTimeLas = Convert.ToDateTime(dateTimeLast)
                        Dim ConvDateTimeInit = Convert.ToDateTime(row("HoraInicio"))
                        Dim ConvDateTimeEnd = Convert.ToDateTime(row("HoraFin"))

                        ' Both time bounds are exclusive, so a current time exactly equal to
                        ' HoraInicio or HoraFin fails. The comparison uses full DateTime values,
                        ' so any date part carried by HoraInicio or HoraFin counts as well.
                        If row(nameDay) AndAlso
                            (ConvDateTimeLas > ConvDateTimeInit AndAlso
                             ConvDateTimeLas < ConvDateTimeEnd) Then

                            ' The conditions are checked only after the day and time tests pass.
                            ' The first row passing all three becomes DR_Promociones and ends the
                            ' scan.
                            If CompruebaCondicinesPromocion(row, DatosArticulos) Then
                                encontradoPromoDias = True
                                DR_Promociones = row
                                Exit For
                            End If
                        End If
                    Next
                    'Busco los detalles de la promocion
                    If encontradoPromoDias Then
                        Dim DS_Promociones As New DataSet
                        ' Detail lines are fetched by the promotion's Codigo, and only their first
                        ' table is passed on. A result without tables throws, which ends the sub
                        ' through the outer catch.
                        DS_Promociones = Ws.GetPromocionLineDetalleByCodigo(DR_Promociones("Codigo"))
                        ' The type code is upper-cased before matching; codes outside 01 to 07
                        ' select nothing, and the sub falls through to the final copy.
                        Select Case UCase(DR_Promociones("CodTipoPromo"))
                            Case "01"
                                AplicarPromocionTipo01(DR_Promociones, DS_Promociones.Tables(0), grd_articulos)
                            Case "02"
                                AplicarPromocionTipo02(DR_Promociones, DS_Promociones.Tables(0), grd_articulos)
                            Case "03"
                                AplicarPromocionTipo03(DR_Promociones, DS_Promociones.Tables(0), grd_articulos)
                            Case "04"
                                AplicarPromocionTipo04(DR_Promociones, DS_Promociones.Tables(0), grd_articulos)
                            Case "05"
                                ' Type 05 is the only branch that receives GotoFin, so only it can
                                ' change the caller's ByRef flag.
                                AplicarPromocionTipo05(DR_Promociones, DS_Promociones.Tables(0), grd_articulos, GotoFin)
                            Case "06"
                                NotificarValidesPromoTipo06(DR_Promociones)
                            Case "07"
                                ' Type 07 also receives the caller's DatosArticulo DataSet
                                ' alongside the grid and detail table.
                                AplicarPromocionTipo07(DR_Promociones, DS_Promociones.Tables(0), grd_articulos, DatosArticulo)
                            Case Else
                        End Select
                    End If
                End If
            End If
            ' The percentage is handed back after dispatch, whether or not any promotion was
            ' found.
            PorcDescProSiCant = PorcDesPromoSC
            'Fin proceso de promocion-------------------------------------------------------------------------------------------------------------
            DatosDoc = DatosDocumento
            DatosDoc.AcceptChanges()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the promotion row passes every customer and article rule. It loads
    ''' the promotion group by CodGrupoPromo and returns False if the result has no table or no row.
    ''' The group result must then carry at least three tables: Tables(1) lists articles that can
    ''' qualify even when classification checks fail, and Tables(2) lists excluded articles. Only
    ''' the first row of DS_Articulos.Tables(0) is examined.
    ''' </summary>
    Private Function CompruebaCondicinesPromocion(DR As DataRow, DS_Articulos As DataSet) As Boolean
        Dim ValidaArticulos = True
        Dim ValidaSubGrupo = True
        Dim ValidaMarca = True
        Dim ValidaDepartamento = True
        Dim ValidaCategoria = True
        Dim ValidaComposicion = True
        Dim ValidaPrecioArticulo = True
        Dim ValidaListaPrecio = True
        ' Starts False because it only rescues an article that fails a classification check; the
        ' other flags start True and are cleared by failed checks.
        Dim ValidaArtEquivalente As Boolean = False
        Dim DS_GrupoPromo As New DataSet
        DS_GrupoPromo = Ws.GetGrupoPromocionSelectAllByCodigo(DR("CodGrupoPromo"))


        'Fidelización
        If DS_GrupoPromo.Tables.Count > 0 Then
            If DS_GrupoPromo.Tables(0).Rows.Count > 0 Then
                Dim ClienteFidelizacion As Boolean = False
                Dim DS_Cliente = New DataSet
                ' Customer data is copied from the form whose Name matches Formulario. For any
                ' other form, ClienteFidelizacion stays False and DS_Cliente has no tables, so a
                ' promotion needing loyalty, a loyalty code, a customer type or a birthday returns
                ' False.
                Select Case Formulario.Name
                    Case Frm_Main.Name
                        ClienteFidelizacion = Frm_Main.DatosCliente.Tables(0).Rows(0)("Fidelizacion")
                        DS_Cliente = Frm_Main.DatosCliente.Copy
                    Case Frm_Cotizacion.Name
                        ClienteFidelizacion = Frm_Cotizacion.DatosCliente.Tables(0).Rows(0)("Fidelizacion")
                        DS_Cliente = Frm_Cotizacion.DatosCliente.Copy
                    Case Frm_NotaDeEntrega.Name
                        ClienteFidelizacion = Frm_NotaDeEntrega.DatosCliente.Tables(0).Rows(0)("Fidelizacion")
                        DS_Cliente = Frm_NotaDeEntrega.DatosCliente.Copy
                    Case Else
                End Select

                ' VB And evaluates both sides; the promotion is refused only when it is limited to
                ' loyal customers and this customer is not one.
                If DR("SoloClientesFidelizados") And ClienteFidelizacion = False Then
                    Return False
                End If

                If DR("SoloFidelizacionListadas") Then
                    'Recorrer los detalles para ver que codigo de fidelizacion aplica
                    Dim ListCodFelizacion = Split(DR("ListaCodFidelizacion"), ";")
                    Dim AplicaListaFidelizacion As Boolean = False
                    If DS_Cliente.Tables.Count > 0 AndAlso ListCodFelizacion.Contains(DS_Cliente.Tables(0).Rows(0)("CodFidelizacion")) Then
                        AplicaListaFidelizacion = True
                    Else
                        Return False
                    End If
                End If

                'Condiciones de tipo de cliente
                If DR("ListaTipoCliente") <> "" Then
                    Dim CodTpCliente() = Split(DR("ListaTipoCliente"), ";")
                    If DS_Cliente.Tables.Count > 0 AndAlso CodTpCliente.Contains(DS_Cliente.Tables(0).Rows(0)("TipoCliente")) Then
                    Else
                        Return False
                    End If
                End If


                'Condiciones de cumpleaños
                If DR("PorCumpleano") Then
                    Dim FechaLocal = GetServerTimeOrDefault()
                    If DS_Cliente.Tables.Count = 0 Then Return False
                    Dim FechaNac As Date = DS_Cliente.Tables(0).Rows(0)("FechaNacimiento")
                    Select Case UCase(DR("PeriodoValidesCumpleano"))
                        Case "D"
                            ' D: the birthday's day and month must both equal today's, ignoring
                            ' the year.
                            If FechaNac.Day = FechaLocal.Day AndAlso FechaNac.Month = FechaLocal.Month Then

                            Else
                                Return False
                            End If
                        Case "S"
                            ' S: the week runs Monday to Sunday. Example: on a Sunday DayOfWeek is
                            ' 0, so 0 minus 1 gives -1, which becomes 6, and the week starts six
                            ' days earlier; on a Wednesday it is 3 minus 1, giving 2.
                            Dim inicioSemana As DayOfWeek = DayOfWeek.Monday
                            Dim diasDesdeInicio As Integer = CInt(FechaLocal.DayOfWeek) - CInt(inicioSemana)
                            If diasDesdeInicio < 0 Then diasDesdeInicio += 7
                            Dim startOfWeek = FechaLocal.AddDays(-diasDesdeInicio).Date
                            Dim endOfWeek = startOfWeek.AddDays(6).Date
                            'Cumpleaños en el año de la semana actual
                            Dim cumpleActual = FechaNac.AddYears(startOfWeek.Year - FechaNac.Year)
                            If cumpleActual.Date < startOfWeek.Date Then cumpleActual = FechaNac.AddYears(endOfWeek.Year - FechaNac.Year)
                            If (cumpleActual.Date >= startOfWeek.Date AndAlso cumpleActual.Date <= endOfWeek.Date) Then
                            Else
                                Return False
                            End If
                        Case "M"
                            ' M: only the birth month has to match the current month.
                            If FechaNac.Month = FechaLocal.Month Then

                            Else
                                Return False
                            End If
                        Case "I"
                            'Verificar que la fecha este dentro del intervalos configurados
                            If EnIntervaloCumpleano(FechaNac, FechaLocal, CInt(DR("IntervaloDiasAntesCumpleano")), CInt(DR("IntervaloDiasDespuesCumpleano"))) Then
                            Else
                                Return False
                            End If
                        Case Else
                            Return False
                    End Select
                End If


                'Buscar promociones por condiciones referentes a articulos
                If DS_GrupoPromo.Tables(0).Rows(0)("SoloArticuloSelecionados") = True Then
                    ValidaArticulos = False
                    ValidaSubGrupo = False
                    ValidaMarca = False
                    ValidaDepartamento = False
                    ValidaCategoria = False
                    ValidaComposicion = False
                Else
                    If DS_GrupoPromo.Tables(0).Rows(0)("CodGrupoArticulo") = "TODOS" Or DS_GrupoPromo.Tables(0).Rows(0)("CodGrupoArticulo") = "" Or DS_GrupoPromo.Tables(0).Rows(0)("CodGrupoArticulo") = "N/A" Then
                    Else
                        If DS_GrupoPromo.Tables(0).Rows(0)("CodGrupoArticulo") <> "" And DS_GrupoPromo.Tables(0).Rows(0)("CodGrupoArticulo") <> DS_Articulos.Tables(0).Rows(0)("GrpArticulo") Then
                            ValidaArticulos = False
                        End If
                    End If
                    If DS_GrupoPromo.Tables(0).Rows(0)("CodSubGrupoArticulo") = "TODOS" Or DS_GrupoPromo.Tables(0).Rows(0)("CodSubGrupoArticulo") = "" Or DS_GrupoPromo.Tables(0).Rows(0)("CodSubGrupoArticulo") = "N/A" Then
                    Else
                        If DS_GrupoPromo.Tables(0).Rows(0)("CodSubGrupoArticulo") <> "" And DS_GrupoPromo.Tables(0).Rows(0)("CodSubGrupoArticulo") <> DS_Articulos.Tables(0).Rows(0)("IdSubgrupo") Then
                            ValidaSubGrupo = False
                        End If
                    End If
                    If DS_GrupoPromo.Tables(0).Rows(0)("CodMarca") = "TODOS" Or DS_GrupoPromo.Tables(0).Rows(0)("CodMarca") = "" Or DS_GrupoPromo.Tables(0).Rows(0)("CodMarca") = "N/A" Then
                    Else
                        If DS_GrupoPromo.Tables(0).Rows(0)("CodMarca") <> "" And DS_GrupoPromo.Tables(0).Rows(0)("CodMarca") <> DS_Articulos.Tables(0).Rows(0)("Marca") Then
                            ValidaMarca = False
                        End If
                    End If
                    If DS_GrupoPromo.Tables(0).Rows(0)("CodDepartamento") = "TODOS" Or DS_GrupoPromo.Tables(0).Rows(0)("CodDepartamento") = "" Or DS_GrupoPromo.Tables(0).Rows(0)("CodDepartamento") = "N/A" Then
                    Else
                        If DS_GrupoPromo.Tables(0).Rows(0)("CodDepartamento") <> "" And DS_GrupoPromo.Tables(0).Rows(0)("CodDepartamento") <> DS_Articulos.Tables(0).Rows(0)("Departamento") Then
                            ValidaDepartamento = False
                        End If
                    End If
                    If DS_GrupoPromo.Tables(0).Rows(0)("CodCategoria") = "TODOS" Or DS_GrupoPromo.Tables(0).Rows(0)("CodCategoria") = "" Or DS_GrupoPromo.Tables(0).Rows(0)("CodCategoria") = "N/A" Then
                    Else
                        If DS_GrupoPromo.Tables(0).Rows(0)("CodCategoria") <> "" And DS_GrupoPromo.Tables(0).Rows(0)("CodCategoria") <> DS_Articulos.Tables(0).Rows(0)("Categoria") Then
                            ValidaCategoria = False
                        End If
                    End If
                    If DS_GrupoPromo.Tables(0).Rows(0)("CodComposicion") = "TODOS" Or DS_GrupoPromo.Tables(0).Rows(0)("CodComposicion") = "" Or DS_GrupoPromo.Tables(0).Rows(0)("CodComposicion") = "N/A" Then
                    Else
                        If DS_GrupoPromo.Tables(0).Rows(0)("CodComposicion") <> "" And DS_GrupoPromo.Tables(0).Rows(0)("CodComposicion") <> DS_Articulos.Tables(0).Rows(0)("Composicion") Then
                            ValidaComposicion = False
                        End If
                    End If
                End If
                ' A match in Tables(1) sets ValidaArtEquivalente, which lets the article qualify
                ' even when one or more classification flags are False.
                If DS_GrupoPromo.Tables(1).Rows.Count > 0 Then
                    Dim foundRows() As DataRow
                    foundRows = DS_GrupoPromo.Tables(1).Select(String.Format("CodArticulo='{0}'", DS_Articulos.Tables(0).Rows(0)("CodArticulo")))
                    If foundRows.Length > 0 Then ValidaArtEquivalente = True
                End If

                'b Buscar los articulos excluidos
                If DS_GrupoPromo.Tables(2).Rows.Count > 0 Then
                    Dim foundRows() As DataRow
                    foundRows = DS_GrupoPromo.Tables(2).Select(String.Format("CodArticulo='{0}'", DS_Articulos.Tables(0).Rows(0)("CodArticulo")))
                    If foundRows.Length > 0 Then Return False
                End If

                'Condiciones referentes a precio de articulo
                If DR("EntrePrecios") Then
                    If DS_Articulos.Tables(0).Rows(0)("PrecioUsd") < DR("PrecioMin") Or DS_Articulos.Tables(0).Rows(0)("PrecioUsd") > DR("PrecioMax") Then ValidaPrecioArticulo = False
                End If
                If DR("SoloaListasPrecio") Then
                    Dim ListaPrecios = Split(DR("ListasPrecios"), ";")
                    ' GCodListaPrecioActual must be one of the semicolon-separated codes in
                    ' ListasPrecios, which makes the result depend on the current price list as
                    ' well as the article.
                    If Not ListaPrecios.Contains(GCodListaPrecioActual) Then ValidaListaPrecio = False
                End If

                ' The article qualifies through the classification flags or, failing those,
                ' through the Tables(1) list; either way the price range and price list checks
                ' must also pass.
                If ValidaArticulos = True And ValidaSubGrupo = True And ValidaMarca = True And ValidaDepartamento = True And ValidaCategoria = True And ValidaComposicion = True Then
                    If ValidaPrecioArticulo = True And ValidaListaPrecio = True Then
                        Return True
                    Else
                        Return False
                    End If
                ElseIf ValidaArtEquivalente = True Then
                    If ValidaPrecioArticulo = True And ValidaListaPrecio = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If

            Else
                Return False
            End If
        Else
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Re-runs the condition check for a document line that already carries CodPromocion, using
    ''' that promotion's header row instead of a fresh search. When the check fails, the line's five
    ''' discount and promotion fields are set to 0; otherwise the line is left as is. Any exception,
    ''' including an empty header result, also leaves the row unchanged.
    ''' </summary>
    Sub ValidarPromoPorCambioListaPrecio(ByRef DatosRowDoc As DataRow, ByRef DatosArticulo As DataSet, ByVal FormEmisor As Form)
        ' Only Formulario is set here because it is the one field CompruebaCondicinesPromocion
        ' reads.
        Formulario = FormEmisor
        'Buscar promombre sobre la promo que ya aplica
        Try
            Dim DS_Header As New DataSet
            DS_Header = Ws.GetPromocionHdrSelect(DatosRowDoc("CodPromocion"))
            If Not CompruebaCondicinesPromocion(DS_Header.Tables(0).Rows(0), DatosArticulo) Then
                DatosRowDoc("PorcDescuento") = 0
                DatosRowDoc("MontoDescuento") = 0
                DatosRowDoc("DescuentoUSD") = 0
                DatosRowDoc("PorcDescPro") = 0
                DatosRowDoc("ModPromocion") = 0
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same selection as BuscarPromocionAplicar but returns the upper-cased CodTipoPromo
    ''' of the first qualifying promotion instead of applying it. An empty string means the article
    ''' is not in promotion, nothing qualified, or an exception occurred. Only Formulario and
    ''' FormActivo are set, so the other fields keep values from earlier calls.
    ''' </summary>
    Function BuscarTipoPromocionAplicarCambioListaPrecio(ByRef DatosArticulo As DataSet, ByVal FormEmisor As Form, ByVal FormularioActivo As Form) As String
        Try
            Dim TipoPromocion_Manejar = ""
            Formulario = FormEmisor
            FormActivo = FormularioActivo
            Dim VericidacionPromo As Boolean = Ws.GetVerificacionArticuloEnPromocion(DatosArticulo.Tables(0).Rows(0)("CodArticulo"))
            If VericidacionPromo = False Then
                Return ""
            End If
            Try
                Dim DS_paramPromo As New DataSet
                DS_paramPromo = Ws.GetParametrizacionPromociones
                If DS_paramPromo.Tables.Count > 0 Then
                    If DS_paramPromo.Tables(0).Rows.Count > 0 Then
                        G_OrdenTomarPromo = DS_paramPromo.Tables(0).Rows(0)("OrdenTomarPromo")
                    End If
                End If
            Catch ex As Exception

            End Try

            'Traer las promocione que aplica
            'Manejo de horario de la promocion
            'Evaluar condiciones
            DatosPromociones = Ws.GetPromocionesActivasByArticulo(DatosArticulo.Tables(0).Rows(0)("CodArticulo"))
            If DatosPromociones.Tables.Count > 0 Then
                If DatosPromociones.Tables(0).Rows.Count > 0 Then
                    'la promociones que aplica
                    Dim DR_Promociones As DataRow
                    Dim dateTimeLast = GetServerTimeOrDefault()
                    Dim numeroDia As Integer = dateTimeLast.DayOfWeek
                    Dim nameDay = diccionarioDias(numeroDia)
                    Dim encontradoPromoDias = False
                    Dim dt = DatosPromociones.Tables(0)
                    Dim indexRows = Enumerable.Range(0, dt.Rows.Count)
                    ' The ordering is the same as in BuscarPromocionAplicar, so both methods pick
                    ' the same promotion for the same data and time.
                    If G_OrdenTomarPromo.ToUpper = "MN" Then indexRows = indexRows.Reverse()
                    For Each i In indexRows
                        Dim row = dt.Rows(i)
                        If TipoPromoFormaPago.Contains(row("CodTipoPromo").ToString) Then
                            Continue For
                        End If

                        Dim ConvDateTimeLas = Convert.ToDateTime(dateTimeLast)
                        Dim ConvDateTimeInit = Convert.ToDateTime(row("HoraInicio"))
                        Dim ConvDateTimeEnd = Convert.ToDateTime(row("HoraFin"))

                        If row(nameDay) AndAlso
                            (ConvDateTimeLas > ConvDateTimeInit AndAlso
                             ConvDateTimeLas < ConvDateTimeEnd) Then

                            If CompruebaCondicinesPromocion(row, DatosArticulo) Then
                                encontradoPromoDias = True
                                DR_Promociones = row
                                Exit For
                            End If
                        End If
                    Next
                    'Busco los detalles de la promocion
                    If encontradoPromoDias Then
                        Dim DS_Promociones As New DataSet
                        DS_Promociones = Ws.GetPromocionLineDetalleByCodigo(DR_Promociones("Codigo"))
                        ' The code is upper-cased just like the Select Case key in
                        ' BuscarPromocionAplicar, so callers can compare it against the same
                        ' codes.
                        TipoPromocion_Manejar = UCase(DR_Promociones("CodTipoPromo"))
                    End If
                End If
            End If
            Return TipoPromocion_Manejar
        Catch ex As Exception
            ' Any failure, including a missing table or column, is reported as no promotion.
            Return ""
        End Try

    End Function


End Class
