Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports GReaderApi

Partial Public Class Frm_Busqueda
    Inherits Form

    Private Async Sub Cbo_Filtros_IndexChanged(sender As Object, e As EventArgs) Handles Cbo_GrpArtc.SelectedIndexChanged, Cbo_Categoria.SelectedIndexChanged, Cbo_Marca.SelectedIndexChanged, Cbo_Existencia.SelectedIndexChanged, Cbo_Departamento.SelectedIndexChanged
        ' Binding a combo's DataSource raises SelectedIndexChanged. This guard ignores those
        ' events until search data exists.
        If DatosBusqueda Is Nothing OrElse DatosBusqueda.Tables.Count = 0 Then Exit Sub

        ' --- INICIO DEL CÓDIGO NUEVO PARA MODO HÍBRIDO ---
        If Me.ModoHibrido AndAlso Me.TipoHibrido = "PRODUCTOS" Then
            ' Only hybrid PRODUCTOS is handled here, while the timer path below takes hybrid for
            ' either type.
            AplicarFiltroLocalHibrido() ' Filtra la tabla local (instantáneo ⚡)

            ' DISPARO EL SEGUNDO PLANO CON PRIORIDAD
            BusquedaPrioritariaHibrida() ' Dispara la petición al servidor filtrando por lo que hay en la caja

            Exit Sub
        End If
        ' --- FIN DEL CÓDIGO NUEVO ---

        Select Case Caso
            Case "BUSCARPRODUCTO", "BUSCARPRODUCTOCONSULTA", "BUSCARPRODUCTOCOTIZACION", "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_NOTA_DEBITO", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"
                BusquedaCompuesta() 'BUSQUEDA RÁPIDA CON FILTROS
            Case Else
        End Select
    End Sub

    'OTROS F(X)
    Public Sub ComprobarMarcaDefault()
        For Each rowView As DataRowView In Cbo_Marca.Items
            Dim row As DataRow = rowView.Row
            ' Matches on the first column. If several rows match, the last one wins; if none
            ' match, the selection is left unchanged.
            If row(0).ToString = "MER" Then
                Cbo_Marca.SelectedItem = rowView
            End If
        Next
    End Sub

    '--- TIEMPO REAL BDD ---
    Private Async Sub TimerSearch_Tick(sender As Object, e As EventArgs) Handles TimerSearch.Tick
        ' Stopping first makes each Start yield a single tick.
        Me.TimerSearch.Stop()
        If DatosBusqueda Is Nothing OrElse DatosBusqueda.Tables.Count = 0 Then Exit Sub

        ' --- BLOQUE HÍBRIDO (TIEMPO REAL) ---
        If Me.ModoHibrido Then
            ' 1. Filtro Local Instantáneo (Feedback Visual Inmediato)
            AplicarFiltroLocalHibrido()

            ' 2. Disparar Búsqueda Asíncrona (Actualización de Datos Frescos)
            BusquedaPrioritariaHibrida()

            Exit Sub
        End If

        Select Case Caso
            Case "BUSCARPRODUCTO", "BUSCARPRODUCTOCONSULTA", "BUSCARPRODUCTOCOTIZACION", "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_NOTA_DEBITO", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"
                BusquedaCompuesta() 'BUSQUEDA RÁPIDA CON FILTROS
            Case Else
                ' ⚡ NO ESPERAMOS. Lanzamos y olvidamos.
                Buscar()
        End Select

    End Sub


    '---------------------- PARA EL MANEJO DE BÚSQUEDAS ----------------------
    Private Async Sub CargarCombosSegundoPlanoAsync()
        Try
            Dim tMarcas = Task.Run(Function() Ws.GetMarcaAll())
            Dim tDepartamentos = Task.Run(Function() Ws.GetDepartamentoSelectAll())

            Dim tGpoArt = Task.Run(Function() Ws.GetGrupoArticuloSAPB1All())
            Dim tCategoria = Task.Run(Function() Ws.GetCategoriasAll())

            ' Esperamos a que traigan TODO
            Await Task.WhenAll(tMarcas, tDepartamentos, tGpoArt, tCategoria)

            If tMarcas.Result IsNot Nothing AndAlso tMarcas.Result.Tables.Count > 0 Then
                Dim dtMarcas As DataTable = tMarcas.Result.Tables(0)
                Dim row As DataRow = dtMarcas.NewRow()
                row("Codigo") = "TODAS"
                row("Nombre") = "TODAS"
                dtMarcas.Rows.InsertAt(row, 0)
                ' This continuation resumes on the UI thread that started it, so setting
                ' DataSource here is allowed.
                Cbo_Marca.DataSource = dtMarcas
            End If

            If tDepartamentos.Result IsNot Nothing AndAlso tDepartamentos.Result.Tables.Count > 0 Then
                Dim dtDepartamentos As DataTable = tDepartamentos.Result.Tables(0)
                Dim row As DataRow = dtDepartamentos.NewRow()
                row("CodDepartamento") = "TODOS"
                row("Descripcion") = "TODOS"
                dtDepartamentos.Rows.InsertAt(row, 0)
                Cbo_Departamento.DataSource = dtDepartamentos
            End If

            ' 3. PROCESAR GRUPOS
            If tGpoArt.Result IsNot Nothing AndAlso tGpoArt.Result.Tables.Count > 0 Then
                Dim dt As DataTable = tGpoArt.Result.Tables(0)
                Dim row As DataRow = dt.NewRow()
                ' Dependiendo de tu store, el ID puede ser 'id' o 'CodGpoArt'
                row("id") = "TODOS"
                row("Descripcion") = "TODOS"
                dt.Rows.InsertAt(row, 0)
                Cbo_GrpArtc.DataSource = dt
            End If

            ' 4. PROCESAR CATEGORÍAS (EL QUE FALTABA)
            If tCategoria.Result IsNot Nothing AndAlso tCategoria.Result.Tables.Count > 0 Then
                Dim dtCategorias As DataTable = tCategoria.Result.Tables(0)
                Dim row As DataRow = dtCategorias.NewRow()

                ' AQUÍ ESTÁ LA CLAVE: Nombra la columna tal cual la espera tu componente visual
                ' Si sale error de "columna no existe", revisa si se llama "Nombre" o "Descripcion" o "Categoria"
                row("IdCategoria") = "TODAS"
                row("NombreCategoria") = "TODAS"

                dtCategorias.Rows.InsertAt(row, 0)
                Cbo_Categoria.DataSource = dtCategorias
            End If

        Catch ex As Exception
            Debug.WriteLine("Error carga combos: " & ex.Message)
        End Try
    End Sub

    ' Este método lo llamarás al inicio, dentro de tu Buscar() o CargarFormulario
    Private Async Sub IniciarCargaSegundoPlano()
        ' 1. Cancelar cualquier carga previa en segundo plano
        If backgroundCts IsNot Nothing Then backgroundCts.Cancel()
        backgroundCts = New CancellationTokenSource()
        Dim token = backgroundCts.Token

        ' Downloading starts at page 2; page 1 is never requested here.
        Dim numeroPagina As Integer = 2
        Dim continuarDescargando As Boolean = True
        Dim batchSizeBackground As Integer = 2000
        Try
            While continuarDescargando AndAlso Not token.IsCancellationRequested
                Dim dsProductos As DataSet = Nothing

                If Me.TipoHibrido = "PRODUCTOS" Then
                    Dim almacenActual As String = Frm_Main.Almacen.CodigoAlmacen
                    ' An empty current price list falls back to the configured one. Both values
                    ' are read here, before Task.Run, so the worker never reads them itself.
                    Dim listaPrecioActual As String = If(Globales.GCodListaPrecioActual = "", Globales.ConfigPOS.ListaPrecio.CodListaPrecioSap, Globales.GCodListaPrecioActual)

                    dsProductos = Await Task.Run(Function()
                                                     Return Ws.Listar_Productos_Paginados(almacenActual, listaPrecioActual, numeroPagina, batchSizeBackground)
                                                 End Function)
                ElseIf Me.TipoHibrido = "CLIENTES" Then
                    dsProductos = Await Task.Run(Function()
                                                     Return Ws.Listar_Clientes_Paginados(numeroPagina, batchSizeBackground)
                                                 End Function)
                End If

                ' The token is checked again after the Await because a newer run may have
                ' cancelled this one while the page was downloading; a cancelled run must not
                ' merge. An empty or null page ends the loop.
                If Not token.IsCancellationRequested AndAlso dsProductos IsNot Nothing AndAlso dsProductos.Tables.Count > 0 AndAlso dsProductos.Tables(0).Rows.Count > 0 Then
                    ' Incoming columns missing from dtMaestra are dropped, not added, so the local
                    ' schema stays as first loaded. With preserveChanges False, incoming values
                    ' replace local ones.
                    dtMaestra.Merge(dsProductos.Tables(0), False, MissingSchemaAction.Ignore)
                    numeroPagina += 1
                Else
                    continuarDescargando = False
                End If
            End While
        Catch ex As Exception
            Debug.WriteLine("Error carga segundo plano (página " & numeroPagina & "): " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Async Sub: callers cannot await it, and every error is swallowed.
    ''' </summary>
    Private Async Sub BusquedaPrioritariaHibrida()
        ' Se ejecuta cada vez que escribes en el TextBox

        Dim filtro As String = Me.txt_filtro.Text.Trim
        ' Si no hay filtro, no hacemos nada (o podríamos traer los primeros 20)
        If String.IsNullOrEmpty(filtro) Then Exit Sub

        Try
            ' Llamada al servidor SIN PAGINACIÓN, pasando el filtro directamente
            Dim dsBusqueda As DataSet = Nothing


            If Me.TipoHibrido = "PRODUCTOS" Then
                Dim almacenActual As String = Frm_Main.Almacen.CodigoAlmacen
                ' Usamos tu lógica existente de lista de precios
                Dim listaPrecioActual As String = If(Globales.GCodListaPrecioActual = "", Globales.ConfigPOS.ListaPrecio.CodListaPrecioSap, Globales.GCodListaPrecioActual)

                dsBusqueda = Await Task.Run(Function()
                                                ' This overload takes the filter text instead of
                                                ' page numbers.
                                                Return Ws.Listar_Productos_Paginados(almacenActual, listaPrecioActual, filtro, "T7")
                                            End Function)

            ElseIf Me.TipoHibrido = "CLIENTES" Then
                dsBusqueda = Await Task.Run(Function()
                                                ' Clients are limited to page 1 with at most 100
                                                ' filtered rows.
                                                Return Ws.Listar_Clientes_Paginados(1, 100, filtro)
                                            End Function)
            End If

            ' Merge Silencioso
            If dsBusqueda IsNot Nothing AndAlso dsBusqueda.Tables.Count > 0 Then
                dtMaestra.Merge(dsBusqueda.Tables(0), False, MissingSchemaAction.Ignore)
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
