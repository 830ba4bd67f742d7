''' <summary>
''' Lets the user split one debit-note article line into lots, keeping the chosen lots in the Lotes
''' table shown in the grid and writing them into the note's LOTES table only on confirmation.
''' BuscarLote looks up a lot code and works out how much of that lot is still free. AgregarLote
''' opens Frm_Monto prefilled with the quantity still unassigned, and AgregarNuevoLote records a
''' quantity for the lot in Txt_CodLote. Deleting a row renumbers NroLineaLote, and confirming
''' replaces every LOTES row of this article and line with the local rows. CodArticulo,
''' CodigoAlmacenArt, NLinea, CantidadMax, FactorUM and Lotes are read by this code and so need
''' values before the form is used.
''' </summary>
Public Class Frm_LotesNotaDebito

    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""
    Public NLinea As Integer = 0
    ''' <summary>
    ''' Total quantity the lots must add up to: adding stops once the grid sum equals it, and
    ''' confirming outside FIFO/LIFO requires an exact match.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    ''' <summary>
    ''' Unit-of-measure multiplier: each lot's CantidadXUndMed is Cantidad times this, e.g. a
    ''' quantity of 3 with a factor of 12 stores 36.
    ''' </summary>
    Public FactorUM As Decimal = 1
    Public Lotes As New DataTable
    Public PermiteDecimal As Boolean = False

    Private LoteBuscado As New DataSet
    ''' <summary>
    ''' Free quantity of the lot last looked up, after subtracting what this table already assigns
    ''' to it; handed to Frm_Monto.
    ''' </summary>
    Private ExistenciaLote As Decimal = 0
    Private Loaded As Boolean = False

    Private Sub Frm_LotesND_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub Frm_LotesND_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        FormatearGrid(Grd_Lotes)
        Loaded = True
        Grd_Lotes.DataSource = Lotes
        ' Runs after DataSource is set because the columns it hides and styles by name come from
        ' the bound table.
        DarFormato()
    End Sub

    Private Sub DarFormato()
        ' Hides every column first so only Lote and Cantidad stay visible, whatever else the table
        ' carries.
        For i = 0 To Grd_Lotes.Columns.Count - 1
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

    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim f = New Frm_Busqueda
        f.StartPosition = FormStartPosition.CenterScreen
        ' Caso selects which lookup the search form runs; ShowDialog keeps this handler waiting
        ' until that form closes.
        f.Caso = "BUSCARLOTES_NOTA_DEBITO"
        f.Text = "Buscar Lotes"
        f.Lbl_Buscar.Text = "Numero de Lote"
        f.TopMost = True
        f.txt_filtro.Focus()
        f.ShowDialog()
    End Sub

    Public Sub BuscarLote(CodigoLote, CodigoArticulo)
        Dim Tienda = ""
        ' Only the first returned row is read, for both the lot code and its available stock.
        LoteBuscado = Globales.Ws.GetLoteByCodigo(CodigoLote, CodigoArticulo, CodigoAlmacenArt, Tienda)
        Txt_CodLote.Text = LoteBuscado.Tables(0).Rows(0).Item("Lote")
        ExistenciaLote = LoteBuscado.Tables(0).Rows(0).Item("Exist_Disponible")

        Dim row() As DataRow
        row = Lotes.Select(String.Format("Lote='{0}'", Txt_CodLote.Text))

        If row.Length > 0 Then
            ' Subtracts what is already assigned to this lot here, e.g. 20 available with 5
            ' assigned leaves 15.
            ExistenciaLote -= row.First().Item("Cantidad")
        End If

        ' Floors at zero, so 20 available with 25 already assigned gives 0 rather than -5.
        If ExistenciaLote < 0 Then ExistenciaLote = 0

    End Sub

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_CodLote.TextLength > 0 Then
            AgregarLote()
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un numero de Lote", "Información de Sistema")
        End If
    End Sub

    Private Sub AgregarLote()

        ' Refuses to add once the lots total CantidadMax. Otherwise the amount dialog is prefilled
        ' with the remainder, e.g. CantidadMax 10 with 4 assigned shows 6, with two decimals only
        ' when PermiteDecimal is set.
        If CantidadMax <> Lotes.AsEnumerable().Sum(Function(row) row.Field(Of Decimal)("Cantidad")) Then

            ' Frm_Monto is the default instance: if it is not created yet, it is set up and shown
            ' modally; if it already exists, its fields are refreshed and it is brought forward
            ' without another ShowDialog.
            If Not Frm_Monto.Created Then
                Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.Caso = "CANTIDADLOTE_NOTA_DEBITO"

                Frm_Monto.Label1.Text = Txt_CodLote.Text
                Frm_Monto.txt_filtro.Text = FormatNumber((CantidadMax - Lotes.AsEnumerable().Sum(Function(row) row.Field(Of Decimal)("Cantidad"))), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = (CantidadMax)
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
                Frm_Monto.Caso = "CANTIDADLOTE_NOTA_DEBITO"

                Frm_Monto.Label1.Text = Txt_CodLote.Text
                Frm_Monto.txt_filtro.Text = FormatNumber((CantidadMax - Lotes.AsEnumerable().Sum(Function(row) row.Field(Of Decimal)("Cantidad"))), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = (CantidadMax)
                Frm_Monto.ExistenciaLote = ExistenciaLote

                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()
            End If
        Else
            FrmMensaje_SoloAceptar.Show("Cantidad de lotes alcanzada", "Información de Sistema")
        End If

    End Sub

    ''' <summary>
    ''' Adds CantidadLote to the lot named in Txt_CodLote. An existing row gets both quantity
    ''' columns increased; otherwise a new row is built for this note, cash register and article.
    ''' The text box is cleared only when a new row is added.
    ''' </summary>
    Public Sub AgregarNuevoLote(CantidadLote)
        Dim row As DataRow()
        row = Lotes.Select(String.Format("Lote='{0}'", Txt_CodLote.Text))

        If row.Length > 0 Then
            row.First().Item("Cantidad") += CantidadLote
            row.First().Item("CantidadXUndMed") += (CantidadLote * FactorUM)
            Lotes.AcceptChanges()
        Else
            Dim newrow = Lotes.NewRow
            newrow.Item("NumNota") = Frm_NotaDebito.Lbl_NumNotaDebito.Text
            newrow.Item("CodCaja") = ConfigCaja.CodCaja
            newrow.Item("CodApertura") = CodApertura

            ' Provisional position in the note's LOTES table; Btn_Confirmar renumbers NroLinea
            ' over all rows.
            newrow.Item("NroLinea") = Frm_NotaDebito.DatosNotaDebito.Tables("LOTES").Rows.Count + 1
            ' Local sequence that Btn_Eliminar uses to find the row, kept without gaps by the
            ' renumbering there.
            newrow.Item("NroLineaLote") = Lotes.Rows.Count + 1
            newrow.Item("NroLineaNotaDebito") = NLinea
            newrow.Item("NroLineaDocBase") = -1

            newrow.Item("CodArticulo") = CodArticulo
            newrow.Item("Lote") = Txt_CodLote.Text
            newrow.Item("Cantidad") = CantidadLote
            newrow.Item("CantidadDevuelta") = 0
            newrow.Item("Devuelto") = False
            newrow.Item("CantidadXUndMed") = (CantidadLote * FactorUM)
            newrow.Item("CantidadXUndMedDevuelta") = 0

            Lotes.Rows.Add(newrow)
            Lotes.AcceptChanges()
            Txt_CodLote.Text = ""
        End If

    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            If Grd_Lotes.Rows.Count = 0 Then Exit Sub
            Dim row = Grd_Lotes.CurrentRow.Index

            Dim row2() As DataRow
            ' The selected grid row is mapped back to the table through NroLineaLote, so that
            ' value has to be unique.
            row2 = Lotes.Select(String.Format("NroLineaLote = {0}", Grd_Lotes.Rows(row).Cells("NroLineaLote").Value))

            Lotes.Rows.Remove(row2.First)
            Lotes.AcceptChanges()

            Dim i = 0
            For Each drInfo As DataRow In Lotes.Rows
                If drInfo.RowState <> DataRowState.Deleted Then
                    i = i + 1
                    drInfo("NroLineaLote") = i
                End If
            Next

            Lotes.AcceptChanges()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")
        End Try

    End Sub

    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click
        Dim TempDs As New DataSet
        ' Snapshot of the whole note data, so the catch block can put it back if any step below
        ' fails.
        TempDs = Frm_NotaDebito.DatosNotaDebito.Copy()

        Try

            ' Under FIFO or LIFO the lot total is not checked; any other method requires it to
            ' equal CantidadMax.
            If Not (ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or ConfigPOS.MetodoGestionInv.ToUpper = "LIFO") Then

                If CantidadMax <> Lotes.AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("Cantidad")) Then

                    System.Windows.Forms.MessageBox.Show(String.Format("Debe completar la cantidad ha asignar: {0}", FormatNumber(CantidadMax, If(PermiteDecimal, 2, 0))), "Información de Sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If

            End If

            Dim row() As DataRow
            ' Drops the rows saved earlier for this article and note line, so confirming again
            ' replaces them instead of duplicating them.
            row = Frm_NotaDebito.DatosNotaDebito.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}", CodArticulo, NLinea))
            For Each oldrow As DataRow In row
                Frm_NotaDebito.DatosNotaDebito.Tables("LOTES").Rows.Remove(oldrow)
            Next
            Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            For Each drInfo As DataRow In Lotes.Rows
                ' ImportRow copies each row into the note's table and leaves Lotes itself
                ' unchanged.
                Frm_NotaDebito.DatosNotaDebito.Tables("LOTES").ImportRow(drInfo)
            Next
            Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            Dim i = 0
            ' Renumbers NroLinea across all LOTES rows of the note, not just this article, so the
            ' provisional values from AgregarNuevoLote become 1..n.
            For Each drInfo As DataRow In Frm_NotaDebito.DatosNotaDebito.Tables("LOTES").Rows
                If drInfo.RowState <> DataRowState.Deleted Then
                    i = i + 1
                    drInfo("NroLinea") = i
                End If
            Next
            Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            ' Restores the snapshot and leaves the form open, so the user can retry or cancel.
            Frm_NotaDebito.DatosNotaDebito = TempDs
            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
