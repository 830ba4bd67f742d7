' Lets the user pick one serial or IMEI of an article from a grid and hands it to the form that
' asked for it. The caller sets Caso and the lookup fields before showing the form, because Load
' reads them once: it picks a Ws call, leaves out the codes already used on the calling document,
' and binds what is left. Load keeps the bound table in DtDisponibles, and every change to
' txt_filtro makes Buscar rebuild a filtered view over that table. Accept, Enter, F2 or a double
' click run Pasar, which writes the current row into the target form, clears Caso and closes the
' dialog.
Imports KLK_ComponentesVisuales.UI
''' <summary>
''' Dialog that lists the stock serials or IMEIs of one article, leaving out those already used on
''' the calling document. It passes the chosen code back to the form that Caso names. Caso must be
''' set before the form loads; any other value leaves the grid unbound.
''' </summary>
Public Class Frm_BusquedaSerial
    ''' <summary>
    ''' Holds the unfiltered service result. Until a Caso branch in Load fills it, it has no tables,
    ''' so Buscar's Tables(0) throws and its Catch shows the message.
    ''' </summary>
    Dim DatosBusqueda As New DataSet
    ''' <summary>
    ''' Set only at the end of Load, from the grid's DataSource, and never reassigned afterwards.
    ''' Buscar therefore always filters this full set of available rows, never the result of the
    ''' previous keystroke. It stays Nothing when no Caso branch bound a table.
    ''' </summary>
    Dim DtDisponibles As DataTable
    ''' <summary>
    ''' Load, Buscar and Pasar each test Caso against the same sixteen names. For a value outside
    ''' them, Buscar leaves the filter empty, and Pasar, if the grid had rows, would pass nothing
    ''' but still clear Caso and close.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' CodArticulo and CodigoAlmacen feed the stock lookup. NumFactura, CodigoCaja and
    ''' CodigoApertura are only read by the credit-note cases.
    ''' </summary>
    Public CodArticulo As String
    Public CodigoAlmacen As String
    Public CodigoCaja As String
    Public CodigoApertura As String
    Public NumFactura As String
    ''' <summary>
    ''' ArtSerializado and ArtIMEI decide which column is shown besides the searched one, and which
    ''' values Pasar hands on. The one the article does not carry is passed as an empty string.
    ''' </summary>
    Public ArtSerializado As Boolean
    Public ArtIMEI As Boolean
    ''' <summary>
    ''' Read only by the grouped credit-note cases.
    ''' </summary>
    Public NLineaFactura As Integer

    ''' <summary>
    ''' KeyPreview is on, so these keys reach the form even while the filter box has focus.
    ''' </summary>
    Private Sub Frm_BusquedaSerial_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only these four keys are handled here. e.Handled is never set, so every key still
        ' reaches the focused control as well.
        Select Case e.KeyCode
            Case Keys.F2
                ' PerformClick runs Btn_Aceptar_Click and so Pasar, which does nothing while the
                ' grid has no rows.
                Btn_Aceptar.PerformClick()
            ' F4 only clears the filter and keeps the dialog open. Closing is done by Esc or
            ' Btn_Cancelar.
            Case Keys.F4
                txt_filtro.Text = ""
                ' Focus goes back to the filter box so typing can resume. If the box held text,
                ' clearing it fires TextChanged, and Buscar shows every available row again.
                txt_filtro.Focus()
            Case Keys.Escape
                ' Closes without calling Pasar, so the target form receives no code.
                Me.Close()
            ' Enter accepts like F2, so a code can be picked without leaving the filter box.
            Case Keys.Return
                Btn_Aceptar.PerformClick()
        End Select
        ' Checked after the Select Case, so any key pressed while Ctrl and Alt are held moves
        ' focus to the grid, including F2 or Enter.
        If e.Control And e.Alt Then
            Grd_Busqueda.Focus()
            Grd_Busqueda.Select()
        End If
    End Sub

    ''' <summary>
    ''' Every branch follows the same steps with a different source: fetch the article's codes, take
    ''' a schema-only clone, build the list of codes already used, keep the rows not in it, bind the
    ''' result and show only the Serial and Imei columns. Names containing _NC read Frm_NotaCredito,
    ''' NOTA_ENTREGA reads Frm_NotaDeEntrega, NOTA_DEBITO reads Frm_NotaDebito, and the rest read
    ''' Frm_Main. The AGRUPADO branches add a second exclusion pass.
    ''' </summary>
    Private Sub Frm_BusquedaSerial_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Atajos visibles
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Focus set during Load has no effect because the form is not visible yet. The timer fires
        ' once after the form is shown and then puts the cursor in the filter box.
        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        FormatearGrid(Grd_Busqueda)

        Select Case Caso
            Case "BUSCAR_SERIAL"

                ' Stock serials and IMEIs of the article in the given warehouse.
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                ' Clone copies only the schema. If every code is already used, the grid still gets
                ' the Serial and Imei columns with no rows, and the column lookups below do not
                ' fail.
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                ' Holds the DataSet of Frm_Main itself, read while Load runs. Count and
                ' CopyToDataTable both run before Load ends, so invoice lines added later are not
                ' taken into account by this dialog.
                Dim NotaEntrega As New DataSet
                ' Codes already on the invoice held by Frm_Main. Its LINE table must have a Serial
                ' column.
                NotaEntrega = Frm_Main.DatosFactura

                ' Compared in upper case so a code differing only in letter case counts as used.
                ' ToUpper needs a non-null Serial on every row of both tables.
                Dim seriales = (From row In NotaEntrega.Tables("LINE") Select row.Field(Of String)("Serial").ToUpper())


                ' listaProductos is a deferred query. Count and CopyToDataTable each run it again,
                ' and each stock row scans the whole used list.
                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                ' CopyToDataTable throws on an empty sequence, so it is only called when at least
                ' one code remains.
                If listaProductos.Count > 0 Then
                    ' Worked example: the stock rows are "ab1", "CD2" and "EF3", and LINE holds
                    ' "AB1". The used list is {"AB1"}, so the upper-case test drops "ab1" and
                    ' Count is 2. The copy holds "CD2" and "EF3" in their original case, because
                    ' only the comparison is upper-cased.
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                ' From here on the grid shows dtSerialesDisponible, which is either the filtered
                ' copy or the empty clone. Load reads it back into DtDisponibles at its end.
                Grd_Busqueda.DataSource = dtSerialesDisponible

                ' Hides every column the service returns, then shows only Serial and Imei.
                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                ' Looking up a column by a name it does not hold gives Nothing, so these lines
                ' need the returned table to carry columns named exactly Serial and Imei.
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                ' In serial cases Serial is always shown and IMEI only for articles that carry
                ' one. The IMEI cases below swap this.
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                ' With Fill on both columns, the visible ones share the grid's width. When Imei is
                ' hidden, Serial takes all of it.
                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Mirror of BUSCAR_SERIAL with the roles swapped: the used codes from Frm_Main's LINE
            ' table are matched on Imei. Imei is always shown, and Serial only for serialized
            ' articles.
            Case "BUSCAR_IMEI"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_Main.DatosFactura

                ' Same exclusion as above, matched on the Imei column.
                Dim Imeis = (From row In NotaEntrega.Tables("LINE") Select row.Field(Of String)("Imei").ToUpper())

                ' Field(Of String) gives Nothing for a DBNull cell, so a stock row or LINE row
                ' without an IMEI makes ToUpper throw here. This branch needs an Imei value on
                ' every row of both tables.
                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                ' When every IMEI is already taken, the empty clone stays bound. The grid then
                ' shows headers with no rows, and Pasar exits on RowCount 0.
                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Same as BUSCAR_SERIAL, but the used codes come from the delivery note in
            ' Frm_NotaDeEntrega.
            Case "SERIAL_NOTA_ENTREGA"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                ' The LINE table of Frm_NotaDeEntrega.DatosNotaEntrega must carry a Serial column
                ' with a value on every row, since ToUpper runs on each one.
                NotaEntrega = Frm_NotaDeEntrega.DatosNotaEntrega

                Dim Seriales = (From row In NotaEntrega.Tables("LINE") Select row.Field(Of String)("Serial").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Delivery-note counterpart of BUSCAR_IMEI: Imei values found in Frm_NotaDeEntrega's
            ' LINE table are left out, and the Imei column is always shown.
            Case "IMEI_NOTA_ENTREGA"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaDeEntrega.DatosNotaEntrega

                Dim Imeis = (From row In NotaEntrega.Tables("LINE") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Used codes come from the LINE table of Frm_NotaCredito.DatosNotaCredito. NumFactura,
            ' CodigoCaja and CodigoApertura must be set along with CodArticulo, because this
            ' branch does not read CodigoAlmacen.
            Case "BUSCAR_SERIAL_NC"

                ' Credit-note cases look the codes up by invoice, till and opening instead of by
                ' warehouse.
                DatosBusqueda = Ws.BuscarSerialeImeiByFacturaNC(CodArticulo, NumFactura, CodigoCaja, CodigoApertura)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaCredito.DatosNotaCredito

                Dim Seriales = (From row In NotaEntrega.Tables("LINE") Select row.Field(Of String)("Serial").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            ' IMEI variant of BUSCAR_SERIAL_NC over the same invoice-based lookup. It leaves out
            ' Imei values already in Frm_NotaCredito's LINE table.
            Case "BUSCAR_IMEI_NC"
                DatosBusqueda = Ws.BuscarSerialeImeiByFacturaNC(CodArticulo, NumFactura, CodigoCaja, CodigoApertura)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaCredito.DatosNotaCredito

                Dim Imeis = (From row In NotaEntrega.Tables("LINE") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Debit-note cases take the used codes from Frm_NotaDebito.
            Case "SERIAL_NOTA_DEBITO"
                ' Debit notes use the warehouse lookup, like invoices and delivery notes, rather
                ' than the invoice-based lookup of the credit-note cases.
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaDebito As New DataSet
                NotaDebito = Frm_NotaDebito.DatosNotaDebito

                Dim Seriales = (From row In NotaDebito.Tables("LINE") Select row.Field(Of String)("Serial").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' IMEI variant matched on the Imei values in Frm_NotaDebito's LINE table. Serial shows
            ' only when ArtSerializado is set.
            Case "IMEI_NOTA_DEBITO"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaDebito As New DataSet
                NotaDebito = Frm_NotaDebito.DatosNotaDebito

                Dim Imeis = (From row In NotaDebito.Tables("LINE") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Grouped cases read the document's SERIAL table instead of LINE.
            Case "BUSCAR_SERIAL_AGRUPADO"

                ' Grouped cases run two exclusions one after the other: first against the SERIAL
                ' table of Frm_Main.DatosFactura, then against Frm_Seriales.DtSeriales. A code
                ' must be absent from both to stay in the grid.
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_Main.DatosFactura

                ' The SERIAL table must carry a Serial column with a value on every row, since
                ' ToUpper runs on each one.
                Dim seriales = (From row In NotaEntrega.Tables("SERIAL") Select row.Field(Of String)("Serial").ToUpper())


                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                ' Unlike the single cases, an empty first result is replaced here by an explicit
                ' schema-only clone. The second pass therefore always enumerates a table that has
                ' the Serial column.
                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                ' Second pass: also drops codes already listed in Frm_Seriales.DtSeriales, so the
                ' same code cannot be offered twice while picking several.
                Dim seriales2 = (From row In Frm_Seriales.DtSeriales Select row.Field(Of String)("Serial").ToUpper())
                ' This pass runs over the output of the first. Worked example: the stock holds A,
                ' B and C, the SERIAL table holds A, and DtSeriales holds B. The first pass keeps
                ' B and C, and this one keeps only C.
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not seriales2.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                      Select productoRow
                ' CopyToDataTable again needs at least one row. With none left, a clone keeps the
                ' columns, so the Serial and Imei lookups below still find them.
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' IMEI counterpart of BUSCAR_SERIAL_AGRUPADO: both passes, against Frm_Main's SERIAL
            ' table and against Frm_Seriales.DtSeriales, compare upper-cased Imei values.
            Case "BUSCAR_IMEI_AGRUPADO"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_Main.DatosFactura

                Dim Imeis = (From row In NotaEntrega.Tables("SERIAL") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                ' DtSeriales needs an Imei column with a value on every row, since ToUpper runs on
                ' each one.
                Dim Imeis2 = (From row In Frm_Seriales.DtSeriales Select row.Field(Of String)("Imei").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Imeis2.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Delivery-note grouped case. The first pass reads Frm_NotaDeEntrega's SERIAL table,
            ' and the second uses Frm_Seriales.DtSeriales. That is the same form the invoice
            ' grouped cases use, and the one Pasar writes to for this Caso.
            Case "SERIAL_AGRUPADO_NOTA_ENTREGA"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaDeEntrega.DatosNotaEntrega

                Dim Seriales = (From row In NotaEntrega.Tables("SERIAL") Select row.Field(Of String)("Serial").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                Dim Seriales2 = (From row In Frm_Seriales.DtSeriales Select row.Field(Of String)("Serial").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Seriales2.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' IMEI counterpart over the same two sources, with Serial shown only when
            ' ArtSerializado is set.
            Case "IMEI_AGRUPADO_NOTA_ENTREGA"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaDeEntrega.DatosNotaEntrega

                Dim Imeis = (From row In NotaEntrega.Tables("SERIAL") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                Dim Imeis2 = (From row In Frm_Seriales.DtSeriales Select row.Field(Of String)("Imei").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Imeis2.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Credit-note grouped case. The first pass runs against Frm_NotaCredito's SERIAL table
            ' and the second against Frm_SerialesNC.DtSeriales, which is also where Pasar sends
            ' the chosen code.
            Case "BUSCAR_SERIAL_AGRUPADO_NC"

                ' Also narrows the lookup to the invoice line NLineaFactura.
                DatosBusqueda = Ws.BuscarSerialeImeiByFacturaNCAgrupado(CodArticulo, NumFactura, CodigoCaja, CodigoApertura, NLineaFactura)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaCredito.DatosNotaCredito

                Dim Seriales = (From row In NotaEntrega.Tables("SERIAL") Select row.Field(Of String)("Serial").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                ' Codes already picked in Frm_SerialesNC are dropped here.
                Dim Seriales2 = (From row In Frm_SerialesNC.DtSeriales Select row.Field(Of String)("Serial").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Seriales2.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            ' Same invoice-line lookup as BUSCAR_SERIAL_AGRUPADO_NC, with both passes matched on
            ' Imei.
            Case "BUSCAR_IMEI_AGRUPADO_NC"
                DatosBusqueda = Ws.BuscarSerialeImeiByFacturaNCAgrupado(CodArticulo, NumFactura, CodigoCaja, CodigoApertura, NLineaFactura)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaEntrega As New DataSet
                NotaEntrega = Frm_NotaCredito.DatosNotaCredito

                Dim Imeis = (From row In NotaEntrega.Tables("SERIAL") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                Dim Imeis2 = (From row In Frm_SerialesNC.DtSeriales Select row.Field(Of String)("Imei").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Imeis2.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Debit-note grouped case: a warehouse lookup, a first pass against Frm_NotaDebito's
            ' SERIAL table, and a second against Frm_SerialesNotaDebito.DtSeriales, the form Pasar
            ' writes to for this Caso.
            Case "SERIAL_AGRUPADO_NOTA_DEBITO"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaDebito As New DataSet
                NotaDebito = Frm_NotaDebito.DatosNotaDebito

                Dim Seriales = (From row In NotaDebito.Tables("SERIAL") Select row.Field(Of String)("Serial").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Seriales.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                ' Codes already picked in Frm_SerialesNotaDebito are dropped here.
                Dim Seriales2 = (From row In Frm_SerialesNotaDebito.DtSeriales Select row.Field(Of String)("Serial").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Seriales2.Contains(productoRow.Field(Of String)("Serial").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = True
                Grd_Busqueda.Columns("Imei").Visible = ArtIMEI

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' IMEI counterpart over the same sources. Serial is shown only when ArtSerializado is
            ' set.
            Case "IMEI_AGRUPADO_NOTA_DEBITO"
                DatosBusqueda = Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodigoAlmacen)

                Dim dtSerialesDisponible As New DataTable
                dtSerialesDisponible.TableName = "SerialesDisponibles"
                dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()


                Dim NotaDebito As New DataSet
                NotaDebito = Frm_NotaDebito.DatosNotaDebito

                Dim Imeis = (From row In NotaDebito.Tables("SERIAL") Select row.Field(Of String)("Imei").ToUpper())

                Dim listaProductos = From productoRow In DatosBusqueda.Tables(0)
                                     Where Not Imeis.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                     Select productoRow

                If listaProductos.Count > 0 Then
                    dtSerialesDisponible = listaProductos.CopyToDataTable()
                Else
                    dtSerialesDisponible = DatosBusqueda.Tables(0).Clone()
                End If

                Dim Imeis2 = (From row In Frm_SerialesNotaDebito.DtSeriales Select row.Field(Of String)("Imei").ToUpper())
                Dim ListaProductos2 = From productoRow In dtSerialesDisponible
                                      Where Not Imeis2.Contains(productoRow.Field(Of String)("Imei").ToUpper())
                                      Select productoRow
                If ListaProductos2.Count > 0 Then

                    dtSerialesDisponible = ListaProductos2.CopyToDataTable()
                Else
                    dtSerialesDisponible = dtSerialesDisponible.Clone()
                End If

                Grd_Busqueda.DataSource = dtSerialesDisponible

                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                Next
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                Grd_Busqueda.Columns("Serial").Visible = ArtSerializado
                Grd_Busqueda.Columns("Imei").Visible = True

                Grd_Busqueda.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End Select

        ' TryCast gives Nothing instead of throwing when the grid holds no DataTable, as happens
        ' after an unmatched Caso.
        DtDisponibles = TryCast(Grd_Busqueda.DataSource, DataTable)
        ' No row shows as selected when the dialog opens.
        Grd_Busqueda.ClearSelection()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from a filtered view on every keystroke. The view is over
    ''' the table Load bound, with the used codes already left out.
    ''' </summary>
    Private Sub Buscar()
        Try
            ' A new view is built on each call, so no filter from an earlier keystroke carries
            ' over.
            Dim dv As New DataView
            Dim filtro As String = String.Empty
            ' The binary If takes DtDisponibles unless it is Nothing. The view therefore starts
            ' from the rows Load kept after exclusion, not from the grid's current source, which
            ' after the first call is an earlier view.
            dv.Table = If(DtDisponibles, DatosBusqueda.Tables(0))
            Dim Criterio As String = txt_filtro.Text
            ' These characters have meaning inside a RowFilter LIKE literal: * and % are
            ' wildcards, brackets enclose a literal, and a quote ends the string. Only text
            ' containing one of them goes through EscapeLikeValueWildcards before being placed in
            ' the filter.
            If Criterio.Contains("*") Or Criterio.Contains("%") Or Criterio.Contains("[") Or Criterio.Contains("]") Or Criterio.Contains("'") Then
                Criterio = EscapeLikeValueWildcards(Criterio)
            End If
            ' Every known Caso uses the same filter. For any other value filtro stays empty and
            ' the view shows all rows.
            Select Case Caso
                Case "BUSCAR_SERIAL", "BUSCAR_IMEI", "BUSCAR_SERIAL_NC", "BUSCAR_IMEI_NC", "SERIAL_NOTA_ENTREGA", "IMEI_NOTA_ENTREGA", "SERIAL_NOTA_DEBITO", "IMEI_NOTA_DEBITO", "BUSCAR_SERIAL_AGRUPADO", "BUSCAR_IMEI_AGRUPADO", "BUSCAR_SERIAL_AGRUPADO_NC", "BUSCAR_IMEI_AGRUPADO_NC", "SERIAL_AGRUPADO_NOTA_ENTREGA", "IMEI_AGRUPADO_NOTA_ENTREGA", "SERIAL_AGRUPADO_NOTA_DEBITO", "IMEI_AGRUPADO_NOTA_DEBITO"
                    ' The text is matched anywhere in either column. Typing 35A gives "Imei LIKE
                    ' '%35A%' OR Serial LIKE '%35A%'", and an empty box gives '%%'.
                    filtro = String.Format("Imei LIKE '%{0}%' OR Serial LIKE '%{1}%'", Criterio, Criterio)
            End Select
            ' An empty filtro clears RowFilter, and the view shows every row of its table.
            dv.RowFilter = filtro
            ' Binding the DataView replaces the table Load bound.
            Grd_Busqueda.DataSource = dv
            Grd_Busqueda.Update()
        Catch ex As Exception
            ' Any failure, such as a missing table or a filter the expression parser rejects, is
            ' shown in a message. Because RowFilter throws before the DataSource line, the grid
            ' keeps its previous source.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub


    ''' <summary>
    ''' Cells are read by column name, so this works the same whether the grid is bound to Load's
    ''' table or to Buscar's view. By Caso, the Serial and Imei values go to one of five target
    ''' forms.
    ''' </summary>
    Private Sub Pasar()
        ' With no rows there is no current row to read, so nothing is passed and the dialog stays
        ' open.
        If Grd_Busqueda.RowCount = 0 Then
            Exit Sub
        End If
        Dim NumRow As Double
        NumRow = Grd_Busqueda.CurrentCell.RowIndex
        Select Case Caso
            ' The four non-grouped serial cases share one target, whichever document they read
            ' their used codes from.
            Case "BUSCAR_SERIAL", "BUSCAR_SERIAL_NC", "SERIAL_NOTA_ENTREGA", "SERIAL_NOTA_DEBITO"
                ' The chosen code is written into Frm_VerificarSerial and its Accept button is
                ' clicked, so the check runs there before this dialog closes.
                Frm_VerificarSerial.txt_serial.Text = Grd_Busqueda.CurrentRow.Cells("Serial").Value
                Frm_VerificarSerial.Imei = Grd_Busqueda.CurrentRow.Cells("Imei").Value
                Frm_VerificarSerial.Btn_Aceptar.PerformClick()
            ' Mirror for IMEI: the IMEI goes into the text box, and the serial is passed alongside
            ' it.
            Case "BUSCAR_IMEI", "BUSCAR_IMEI_NC", "IMEI_NOTA_ENTREGA", "IMEI_NOTA_DEBITO"
                Frm_VerificarImei.txt_imei.Text = Grd_Busqueda.CurrentRow.Cells("Imei").Value
                Frm_VerificarImei.Serial = Grd_Busqueda.CurrentRow.Cells("Serial").Value
                Frm_VerificarImei.Btn_Aceptar.PerformClick()
            ' Worked example: with ArtSerializado False and ArtIMEI True, a row with an empty
            ' Serial and Imei X1 puts X1 in Txt_Serial and calls AgregarSerial("", "X1"). With
            ' both flags True, Txt_Serial gets the serial, and both values are passed.
            Case "BUSCAR_SERIAL_AGRUPADO", "BUSCAR_IMEI_AGRUPADO", "SERIAL_AGRUPADO_NOTA_ENTREGA", "IMEI_AGRUPADO_NOTA_ENTREGA"
                ' Articles without a serial put the IMEI in the text box instead.
                Frm_Seriales.Txt_Serial.Text = If(ArtSerializado, Grd_Busqueda.CurrentRow.Cells("Serial").Value, Grd_Busqueda.CurrentRow.Cells("Imei").Value) 'Agregado para que pueda ser ingresado el IMEI en articulos que solo tengan IMEI.
                ' Passes an empty string for the part the article does not carry.
                Frm_Seriales.AgregarSerial(If(ArtSerializado, Grd_Busqueda.CurrentRow.Cells("Serial").Value, ""), If(ArtIMEI, Grd_Busqueda.CurrentRow.Cells("Imei").Value, ""))
            Case "BUSCAR_SERIAL_AGRUPADO_NC", "BUSCAR_IMEI_AGRUPADO_NC"
                ' Same choice of values as the grouped invoice case, sent to Frm_SerialesNC, the
                ' form whose DtSeriales Load filtered against.
                Frm_SerialesNC.Txt_Serial.Text = If(ArtSerializado, Grd_Busqueda.CurrentRow.Cells("Serial").Value, Grd_Busqueda.CurrentRow.Cells("Imei").Value)
                Frm_SerialesNC.AgregarSerial(If(ArtSerializado, Grd_Busqueda.CurrentRow.Cells("Serial").Value, ""), If(ArtIMEI, Grd_Busqueda.CurrentRow.Cells("Imei").Value, ""))
            Case "SERIAL_AGRUPADO_NOTA_DEBITO", "IMEI_AGRUPADO_NOTA_DEBITO"
                ' Same choice again, sent to Frm_SerialesNotaDebito, whose DtSeriales Load
                ' filtered against.
                Frm_SerialesNotaDebito.Txt_Serial.Text = If(ArtSerializado, Grd_Busqueda.CurrentRow.Cells("Serial").Value, Grd_Busqueda.CurrentRow.Cells("Imei").Value)
                Frm_SerialesNotaDebito.AgregarSerial(If(ArtSerializado, Grd_Busqueda.CurrentRow.Cells("Serial").Value, ""), If(ArtIMEI, Grd_Busqueda.CurrentRow.Cells("Imei").Value, ""))
        End Select
        ' With Caso empty, Load binds nothing, so the caller has to set it again before the next
        ' opening. Cancel and Esc leave it as it was.
        Caso = ""
        ' Closing comes after the hand-off, so the target form's Accept handler or AgregarSerial
        ' has already run when the dialog closes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pasar reads CurrentRow rather than e.RowIndex, so a double click on a header still passes
    ''' whichever row is current.
    ''' </summary>
    Private Sub Grd_Busqueda_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Busqueda.CellDoubleClick
        Pasar()
    End Sub

    ''' <summary>
    ''' Also reached from F2 and Enter through PerformClick in KeyDown.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Pasar()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' If the box held text, clearing it fires TextChanged, so Buscar runs once more before the
        ' form closes.
        txt_filtro.Text = ""
        txt_filtro.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires on every actual change to the text, typed or set in code. F4 and Btn_Cancelar
    ''' therefore also trigger a rebuild when the box was not already empty.
    ''' </summary>
    Private Sub txt_Buscar_TextChanged(sender As Object, e As EventArgs) Handles txt_filtro.TextChanged
        Buscar()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopped first so the focus is moved only once.
        Timer1.Stop()
        Me.Select()
        txt_filtro.Focus()
    End Sub

End Class
