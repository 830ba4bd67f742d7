' Lets the user build a list of lot rows for one article line and then writes that list into the
' LOTES table of a document held by another form. The caller fills the public fields before
' showing the form, most importantly Caso, CodArticulo, NLinea, CantidadMax and the Lotes table. A
' lot is located through BuscarLote, which sets Txt_CodLote and the usable stock. Agregar then
' asks Frm_Monto for a quantity, and AgregarNuevoLote receives that quantity and merges it into
' Lotes. Confirmar replaces this line's lots in the target document, and if an exception is raised
' it restores a snapshot of that document.
Imports EVSAZA.Globales

Public Class Frm_Lotes
    ''' <summary>
    ''' Selects the target document. "1" works on Frm_Main.DatosFactura and "2" works on
    ''' Frm_NotaDeEntrega.DatosNotaEntrega, and any other value matches no branch of the Select Case
    ''' blocks below.
    ''' </summary>
    Public Caso As String = "1"
    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""
    Public NLinea As Integer = 0
    ''' <summary>
    ''' The total that the Cantidad column of Lotes must reach. Confirmar enforces it unless the
    ''' inventory method is FIFO or LIFO, and FactorUM multiplies each quantity into
    ''' CantidadXUndMed.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    Public FactorUM As Decimal = 1
    ''' <summary>
    ''' Supplied by the caller and edited in place. It must already contain every column written
    ''' below, and Cantidad must hold Decimal values because Field(Of Decimal) reads it.
    ''' </summary>
    Public Lotes As New DataTable
    Public NumFactura As String = ""
    Public PermiteDecimal As Boolean = False

    Dim LoteBuscado As New DataSet
    ''' <summary>
    ''' Stock of the lot last found by BuscarLote, less what Lotes already assigns to that lot,
    ''' never below zero; it is handed to Frm_Monto.
    ''' </summary>
    Dim ExistenciaLote As Decimal = 0
    Dim Loaded As Boolean = False

    Private Sub Frm_Lotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Frm_Lotes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Confirmar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_Lotes_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' GLOBALES: ConfigPOS
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Timer1.Enabled = True                      'Iniciar Timer
        Timer1.Interval = 100
        Timer1.Start()
        Globales.FormatearGrid(Grd_Lotes)
        Loaded = True
        ' The grid columns are generated from Lotes when DataSource is set, so DarFormato must run
        ' after this line.
        Grd_Lotes.DataSource = Lotes
        DarFormato()
    End Sub

    ''' <summary>
    ''' Hides every generated column and then shows only Lote and Cantidad, so Lotes must contain
    ''' both columns or indexing by name fails.
    ''' </summary>
    Private Sub DarFormato()
        For i As Integer = 0 To Grd_Lotes.Columns.Count - 1
            Grd_Lotes.Columns(i).Visible = False
        Next
        Grd_Lotes.Columns("Lote").Visible = True
        Grd_Lotes.Columns("Cantidad").Visible = True

        Grd_Lotes.Columns("Lote").HeaderText = "Numero de Lote"
        Grd_Lotes.Columns("Cantidad").HeaderText = "Cantidad"

        Grd_Lotes.Columns("Lote").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Lotes.Columns("Cantidad").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Lotes.Columns("Cantidad").DefaultCellStyle.Format = "N2"
        Grd_Lotes.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Opens a modal search with Caso "BUSCARLOTES"; this handler reads nothing back from it.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim FrmInfo As New Frm_Busqueda
        FrmInfo.StartPosition = FormStartPosition.CenterScreen
        FrmInfo.Caso = "BUSCARLOTES"
        FrmInfo.Text = "Buscar Lotes"
        FrmInfo.Lbl_Buscar.Text = "Numero de Lote"
        FrmInfo.TopMost = True
        FrmInfo.txt_filtro.Focus()
        FrmInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Both parameters are untyped and are passed straight to Ws.GetLoteByCodigo. The returned
    ''' DataSet's first table must contain at least one row, because row 0 is read unconditionally.
    ''' </summary>
    Public Sub BuscarLote(CodigoLote, CodigoArticulo)
        Dim NumDoc As String = ""
        Select Case Caso
            Case "1"
                ' With Caso "1" the document number comes from the first row of DatosDocRecuperado
                ' when that table has rows, and otherwise it stays empty.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    NumDoc = DatosDocRecuperado.Rows(0).Item("NumDoc")
                Else
                    NumDoc = ""
                End If
            Case "2"
                NumDoc = ""
        End Select

        LoteBuscado = Ws.GetLoteByCodigo(CodigoLote, CodigoArticulo, CodigoAlmacenArt, NumDoc)

        Txt_CodLote.Text = LoteBuscado.Tables(0).Rows(0).Item("Lote")
        ExistenciaLote = CDec(LoteBuscado.Tables(0).Rows(0).Item("Exist_Disponible"))

        ' Subtracts the quantity already assigned to this lot. Example: Exist_Disponible 10 with a
        ' row already holding 4 gives 6.
        Dim result() As DataRow = Lotes.Select(String.Format("Lote='{0}'", Txt_CodLote.Text))
        If result.Length > 0 Then
            ExistenciaLote -= result.First.Item("Cantidad")
        End If

        ' Example: 10 available but 12 already assigned gives -2, which is clamped to 0.
        If ExistenciaLote < 0 Then
            ExistenciaLote = 0
        End If
    End Sub

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_CodLote.TextLength > 0 Then
            AgregarLote()
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un numero de Lote", "Información de Sistema")
        End If
    End Sub

    Private Sub AgregarLote()
        ' Offers a new quantity only while the assigned sum differs from CantidadMax. Example:
        ' CantidadMax 10 with rows summing to 7 proceeds, while a sum of 10 shows the limit
        ' message.
        If CantidadMax <> Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
            ' Frm_Monto is the shared default instance. On first use it is configured and shown
            ' modally; if it already exists it is only reconfigured and brought forward, without
            ' ShowDialog.
            If Not Frm_Monto.Created Then
                Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.Caso = "CANTIDADLOTE"
                Frm_Monto.Label1.Text = Txt_CodLote.Text
                ' Pre-fills the remaining amount. Example: 10 − 7 shows 3 with no decimals, or
                ' with two decimals when PermiteDecimal is True.
                Frm_Monto.txt_filtro.Text = FormatNumber(CantidadMax - Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = CantidadMax
                Frm_Monto.ExistenciaLote = ExistenciaLote
                Frm_Monto.BringToFront()
                Frm_Monto.txt_filtro.Enabled = True
                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()
                Frm_Monto.ShowDialog()
            Else
                Frm_Monto.BringToFront()
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.txt_filtro.Enabled = True
                Frm_Monto.Caso = "CANTIDADLOTE"
                Frm_Monto.Label1.Text = Txt_CodLote.Text
                Frm_Monto.txt_filtro.Text = FormatNumber(CantidadMax - Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = CantidadMax
                Frm_Monto.ExistenciaLote = ExistenciaLote
                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()
            End If
        Else
            FrmMensaje_SoloAceptar.Show("Cantidad de lotes alcanzada", "Información de Sistema")
        End If
    End Sub

    ''' <summary>
    ''' If the lot code in Txt_CodLote is already in Lotes, the quantity is added to that row and no
    ''' second row is created.
    ''' </summary>
    Public Sub AgregarNuevoLote(CantidadLote)
        Dim result() As DataRow = Lotes.Select(String.Format("Lote='{0}'", Txt_CodLote.Text))
        If result.Length > 0 Then
            result.First.Item("Cantidad") += CantidadLote
            ' Example: an existing Cantidad of 3 plus 2 with FactorUM 12 gives Cantidad 5, and
            ' CantidadXUndMed grows by 24.
            result.First.Item("CantidadXUndMed") += CantidadLote * FactorUM
            Lotes.AcceptChanges()
        Else
            Dim Dr As DataRow = Lotes.NewRow
            Select Case Caso
                Case "1"
                    Dr.Item("NumFactura") = NumFactura
                    Dr.Item("CodCaja") = ConfigCaja.CodCaja
                    Dr.Item("CodApertura") = CodApertura
                    ' Provisional number that follows the target table's current row count;
                    ' Confirmar renumbers the whole table afterwards.
                    Dr.Item("NroLinea") = Frm_Main.DatosFactura.Tables("LOTES").Rows.Count + 1
                    ' Stays consecutive because Btn_Eliminar renumbers after each removal, and
                    ' Btn_Eliminar finds rows by this value.
                    Dr.Item("NroLineaLote") = Lotes.Rows.Count + 1
                    Dr.Item("NroLineaFactura") = NLinea
                    Dr.Item("NroLineaDocBase") = -1
                    Dr.Item("CodArticulo") = CodArticulo
                    Dr.Item("Lote") = Txt_CodLote.Text
                    Dr.Item("Cantidad") = CantidadLote
                    Dr.Item("CantidadDevuelta") = 0
                    Dr.Item("Devuelto") = False
                    Dr.Item("CantidadXUndMed") = CantidadLote * FactorUM
                    Dr.Item("CantidadXUndMedDevuelta") = 0

                Case "2"
                    Dr.Item("NumFactura") = NumFactura
                    Dr.Item("CodCaja") = ConfigCaja.CodCaja
                    Dr.Item("CodApertura") = CodApertura
                    Dr.Item("NroLinea") = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LOTES").Rows.Count + 1
                    Dr.Item("NroLineaLote") = Lotes.Rows.Count + 1
                    Dr.Item("NroLineaFactura") = NLinea
                    Dr.Item("NroLineaDocBase") = -1
                    Dr.Item("CodArticulo") = CodArticulo
                    Dr.Item("Lote") = Txt_CodLote.Text
                    Dr.Item("Cantidad") = CantidadLote
                    Dr.Item("CantidadDevuelta") = 0
                    Dr.Item("Devuelto") = False
                    Dr.Item("CantidadXUndMed") = CantidadLote * FactorUM
                    Dr.Item("CantidadXUndMedDevuelta") = 0
            End Select
            Lotes.Rows.Add(Dr)
            Lotes.AcceptChanges()
            ' The text box is cleared only after a new row is created; when an existing lot is
            ' merged, the code remains in the box.
            Txt_CodLote.Text = ""
        End If
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            If Grd_Lotes.Rows.Count = 0 Then Exit Sub
            ' CurrentRow is used only after the grid is confirmed to have rows, and any failure
            ' here is reported by the Catch below.
            Dim FilaActual As Integer = Grd_Lotes.CurrentRow.Index
            Dim result() As DataRow
            ' Maps the selected grid row back to the DataRow through NroLineaLote, so this value
            ' must be unique within Lotes.
            result = Lotes.Select(String.Format("NroLineaLote = {0}", Grd_Lotes.Rows(FilaActual).Cells("NroLineaLote").Value))

            Lotes.Rows.Remove(result.First)
            Lotes.AcceptChanges()

            ' Renumbers the remaining rows from 1. Example: removing 2 from 1, 2, 3 leaves 1, 2.
            Dim Contador As Integer = 0
            For Each row As DataRow In Lotes.Rows
                If Not row.RowState = DataRowState.Deleted Then
                    Contador += 1
                    row("NroLineaLote") = Contador
                End If
            Next
            Lotes.AcceptChanges()

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")
        End Try
    End Sub

    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click
        Dim TmpDocumento As New DataSet

        ' Snapshots the target document so that the Catch block can put it back if an exception is
        ' raised while replacing rows.
        Select Case Caso
            Case "1"
                TmpDocumento = Frm_Main.DatosFactura.Copy
            Case "2"
                TmpDocumento = Frm_NotaDeEntrega.DatosNotaEntrega.Copy
        End Select


        Try

            ' Under FIFO or LIFO the lots may total less or more than CantidadMax; any other
            ' method requires an exact match.
            If Not (Globales.ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or Globales.ConfigPOS.MetodoGestionInv.ToUpper = "LIFO") Then
                If CantidadMax <> Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
                    MessageBox.Show(String.Format("Debe completar la cantidad ha asignar: {0}", FormatNumber(CantidadMax, If(PermiteDecimal, 2, 0))), "Información de Sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Select Case Caso
                Case "1"
                    ' Removes the rows already stored for this article and line first, so
                    ' confirming again replaces them instead of duplicating them.
                    Dim dtRow As DataRow() = Frm_Main.DatosFactura.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", CodArticulo, NLinea))
                    For Each row As DataRow In dtRow
                        Frm_Main.DatosFactura.Tables("LOTES").Rows.Remove(row)
                    Next
                    Frm_Main.DatosFactura.AcceptChanges()

                    ' ImportRow copies each row into the target table, which keeps its own rows
                    ' independent of Lotes.
                    For Each Ndr In Lotes.Rows
                        Frm_Main.DatosFactura.Tables("LOTES").ImportRow(Ndr)
                    Next
                    Frm_Main.DatosFactura.AcceptChanges()

                    Dim index As Integer = 0

                    ' Renumbers NroLinea across the whole LOTES table, not only this article's
                    ' rows, so the provisional numbers from AgregarNuevoLote become 1..n.
                    For Each row1 As DataRow In Frm_Main.DatosFactura.Tables("LOTES").Rows
                        If Not row1.RowState = DataRowState.Deleted Then
                            index = index + 1
                            row1("NroLinea") = index
                        End If
                    Next
                    Frm_Main.DatosFactura.AcceptChanges()
                Case "2"
                    Dim dtRow As DataRow() = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", CodArticulo, NLinea))
                    For Each row As DataRow In dtRow
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LOTES").Rows.Remove(row)
                    Next
                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                    For Each Ndr In Lotes.Rows
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LOTES").ImportRow(Ndr)
                    Next
                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                    Dim index As Integer = 0

                    For Each row1 As DataRow In Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LOTES").Rows
                        If Not row1.RowState = DataRowState.Deleted Then
                            index = index + 1
                            row1("NroLinea") = index
                        End If
                    Next
                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

            End Select
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            ' Assigns the earlier Copy back to the owning form's field, replacing the partly
            ' modified DataSet.
            Select Case Caso
                Case "1"
                    Frm_Main.DatosFactura = TmpDocumento
                Case "2"
                    Frm_NotaDeEntrega.DatosNotaEntrega = TmpDocumento
            End Select
            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
