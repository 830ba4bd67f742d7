' Lets the user split one credit-note line's quantity across lot numbers, kept in the Lotes table
' shown in Grd_Lotes. A search dialog is opened for lots, and the public BuscarLote and
' AgregarNuevoLote take in a found lot and an entered quantity. Agregar prefills Frm_Monto with
' the quantity still unassigned. Confirmar accepts only when the lot quantities add up exactly to
' CantidadMax. It then replaces this line's rows in the credit note's LOTES table with Lotes and
' renumbers NroLinea, restoring a snapshot if anything throws.
Imports System.Data.SqlClient
Imports DevComponents.Editors

Public Class Frm_LotesNC
    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""
    Public NLinea As Integer = 0
    Public NLineaFactura As Integer = 0
    ''' <summary>
    ''' Total the lot quantities must reach exactly before Confirmar accepts; the same value caps
    ''' the prefilled amount in Frm_Monto.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    ''' <summary>
    ''' Multiplier for CantidadXUndMed, e.g. a lot quantity of 3 with a factor of 12 stores 36.
    ''' </summary>
    Public FactorUM As Decimal = 1
    ''' <summary>
    ''' Supplied by the caller; it needs at least the columns written in AgregarNuevoLote, and
    ''' DarFormato requires Lote and Cantidad.
    ''' </summary>
    Public Lotes As New DataTable
    Public NumFactura As String = ""
    Public PermiteDecimal As Boolean = False

    Private LoteBuscado As New DataSet
    ''' <summary>
    ''' Quantity of the searched lot, set by BuscarLote; it is reset to 0 once a new row is added
    ''' and is passed to Frm_Monto as ExistenciaLote.
    ''' </summary>
    Private CantidadLoteFactura As Decimal = 0

    'No sobrecargar 
    Private Loaded As Boolean = False

