Imports KLK_ComponentesVisuales.UI
''' <summary>
''' Pantalla para mostrar las unidades disponibles del producto buscado por el codigo o descripcion 
''' </summary>
''' <remarks></remarks>
Public Class Frm_ListaExistenciaGlobal

    'Servicio Web para la consolidacion de datos 
    Dim Ws_Consolidado As New Servicio.FRONTWS
    Dim datos As New DataSet

    ''' <summary>
    ''' Formulario para la busqueda de las unidades disponibles en los CEDIS 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Frm_ListaExistenciaGlobal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Configura los atajos del formulario automáticamente
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        'Llamamos la configuracion de una grilla
        Call FormatearGrid(Data_Auditoria)

        'Establecemos el foco
        Txt_Filtro.Focus()

        'Cargamos la direccion URL de la consulta 
        Ws_Consolidado.Url = ConfigPOS.UrlConsolidado
        Ws_Consolidado.AutorizationTokenValue = AuthorizationToken

        'Iniciamos el timer
        Timer1.Start()
        
    End Sub

    ''' <summary>
    ''' Buscamos los datos en los cedis respectivos 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        'Verificamos que el textbox tenga infomacion 
        If Txt_Filtro.TextLength = 0 Then
            'No hay datos para consultar 
            MsgBox("Debe ingresar un producto a consultar", vbInformation)
            Exit Sub
        End If

        'Limpiamos los datatables y el datagrid
        datos.Clear()

        ' Errors while closing a previous splash are ignored so the query still runs.
        Try
            Call CerrarSplashRobusto()
        Catch ex As Exception
        End Try
        Call Show_Progress(msg_loading, 30)

        'Llamamos al procedimiento 
        Call CargarListadoExistenciaAsincrono()

        'Limpiamos el control 
        Txt_Filtro.Text = ""
        'Establecemos el foco
        Txt_Filtro.Focus()
    End Sub

    ''' <summary>
    ''' Buscamos las unidades disponibles en la sucursal 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CargarListadoExistenciaAsincrono()
        ' An empty filter, as Btn_Cancelar leaves it, sends no query, so the cleared grid stays empty.
        If Txt_Filtro.TextLength = 0 Then Exit Sub
        'Realizamos la consulta al servicio web
        Ws_Consolidado.GetUnidadesDisponiblesPorSucursalAsync(Txt_Filtro.Text, Guid.NewGuid())
        ' The handler is taken off before it is added, so it stays subscribed once however many
        ' queries are pending, and each reply is handled once.
        RemoveHandler Ws_Consolidado.GetUnidadesDisponiblesPorSucursalCompleted, AddressOf CargarListadoExistencia
        AddHandler Ws_Consolidado.GetUnidadesDisponiblesPorSucursalCompleted, AddressOf CargarListadoExistencia
    End Sub

    Private Sub CargarListadoExistencia(sender As Object, E As Servicio.GetUnidadesDisponiblesPorSucursalCompletedEventArgs)
        Try

            ' Result throws when the service call failed, so any connection error ends up in the
            ' Catch below.
            datos = E.Result

            Try
                Call CerrarSplashRobusto()
            Catch ex2 As Exception
            End Try
            'Asignamos al datagrid
            Data_Auditoria.DataSource = datos.Tables(0)

            ' The first table must carry CodArticulo and NomArticulo columns; if either is missing
            ' the lookup returns Nothing and the connection error message is shown.
            Data_Auditoria.Columns("CodArticulo").HeaderText = "Código"
            Data_Auditoria.Columns("NomArticulo").HeaderText = "Descripción"

            Data_Auditoria.Columns("NomArticulo").Width = 350

            'Aplicamos el formato a todas las columnas
            For i As Integer = 2 To Data_Auditoria.Columns.Count - 1
                'Habilitamos el cambio del ancho
                Data_Auditoria.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next

            'Aplicamos el formato a todas las columnas
            For i As Integer = 2 To Data_Auditoria.Columns.Count - 1
                ' Columns from index 2 onward are quantities; 1234.5 shows as 1,234.50 and 0 as
                ' 0.00.
                Data_Auditoria.Columns(i).DefaultCellStyle.Format = "##,###,###,##0.00"
            Next

            'Alineamos el numero a la derecha
            For i As Integer = 2 To Data_Auditoria.Columns.Count - 1
                Data_Auditoria.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            Dim anchoTotalDeColumnas As Integer = Data_Auditoria.
                Columns.OfType(Of DataGridViewColumn).
                Where(Function(Column) Column.Visible).
                Select(Function(Column) Column).
                Sum(Function(c) c.Width)

            ' When the grid is wider than all visible columns, the description stretches to fill
            ' the gap; otherwise it stays at 350 and the grid scrolls sideways.
            If (Data_Auditoria.Width >= anchoTotalDeColumnas) Then
                Data_Auditoria.Columns("NomArticulo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Else
                Data_Auditoria.Columns("NomArticulo").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Data_Auditoria.Columns("NomArticulo").Width = 350
            End If
        Catch ex As Exception
            MsgBox("Error: No se pudo establecer conexión con el servidor", MsgBoxStyle.Critical)
            Try
                Call CerrarSplashRobusto()
            Catch ex3 As Exception
            End Try
        End Try

        'Restablecemos el foco
        Txt_Filtro.Focus()
    End Sub

    Private Sub Txt_Filtro_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Filtro.KeyDown
        'Si presionan enter, llamamos al boton aceptar
        If e.KeyCode = Keys.Enter Then
            'Si hay datos en la cajita
            If Txt_Filtro.TextLength > 0 Then
                ' Enter goes through the button so both paths share the empty-text check.
                Btn_Aceptar.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus set during Load has no effect before the form is shown, so the one-shot tick sets it
    ''' again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        'Establecemos el foco
        Txt_Filtro.Focus()

        'Detenemos los tick
        Timer1.Stop()
    End Sub

    Private Sub Txt_Filtro_Leave(sender As Object, e As EventArgs) Handles Txt_Filtro.Leave
    End Sub

    ''' <summary>
    ''' Reiniciamos los controles para una nueva búsqueda 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Txt_Filtro.Text = ""
        Txt_Filtro.Focus()
        ' datos holds the table bound to the grid, so clearing it empties the rows on screen.
        datos.Clear()
        CargarListadoExistenciaAsincrono()
    End Sub
End Class
