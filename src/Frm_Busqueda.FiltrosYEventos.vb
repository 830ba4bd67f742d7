' Handles events for the search dialog and filters its results in memory. When the form is shown
' it fetches the first 50 clients or products from the web service off the UI thread and binds the
' grid to that master table's DefaultView. It then calls IniciarCargaSegundoPlano.
' AplicarFiltroLocalHibrido turns the text box and filter combos into a RowFilter expression on
' that view, and each combo's index 0 means no filter. Double-click, Accept and Enter all go
' through Pasar. Closing cancels backgroundCts and, for BUSCARNC, may uncheck the credit-note
' button on Frm_Pago.
Imports DevComponents.DotNetBar
Imports EVSAZA.Entidades
Imports EVSAZA.Globales

Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    ' --- Variables para el modo híbrido ---


    Private Sub Grd_Busqueda_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Busqueda.CellDoubleClick
        ' Double-click passes the row without setting botonAceptarPresionado, so under BUSCARNC
        ' the Closed handler treats a close after a double-click as not accepted.
        Pasar()
    End Sub

    Private Sub Btn_Aceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Aceptar.Click
        ' The Closed handler reads this flag for BUSCARNC, so it must be set before Pasar can
        ' close the form.
        botonAceptarPresionado = True
        Pasar()
    End Sub

    Private Sub Btn_Cancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        ' Cancel keeps the dialog open and only restores the default filters and empty text.
        ResetearFiltros() ' Llamar al método para limpiar los filtros
    End Sub

    Private Sub btn_salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_salir.Click
        Me.Close()
    End Sub

    Private Sub txt_Buscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_filtro.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter does nothing while the grid is empty, so Pasar always has rows to work with.
            If Grd_Busqueda.RowCount > 0 Then
                Pasar()
            End If
        End If
    End Sub

    Private Sub txt_Buscar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_filtro.TextChanged
        ' Stopping before starting restarts the interval, so TimerSearch only ticks after typing
        ' has paused for one full interval, not once per keystroke.
        TimerSearch.Stop()
        TimerSearch.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Timer1 is used as a one-shot delay: stopping it first makes the focus move happen once.
        Timer1.Stop()
        Me.Select()
        txt_filtro.Focus()
    End Sub

    Private Sub Frm_Busqueda_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' CANCELAR CARGA EN SEGUNDO PLANO (si sigue en ejecución)
        If backgroundCts IsNot Nothing Then
            ' Cancel only signals the token, so background work that checks it can stop after the
            ' form has gone.
            backgroundCts.Cancel()
        End If

        ' The credit-note option is unchecked unless Accept was pressed with a selected row; for
        ' example, pressing Accept with no row selected still unchecks it.
        If opcioncase = "BUSCARNC" AndAlso (Not botonAceptarPresionado OrElse Grd_Busqueda.SelectedRows.Count = 0) Then
            Frm_Pago.Btn_PagoNotaCredito.Checked = False
        End If

    End Sub