#Region "Busqueda"

    Private Sub Frm_LotesNC_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub Frm_LotesNC_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Atajos
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        FormatearGrid(Grd_Lotes) 'Un formateo inicial
        Loaded = True
        ' Binding must come before DarFormato, which looks up grid columns by name and fails if
        ' they have not been generated from Lotes.
        Grd_Lotes.DataSource = Lotes
        DarFormato()
    End Sub

    Private Sub DarFormato()
        ' Every column is hidden first, so only Lote and Cantidad remain visible whatever else
        ' Lotes carries.
        For i = 0 To Grd_Lotes.Columns.Count - 1
            Grd_Lotes.Columns(i).Visible = False
        Next

        Grd_Lotes.Columns("Lote").Visible = True
        Grd_Lotes.Columns("Cantidad").Visible = True

        Grd_Lotes.Columns("Lote").HeaderText = "Numero de Lote"
        Grd_Lotes.Columns("Cantidad").HeaderText = "Cantidad"

        Grd_Lotes.Columns("Lote").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Lotes.Columns("Cantidad").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        ' N2 shows two decimals even when PermiteDecimal is False.
        Grd_Lotes.Columns("Cantidad").DefaultCellStyle.Format = "N2"
        Grd_Lotes.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim Frm_busqueda As New Frm_Busqueda
        Frm_busqueda.StartPosition = FormStartPosition.CenterScreen
        Frm_busqueda.Caso = "BUSCARLOTESNC"
        Frm_busqueda.Text = "Buscar Lotes"
        Frm_busqueda.Lbl_Buscar.Text = "Numero de Lote"
        Frm_busqueda.TopMost = True
        Frm_busqueda.txt_filtro.Focus()
        Frm_busqueda.ShowDialog()
    End Sub

    Public Sub BuscarLote(CodigoLote As String, CodigoArticulo As String, cantidad As Decimal)

        ' Only the first row of the first returned table is read, filling the lot code and its
        ' quantity on the given invoice.
        LoteBuscado = Ws.GetLoteByNumfactura(CodigoLote, CodigoArticulo, NumFactura)

        Txt_CodLote.Text = LoteBuscado.Tables(0).Rows(0)("Lote")
        CantidadLoteFactura = LoteBuscado.Tables(0).Rows(0)("Cantidad")

    End Sub

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_CodLote.TextLength > 0 Then
            AgregarLote()
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un numero de Lote", "Información de Sistema")
        End If
    End Sub

    Private Sub AgregarLote()

        Dim CantidadMaxLote As Decimal = CantidadMax
        Dim CantidadMaxLoteFactura As Decimal = CantidadLoteFactura


        ' Agregar is blocked if either sum matches, e.g. CantidadMax 10 with 10 already assigned,
        ' or a lot with 4 on the invoice that already has 4 assigned. A code typed by hand without
        ' a search leaves CantidadLoteFactura at 0, so a new code sums to 0 and is blocked too.
        If (CantidadMaxLote <> (From element In Lotes Select element.Field(Of Decimal)("Cantidad")).Sum()) And (CantidadMaxLoteFactura <> (From element In Lotes Where element.Field(Of String)("Lote") = Txt_CodLote.Text Select element.Field(Of Decimal)("Cantidad")).Sum()) Then

            ' Frm_Monto is a default instance; when it already exists it is only reconfigured and
            ' brought to front, with no ShowDialog.
            If Not Frm_Monto.Created Then

                Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.Caso = "CANTIDADLOTENC"
                Frm_Monto.Label1.Text = Txt_CodLote.Text 'Codigo de Lote
                ' Prefilled with the remainder, e.g. CantidadMax 10 minus 6 assigned gives 4,
                ' shown with 2 decimals only when PermiteDecimal.
                Frm_Monto.txt_filtro.Text = FormatNumber((CantidadMax - (From element In Lotes Select element.Field(Of Decimal)("Cantidad")).Sum()), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = CantidadMax
                Frm_Monto.ExistenciaLote = CantidadLoteFactura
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
                Frm_Monto.Caso = "CANTIDADLOTENC"
                Frm_Monto.Label1.Text = Txt_CodLote.Text 'Codigo de Lote
                Frm_Monto.txt_filtro.Text = FormatNumber((CantidadMax - (From element In Lotes Select element.Field(Of Decimal)("Cantidad")).Sum()), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = CantidadMax
                Frm_Monto.ExistenciaLote = CantidadLoteFactura
                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()

            End If
        Else
            FrmMensaje_SoloAceptar.Show("Cantidad de lotes alcanzada", "Información de Sistema")
        End If
    End Sub

    Public Sub AgregarNuevoLote(CantidadLote)
        ' Single quotes are doubled for the Select filter, so lot O'1 becomes 'O''1'.
        Dim ExisteRegistro() As DataRow = Lotes.Select(String.Format("Lote='{0}'", Txt_CodLote.Text.Replace("'", "''")))

        ' A repeated lot adds to its first existing row instead of creating a new one; this branch
        ' keeps Txt_CodLote and CantidadLoteFactura as they were.
        If (ExisteRegistro.Length > 0) Then

            With ExisteRegistro.First
                .Item("Cantidad") += CantidadLote
                .Item("CantidadXUndMed") += (CantidadLote * FactorUM)
            End With

            Lotes.AcceptChanges()

        Else

            Dim _dr As DataRow
            _dr = Lotes.NewRow

            _dr("NumNota") = Frm_NotaCredito.Lbl_NumNotaCredito.Text
            _dr("CodCaja") = Globales.ConfigCaja.CodCaja
            _dr("CodApertura") = Globales.CodApertura
            ' Provisional number after the note's existing LOTES rows; Confirmar renumbers the
            ' whole table anyway.
            _dr("NroLinea") = Frm_NotaCredito.DatosNotaCredito.Tables("LOTES").Rows.Count + 1
            ' 1-based position within Lotes, kept contiguous by Btn_Eliminar and used there as the
            ' key to find the selected row.
            _dr("NroLineaLote") = Lotes.Rows.Count + 1
            _dr("NroLineaNotaCred") = NLinea
            _dr("NroLineaDocBase") = NLineaFactura
            _dr("CodArticulo") = CodArticulo
            _dr("Lote") = Txt_CodLote.Text
            _dr("Cantidad") = CantidadLote
            _dr("CantidadXUndMed") = (CantidadLote * FactorUM)

            Lotes.Rows.Add(_dr)
            Lotes.AcceptChanges()

            Txt_CodLote.Text = ""
            CantidadLoteFactura = 0

        End If
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try

            If Grd_Lotes.Rows.Count = 0 Then Exit Sub

            Dim index As Integer = Grd_Lotes.CurrentRow.Index

            Dim _dr() As DataRow
            ' The row is located by its NroLineaLote value, not by grid index, so it is found
            ' regardless of grid order.
            _dr = Lotes.Select($"NroLineaLote = {Grd_Lotes.Rows(index).Cells("NroLineaLote").Value}")

            Lotes.Rows.Remove(_dr.First)
            Lotes.AcceptChanges()

            ' Renumbers the remaining rows, e.g. removing 2 from 1,2,3 leaves 1,3, which becomes
            ' 1,2.
            Dim NumCorrecto As Integer = 0
            For Each row As DataRow In Lotes.Rows
                If (row.RowState <> DataRowState.Deleted) Then
                    NumCorrecto += 1
                    row("NroLineaLote") = NumCorrecto
                End If
            Next

            Lotes.AcceptChanges()

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")

        End Try
    End Sub

    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click

        ' Snapshot of the whole credit-note DataSet, put back in the Catch if any step below
        ' throws.
        Dim _datosFactura_Copia As New DataSet
        _datosFactura_Copia = Frm_NotaCredito.DatosNotaCredito.Copy

        Try

            ' Over-assignment clears the lot code and stops; the next check then rejects any
            ' shortfall, so only an exact match proceeds.
            If ((From element In Lotes Select element.Field(Of Decimal)("Cantidad")).Sum() > CantidadMax) Then
                FrmMensaje_SoloAceptar.Show("La Cantidad asignada es mayor a la seleccionada", "Información del sistema")
                Txt_CodLote.Text = ""
                Exit Sub
            End If

            If (CantidadMax <> (From element In Lotes Select element.Field(Of Decimal)("Cantidad")).Sum()) Then
                MessageBox.Show($"Debe completar la cantidad ha asignar: {FormatNumber(CantidadMax, If(PermiteDecimal, 2, 0))}", "Información de Sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim _dr() As DataRow

            ' Removes any lots saved earlier for the same article and credit-note line, so
            ' confirming again replaces them instead of duplicating.
            _dr = Frm_NotaCredito.DatosNotaCredito.Tables("LOTES").Select($"CodArticulo='{CodArticulo.Replace("'", "''")}' and NroLineaNotaCred = {NLinea}")

            For Each row As DataRow In _dr
                Frm_NotaCredito.DatosNotaCredito.Tables("LOTES").Rows.Remove(row)
            Next

            Frm_NotaCredito.DatosNotaCredito.AcceptChanges()

            For Each row As DataRow In Lotes.Rows
                ' ImportRow copies each row's values into LOTES; the Lotes rows are Unchanged
                ' after the earlier AcceptChanges calls.
                Frm_NotaCredito.DatosNotaCredito.Tables("LOTES").ImportRow(row)
            Next

            Frm_NotaCredito.DatosNotaCredito.AcceptChanges()

            Dim NumCorrecto As Integer = 0
            ' NroLinea is rewritten as 1..n over every LOTES row, closing gaps left by the removal
            ' above.
            For Each row As DataRow In Frm_NotaCredito.DatosNotaCredito.Tables("LOTES").Rows
                If (row.RowState <> DataRowState.Deleted) Then
                    NumCorrecto += 1
                    row("NroLinea") = NumCorrecto
                End If
            Next

            Frm_NotaCredito.DatosNotaCredito.AcceptChanges()

            Lotes.AcceptChanges()

            Close()
            Dispose()

        Catch ex As Exception

            ' Replaces the note's DataSet reference with the snapshot taken before any change.
            Frm_NotaCredito.DatosNotaCredito = _datosFactura_Copia
            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click

        ' Cancel blocks closing only when the assigned total exceeds CantidadMax; a shortfall is
        ' allowed, and the note's LOTES table is not touched here.
        If ((From element In Lotes Select element.Field(Of Decimal)("Cantidad")).Sum() > CantidadMax) Then
            FrmMensaje_SoloAceptar.Show("La Cantidad asignada es mayor a la seleccionada", "Información del sistema")
            Txt_CodLote.Text = ""
            Exit Sub
        End If

        Close()
        Dispose()
    End Sub

#End Region


End Class