#Region "Modo Híbrido (Carga en Segundo Plano)"

    ''' <summary>
    ''' Puebla los combos de filtro de forma estática sin llamadas al servidor.
    ''' </summary>
    Private Sub LlenarCombosEstaticos()
        ' --- Marcas ---
        Dim dtMarca As New DataTable()
        ' Each combo gets a single placeholder row at index 0, and AplicarFiltroLocalHibrido
        ' treats index 0 as no filter, so the placeholder must remain first.
        dtMarca.Columns.Add("Codigo", GetType(String))
        dtMarca.Columns.Add("Nombre", GetType(String))
        dtMarca.Rows.Add("TODAS", "TODAS")
        Cbo_Marca.DataSource = dtMarca
        Cbo_Marca.DisplayMember = "Nombre"
        Cbo_Marca.ValueMember = "Codigo"

        Dim dtDAT_Dep As New DataTable
        dtDAT_Dep.Columns.Add("CodDepartamento", GetType(String))
        dtDAT_Dep.Columns.Add("Descripcion", GetType(String))
        dtDAT_Dep.Rows.Add("TODOS", "TODOS")
        Cbo_Departamento.DataSource = dtDAT_Dep
        Cbo_Departamento.DisplayMember = "Descripcion"
        Cbo_Departamento.ValueMember = "CodDepartamento"

        ' GRUPO ARTICULO
        Dim DTGP As New DataTable
        DTGP.Columns.Add("id", GetType(String))
        DTGP.Columns.Add("Descripcion", GetType(String))
        DTGP.Rows.Add("TODOS", "TODOS")

        Cbo_GrpArtc.DataSource = DTGP
        Cbo_GrpArtc.DisplayMember = "Descripcion"
        Cbo_GrpArtc.ValueMember = "id"

        Dim DTcat As New DataTable
        DTcat.Columns.Add("IdCategoria", GetType(String))
        DTcat.Columns.Add("NombreCategoria", GetType(String))
        DTcat.Rows.Add("TODAS", "TODAS")

        Cbo_Categoria.DataSource = DTcat
        Cbo_Categoria.DisplayMember = "NombreCategoria"
        Cbo_Categoria.ValueMember = "IdCategoria"

        ' The order of these items matters: indices 1, 2 and 3 map to the stock conditions in
        ' AplicarFiltroLocalHibrido.
        Cbo_Existencia.Items.Clear()
        Cbo_Existencia.Items.Add("Todo")
        Cbo_Existencia.Items.Add("Con Stock")
        Cbo_Existencia.Items.Add("Sin Stock")
        Cbo_Existencia.Items.Add("Stock negativo")

        ' Establecer selección por defecto (índice 0)
        ' Marca = TODAS, Departamento = TODOS, Grupo Artículo = TODOS
        Cbo_Marca.SelectedIndex = 0
        Cbo_Departamento.SelectedIndex = 0
        Cbo_GrpArtc.SelectedIndex = 0
        Cbo_Categoria.SelectedIndex = 0
        ' The default comes from configuration, so a value of 1 to 3 applies a stock filter from
        ' the start.
        Cbo_Existencia.SelectedIndex = ConfigPOS.Interfaces.TipoExistenciaDefaultBuscador

    End Sub
    Private Sub ExpandablePanel1_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel1.ExpandedChanged
        ' Ignores panel changes raised before the form reports itself loaded.
        If Not loaded Then Exit Sub
        If ExpandablePanel1.Visible Then
            If ExpandablePanel1.Expanded Then
                'El panel se expandio
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2, Grd_Busqueda.Top)
                ' Both branches set the same layout: the grid starts 2 px right of the panel and
                ' takes the form width minus the panel width minus 20.
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20, Grd_Busqueda.Height)
            Else
                'El panel se contrajo
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2, Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20, Grd_Busqueda.Height)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resetea los filtros de búsqueda a sus valores por defecto.
    ''' </summary>
    Private Sub ResetearFiltros()
        ' Solo restablece los combos si estamos en modo híbrido (búsqueda de productos)
        ' Esto evita que falle en otros formularios que no usan los combos.
        If Caso = "BUSCARPRODUCTO" OrElse Caso = "BUSCARPRODUCTOCONSULTA" OrElse Caso = "BUSCARPRODUCTOCOTIZACION" OrElse Caso = "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA" OrElse Caso = "BUSCAR_PRODUCTO_NOTA_DEBITO" OrElse Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN" OrElse Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION" OrElse Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA" OrElse Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO" Then

            ' Only the product cases reset the combos; this list repeats the product cases in
            ' Frm_Busqueda_Shown, so the two lists must stay in step.
            Cbo_Marca.SelectedIndex = 0
            Cbo_Departamento.SelectedIndex = 0
            Cbo_GrpArtc.SelectedIndex = 0
            Cbo_Categoria.SelectedIndex = 0
            Cbo_Existencia.SelectedIndex = ConfigPOS.Interfaces.TipoExistenciaDefaultBuscador


        End If

        ' Limpiar el TextBox y poner el foco
        txt_filtro.Text = ""
        ' Clearing the text raises TextChanged, which restarts TimerSearch just like typing does.
        txt_filtro.Focus()
    End Sub
    ''' <summary>
    ''' Aplica filtros localmente a la tabla maestra en memoria.
    ''' Se usa ÚNICAMENTE para búsquedas híbridas de Clientes y Productos.
    ''' </summary>
    Private Sub AplicarFiltroLocalHibrido()
        ' Does nothing until Frm_Busqueda_Shown has assigned the master table.
        If dtMaestra Is Nothing Then Return

        Dim filtroFinal As String = ""
        ' 1. Filtro de Texto
        Dim filtroTexto As String = EscapeLikeValueWildcards(txt_filtro.Text.Trim())

        ' 2. Aplicar filtros de combos SÓLO si estamos en modo Híbrido Y tenemos data
        If TipoHibrido = "CLIENTES" Then
            If filtroTexto <> "" Then
                ' For clients a match in either column is enough; for example "ana" gives
                ' "RifCliente LIKE '%ana%' OR NomCliente LIKE '%ana%'".
                filtroFinal = $"RifCliente LIKE '%{filtroTexto}%' OR NomCliente LIKE '%{filtroTexto}%'"
            End If

        ElseIf TipoHibrido = "PRODUCTOS" Then
            Dim filtros As New List(Of String)

            ' Añadir filtros de combos si no son "TODOS"
            If Cbo_Marca.SelectedIndex > 0 Then
                ' Single quotes are doubled so a code such as O'Neil stays inside the string
                ' literal of the expression.
                filtros.Add($"CodMarca = '{Cbo_Marca.SelectedValue.ToString().Replace("'", "''")}'")
            End If
            If Cbo_Departamento.SelectedIndex > 0 Then
                filtros.Add($"CodDepartamento = '{Cbo_Departamento.SelectedValue.ToString().Replace("'", "''")}'")
            End If
            If Cbo_GrpArtc.SelectedIndex > 0 Then
                filtros.Add($"GrpArticulo = '{Cbo_GrpArtc.SelectedValue.ToString().Replace("'", "''")}'")
            End If
            If Cbo_Categoria.SelectedIndex > 0 Then
                filtros.Add($"Cod_Categoria = '{Cbo_Categoria.SelectedValue.ToString().Replace("'", "''")}'")
            End If

            ' Añadir filtro de Existencia
            Select Case Cbo_Existencia.SelectedIndex
                Case 1 ' Con Stock
                    filtros.Add("Existencia > 0")
                Case 2 ' Sin Stock
                    filtros.Add("Existencia = 0")
                Case 3 ' Stock negativo
                    filtros.Add("Existencia < 0")
            End Select

            ' Añadir filtro de texto (CodArticulo, CodBarra, NomArticulo)
            If filtroTexto <> "" Then
                ' Semicolons split the text into terms, and every term becomes its own clause
                ' joined with AND; "tor;10" therefore needs rows matching both "tor" and "10" in
                ' code, barcode or name, and empty pieces from "a;;b" are skipped.
                Dim terminosBusqueda() As String = filtroTexto.Split(";"c)
                For Each termino As String In terminosBusqueda.Select(Function(s) s.Trim()).Where(Function(s) Not String.IsNullOrEmpty(s))
                    filtros.Add($"(CodArticulo LIKE '%{termino}%' OR CodBarra LIKE '%{termino}%' OR NomArticulo LIKE '%{termino}%')")
                Next
            End If

            ' Unir todos los filtros de productos
            If filtros.Count > 0 Then
                ' With no clauses filtroFinal stays empty, which clears RowFilter and shows every
                ' row.
                filtroFinal = String.Join(" AND ", filtros)
            End If
        End If

        ' 3. Aplicar el filtro final a la tabla Maestra
        Try
            ' An expression the DataView rejects throws here; the exception is swallowed and the
            ' previous filter stays in effect.
            dtMaestra.DefaultView.RowFilter = filtroFinal
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handler asíncrono que se dispara cuando el formulario se muestra.
    ''' </summary>
    Private Async Sub Frm_Busqueda_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The Finally block restores the cursor on both success and error.
        Me.Cursor = Cursors.WaitCursor

        Try
            ' --- 1. Configuración (Modo Híbrido de Búsqueda) ---
            Select Case Caso
                Case "BUSCARPRODUCTO", "BUSCARPRODUCTOCONSULTA", "BUSCARPRODUCTOCOTIZACION", "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_NOTA_DEBITO", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"

                    ' This call is not awaited, so combo loading overlaps the data fetch below.
                    CargarCombosSegundoPlanoAsync()

            End Select

            ' --- 2. Carga de Datos (Asíncrona) ---
            Select Case Caso
                Case "BUSCARCLIENTEFRONT"
                    ModoHibrido = True
                    TipoHibrido = "CLIENTES"
                    ' Task.Run keeps the UI responsive while the first page (page 1, 50 rows,
                    ' empty filter) is fetched.
                    DatosBusqueda = Await Task.Run(Function() Ws.GetClientesPaginadosFront("", 1, 50))

                    ' --- 3. Bindear Datos y Formatear ---
                    If DatosBusqueda IsNot Nothing AndAlso DatosBusqueda.Tables.Count > 0 Then
                        dtMaestra = DatosBusqueda.Tables(0)
                        ' The key on CodCliente allows lookup by client code; assigning it throws
                        ' if the page contains duplicate codes, and the Catch below reports that.
                        Dim primaryKey(0) As DataColumn
                        primaryKey(0) = dtMaestra.Columns("CodCliente")
                        dtMaestra.PrimaryKey = primaryKey
                        ' The grid binds to DefaultView, so RowFilter changes show up in the grid
                        ' without rebinding.
                        Grd_Busqueda.DataSource = dtMaestra.DefaultView
                    End If
                    ' Formatting and clearing the selection run even when no table was returned.
                    DarFormato()
                    Grd_Busqueda.ClearSelection()
                    ' --- 4. Iniciar carga de combos para el TIPO REAL ---
                    IniciarCargaSegundoPlano()

                Case "BUSCARPRODUCTO", "BUSCARPRODUCTOCONSULTA", "BUSCARPRODUCTOCOTIZACION", "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_NOTA_DEBITO", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"
                    ' Modo Híbrido (se queda PRODUCTOS)
                    ModoHibrido = True
                    TipoHibrido = "PRODUCTOS"
                    Dim CodAlm = Frm_Main.Almacen.CodigoAlmacen
                    ' The current global price list is used unless it is empty; in that case the
                    ' configured SAP list is used.
                    Dim codLP As String = If(GCodListaPrecioActual = "", ConfigPOS.ListaPrecio.CodListaPrecioSap, GCodListaPrecioActual)
                    DatosBusqueda = Await Task.Run(Function() EVSAZA.Globales.Ws.GetProductosPaginadosFront("", 1, 50, CodAlm, codLP))

                    ' --- 3. Bindear Datos y Formatear ---
                    If DatosBusqueda IsNot Nothing AndAlso DatosBusqueda.Tables.Count > 0 Then
                        dtMaestra = DatosBusqueda.Tables(0)
                        Dim primaryKey(0) As DataColumn
                        primaryKey(0) = dtMaestra.Columns("CodArticulo")
                        dtMaestra.PrimaryKey = primaryKey
                        Grd_Busqueda.DataSource = dtMaestra.DefaultView
                    End If
                    DarFormato()
                    Grd_Busqueda.ClearSelection()
                    ' --- 4. Iniciar carga de combos para el TIPO REAL ---
                    IniciarCargaSegundoPlano()
            End Select

        Catch ex As Exception
            ' Any failure during setup shows a message, and the form stays open with whatever was
            ' bound.
            MsgBox("Error al cargar datos iniciales: " & ex.Message, MsgBoxStyle.Critical, msg_app_error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region
End Class
