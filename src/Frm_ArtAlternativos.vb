' Lets the user replace one component of a combo with alternative articles until their quantities
' add up to a target quantity, then rewrites that combo's lines in the calling document. On load
' it fetches the alternatives from the web service into DatosBusqueda and builds
' ArticulosReemplazo as an empty table with the same columns to hold the chosen articles. Adding
' goes through Frm_Monto, which asks for a quantity; AgregarArticulosReemplazo then merges that
' quantity into the chosen rows. Confirming requires the chosen quantities to sum exactly to
' cantidad, and Caso picks which document's LINE table is rewritten. The caller must set the
' public codes, cantidad, NLinea and Combo before showing the form, because Load and confirm read
' them.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_ArtAlternativos

    ''' <summary>
    ''' Full list of alternatives returned by the service; the rows added to ArticulosReemplazo are
    ''' copied from here.
    ''' </summary>
    Private DatosBusqueda As New DataSet
    ''' <summary>
    ''' Chosen replacement articles with their accumulated Cantidad; the form compares the sum of
    ''' that column against cantidad when adding and when confirming.
    ''' </summary>
    Public ArticulosReemplazo As New DataSet
    Dim DatosBuscaArticulos As New DataSet
    Public opcioncase As String
    ''' <summary>
    ''' Picks the document form that confirm writes into; the comparison goes through UCase, so
    ''' letter case does not matter, and any other value makes confirm just close the form.
    ''' </summary>
    Public Caso As String = ""
    Public CodArticulo As String = ""
    Public CodAlmacen As String = ""
    Public CodVendedor As String = ""
    Public CodCombo As String = ""
    ''' <summary>
    ''' Target total quantity to replace; adding stops once the chosen quantities sum to exactly
    ''' this value.
    ''' </summary>
    Public cantidad As Decimal = 0
    ''' <summary>
    ''' Line number of the component being replaced, matched as text against NumLineas both in the
    ''' document and in Combo.
    ''' </summary>
    Public NLinea As Integer = 0
    ''' <summary>
    ''' Combo lines that are imported back into the document after the row for NLinea is removed.
    ''' </summary>
    Public Combo As New DataTable
    Public CodListaArtAlt As String = ""
    Public PermiteDecimal As Boolean = False 'Me dice si la factura permite vender los articulos con fraccion y sin fraccion
    Private loaded As Boolean = False 'bandera de carga del formulario

    ''' <summary>
    ''' Reads CodCombo, CodArticulo and CodListaArtAlt, so these must be assigned before the form is
    ''' shown.
    ''' </summary>
    Private Sub Frm_ArtAlternativos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Atajos
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        FormatearGrid(Grd_ArtAlternativos)
        FormatearGrid(Grd_ArtCombo)
        loaded = True

        ' The service result must contain CodArtAlt, NomArticulo, Cantidad and PrecioComboDolares
        ' columns, because DarFormato and confirm look them up by name.
        DatosBusqueda = Ws.GetComboGrupoReemplazo(CodCombo, CodArticulo, CodListaArtAlt)
        ' Clone copies the tables and columns but no rows, so the chosen grid starts empty while
        ' sharing the schema that DarFormato and the Select filters expect.
        ArticulosReemplazo = DatosBusqueda.Clone

        Grd_ArtCombo.DataSource = ArticulosReemplazo.Tables(0)
        Grd_ArtAlternativos.DataSource = DatosBusqueda.Tables(0)

        ' Every column is hidden first, and DarFormato then shows only the few it names, so any
        ' extra columns from the service stay out of view.
        For i As Integer = 0 To Grd_ArtAlternativos.Columns.Count - 1
            Grd_ArtAlternativos.Columns(i).Visible = False
        Next

        For i As Integer = 0 To Grd_ArtCombo.Columns.Count - 1
            Grd_ArtCombo.Columns(i).Visible = False
        Next

        DarFormato()
    End Sub

    ''' <summary>
    ''' Both grids use the same column names because their tables share one schema; only the chosen
    ''' grid shows Cantidad, formatted with the configured number of decimals.
    ''' </summary>
    Private Sub DarFormato()
        Grd_ArtAlternativos.Columns("CodArtAlt").Visible = True
        Grd_ArtAlternativos.Columns("NomArticulo").Visible = True
        Grd_ArtAlternativos.Columns("CodArtAlt").HeaderText = "Codigo Articulo"
        Grd_ArtAlternativos.Columns("NomArticulo").HeaderText = "Nombre Articulo"

        Grd_ArtAlternativos.Columns("CodArtAlt").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_ArtAlternativos.Columns("NomArticulo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Grd_ArtCombo.Columns("CodArtAlt").Visible = True
        Grd_ArtCombo.Columns("NomArticulo").Visible = True
        Grd_ArtCombo.Columns("Cantidad").Visible = True
        Grd_ArtCombo.Columns("CodArtAlt").HeaderText = "Codigo Articulo"
        Grd_ArtCombo.Columns("NomArticulo").HeaderText = "Nombre Articulo"
        Grd_ArtCombo.Columns("Cantidad").HeaderText = "Cantidad"

        'Formatear la Cantidad
        Grd_ArtCombo.Columns("Cantidad").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
        Grd_ArtCombo.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grd_ArtCombo.Columns("CodArtAlt").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_ArtCombo.Columns("NomArticulo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_ArtCombo.Columns("Cantidad").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub Grd_ArtAlternativos_DoubleClick(sender As Object, e As EventArgs) Handles Grd_ArtAlternativos.CellDoubleClick
        AgregarArticuloAlternativo()
    End Sub

    ''' <summary>
    ''' Proceeds only while the chosen sum differs from cantidad; for example, with cantidad 3 and 1
    ''' already chosen, the quantity box is prefilled with 2.
    ''' </summary>
    Private Sub AgregarArticuloAlternativo()
        If cantidad <> ArticulosReemplazo.Tables(0).AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
            If Grd_ArtAlternativos.CurrentCell Is Nothing Then Exit Sub
            Dim Fila As Integer = Grd_ArtAlternativos.CurrentCell.RowIndex

            ' When Frm_Monto does not exist yet, it is configured and opened modally; when it
            ' exists, it is reconfigured and brought to the front without another ShowDialog call.
            If Not Frm_Monto.Created Then
                Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.Caso = "CANTIDADCOMBO"
                Frm_Monto.Label1.Text = Grd_ArtAlternativos.Rows(Fila).Cells("NomArticulo").Value
                ' Prefills the remaining quantity, using 2 decimals when fractions are allowed and
                ' 0 otherwise; cantidad 3 with 1.5 chosen gives 1.50.
                Frm_Monto.txt_filtro.Text = FormatNumber(cantidad - ArticulosReemplazo.Tables(0).AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.txt_filtro.Enabled = True
                Frm_Monto.Fila = Fila
                ' The limit passed is the full target cantidad, not the remaining amount shown in
                ' the box.
                Frm_Monto.CantidadMax = cantidad
                Frm_Monto.BringToFront()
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
                Frm_Monto.Caso = "CANTIDADCOMBO"
                Frm_Monto.Label1.Text = Grd_ArtAlternativos.Rows(Fila).Cells("NomArticulo").Value
                Frm_Monto.txt_filtro.Text = FormatNumber(cantidad - ArticulosReemplazo.Tables(0).AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")), If(PermiteDecimal, 2, 0))
                Frm_Monto.txt_filtro.Enabled = True
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.Fila = Fila
                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()
            End If
        Else
            ' Reached only when the chosen quantities already sum exactly to cantidad.
            FrmMensaje_SoloAceptar.Show("Cantidad a reemplazar alcanzada", "Información de Sistema")
        End If
    End Sub

    ''' <summary>
    ''' Takes the article from the current row of the alternatives grid, not from the row stored in
    ''' Frm_Monto.Fila; Cantidad is untyped, so the additions below are late-bound.
    ''' </summary>
    Sub AgregarArticulosReemplazo(Cantidad)
        Dim fin As Integer = 0
        fin = Grd_ArtAlternativos.CurrentRow.Index

        ' drAc finds the article in the full list, and dr checks whether it is already among the
        ' chosen rows.
        Dim drAc() As DataRow = Me.DatosBusqueda.Tables(0).Select(String.Format("CodArtAlt='{0}'", Me.Grd_ArtAlternativos.Item("CodArtAlt", fin).Value))
        Dim dr() As DataRow = Me.ArticulosReemplazo.Tables(0).Select(String.Format("CodArtAlt='{0}'", Me.Grd_ArtAlternativos.Item("CodArtAlt", fin).Value))

        ' If the article is already chosen, its quantity grows; for example, 1 already chosen plus
        ' an entered 2 gives 3, so no duplicate row is created.
        If dr.Length > 0 Then
            Dim row() As DataRow = Me.ArticulosReemplazo.Tables(0).Select(String.Format("CodArtAlt='{0}'", Me.Grd_ArtAlternativos.Item("CodArtAlt", fin).Value))
            If row.Length > 0 Then
                Dim first = row.First
                first("Cantidad") += Cantidad
            End If

            ' Commits the edit so the chosen table holds no pending row states.
            Me.ArticulosReemplazo.AcceptChanges()
        Else
            ' If the code is not in the service list, nothing is added.
            If drAc.Length > 0 Then 'Verifico que el articulo este en el detalle
                Dim rowb() As DataRow = drAc
                ' ImportRow copies the service row with its own Cantidad value, and the entered
                ' amount is added on top of that value.
                Me.ArticulosReemplazo.Tables(0).ImportRow(rowb.First) 'Copio el articulo al detalle
                Dim row() As DataRow = Me.ArticulosReemplazo.Tables(0).Select(String.Format("CodArtAlt='{0}'", Me.Grd_ArtAlternativos.Item("CodArtAlt", fin).Value))
                If row.Length > 0 Then
                    Dim first = row.First
                    first("Cantidad") += Cantidad
                End If
                Me.ArticulosReemplazo.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the chosen article selected in Grd_ArtCombo from ArticulosReemplazo; any error, such
    ''' as having no current row, is swallowed.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click
        Try
            If Grd_ArtCombo.Rows.Count <> 0 Then
                Dim fin As Integer = 0
                fin = Grd_ArtCombo.CurrentRow.Index

                Dim dr() As DataRow = ArticulosReemplazo.Tables(0).Select(String.Format("CodArtAlt='{0}'", Me.Grd_ArtCombo.Item("CodArtAlt", fin).Value))
                ArticulosReemplazo.Tables(0).Rows.Remove(dr.First)
                ArticulosReemplazo.AcceptChanges()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_agregar_Click(sender As Object, e As EventArgs) Handles btn_agregar.Click
        AgregarArticuloAlternativo()
    End Sub

    Private Sub btn_confirmar_Click(sender As Object, e As EventArgs) Handles btn_confirmar.Click
        ' Confirmation requires exact equality, so any shortfall or surplus blocks it with a
        ' message that shows the target.
        If cantidad <> ArticulosReemplazo.Tables(0).AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
            FrmMensaje_SoloAceptar.Show(String.Format("Debe completar la cantidad a reemplazar: {0}", FormatNumber(cantidad, If(PermiteDecimal, 2, 0))), "Información de Sistema")
            Exit Sub
        End If

        Select Case UCase(Caso)
            Case "FACTURA"
                'Borro el combo
                Dim dr() As DataRow = Frm_Main.DatosFactura.Tables("LINE").Select(String.Format("CodArticulo='{0}'", CodCombo))
                ' Removes only the first document line whose CodArticulo equals the combo code.
                If dr.Count > 0 Then
                    Frm_Main.DatosFactura.Tables("LINE").Rows.Remove(dr.First) 'Borro el art combo
                End If

                'Borro los artAlternativos con el NumLinea
                dr = Frm_Main.DatosFactura.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodListaArtAlt = '{1}' and CodArticulo = '{2}' and CONVERT(NumLineas,System.String) = '{3}'", CodCombo, CodListaArtAlt, CodArticulo, NLinea))
                ' Removes the document line of the component being replaced; it must match the
                ' combo, the list, the article and the line number converted to text.
                If dr.Count > 0 Then
                    Frm_Main.DatosFactura.Tables("LINE").Rows.Remove(dr.First)
                End If

                'Buscar el Nlinea en el Combo Y borrarlos para Agregar las LineasCombo
                dr = Combo.Select(String.Format("CONVERT(NumLineas,System.String)='{0}'", NLinea))
                ' Drops the replaced component from Combo so it is not imported back, and
                ' AcceptChanges commits the removal before the loop below copies the remaining
                ' rows.
                If dr.Count > 0 Then
                    Combo.Rows.Remove(dr.First)
                End If
                Combo.AcceptChanges()

                ' Every remaining combo line is copied into the document's LINE table.
                For Each rd In Combo.Rows
                    Frm_Main.DatosFactura.Tables("LINE").ImportRow(rd)
                Next

                'Asiganar numero de linea consecutivo
                Try
                    Dim F As Integer = 0
                    For i As Integer = 0 To Frm_Main.DatosFactura.Tables("LINE").Rows.Count - 1
                        If Frm_Main.DatosFactura.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                            F += 1
                            Frm_Main.DatosFactura.Tables("LINE").Rows(i)("NumLineas") = F
                        End If
                    Next
                Catch ex As Exception
                End Try

                'Agregar los ArticulosAlternativos
                For i As Integer = ArticulosReemplazo.Tables(0).Rows.Count - 1 To 0 Step -1
                    ' Walks the chosen rows from last to first and hands each article code, its
                    ' PrecioComboDolares and its Cantidad, along with the warehouse, combo and
                    ' list codes, to the invoice form's add method.
                    Frm_Main.AgregarComboFactura(ArticulosReemplazo.Tables(0).Rows(i)("CodArtAlt"), ArticulosReemplazo.Tables(0).Rows(i)("PrecioComboDolares"), CodAlmacen, "", CodCombo, ArticulosReemplazo.Tables(0).Rows(i)("Cantidad"), CodListaArtAlt, -1)
                Next

            ' Same sequence as the invoice case, applied to the quotation's LINE table and its add
            ' method.
            Case "COTIZACION"
                'Borro el combo
                Dim dr() As DataRow = Frm_Cotizacion.DatosCotizacion.Tables("LINE").Select(String.Format("CodArticulo='{0}'", CodCombo))
                If dr.Count > 0 Then
                    Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows.Remove(dr.First) 'Borro el art combo
                End If

                'Borro los artAlternativos con el NumLinea
                dr = Frm_Cotizacion.DatosCotizacion.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodListaArtAlt = '{1}' and CodArticulo = '{2}' and CONVERT(NumLineas,System.String) = '{3}'", CodCombo, CodListaArtAlt, CodArticulo, NLinea))
                If dr.Count > 0 Then
                    Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows.Remove(dr.First)
                End If

                'Buscar el Nlinea en el Combo Y borrarlos para Agregar las LineasCombo
                dr = Combo.Select(String.Format("CONVERT(NumLineas,System.String)='{0}'", NLinea))
                If dr.Count > 0 Then
                    Combo.Rows.Remove(dr.First)
                End If
                Combo.AcceptChanges()

                For Each rd In Combo.Rows
                    Frm_Cotizacion.DatosCotizacion.Tables("LINE").ImportRow(rd)
                Next

                'Asiganar numero de linea consecutivo
                Try
                    Dim F As Integer = 0
                    For i As Integer = 0 To Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows.Count - 1
                        If Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                            F += 1
                            Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows(i)("NumLineas") = F
                        End If
                    Next
                Catch ex As Exception

                End Try

                'Agregar los ArticulosAlternativos
                For i As Integer = ArticulosReemplazo.Tables(0).Rows.Count - 1 To 0 Step -1
                    Frm_Cotizacion.AgregarComboFactura(ArticulosReemplazo.Tables(0).Rows(i)("CodArtAlt"), ArticulosReemplazo.Tables(0).Rows(i)("PrecioComboDolares"), CodAlmacen, "", CodCombo, ArticulosReemplazo.Tables(0).Rows(i)("Cantidad"), CodListaArtAlt, -1)
                Next

            ' Same sequence, applied to the delivery note's LINE table.
            Case "NOTA_DE_ENTREGA"
                'Borro el combo
                Dim dr() As DataRow = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("CodArticulo='{0}'", CodCombo))
                If dr.Count > 0 Then
                    Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows.Remove(dr.First) 'Borro el art combo
                End If

                'Borro los artAlternativos con el NumLinea
                dr = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodListaArtAlt = '{1}' and CodArticulo = '{2}' and CONVERT(NumLineas,System.String) = '{3}'", CodCombo, CodListaArtAlt, CodArticulo, NLinea))
                If dr.Count > 0 Then
                    Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows.Remove(dr.First)
                End If

                'Buscar el Nlinea en el Combo Y borrarlos para Agregar las LineasCombo
                dr = Combo.Select(String.Format("CONVERT(NumLineas,System.String)='{0}'", NLinea))
                If dr.Count > 0 Then
                    Combo.Rows.Remove(dr.First)
                End If
                Combo.AcceptChanges()

                For Each rd In Combo.Rows
                    Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").ImportRow(rd)
                Next

                'Asiganar numero de linea consecutivo
                Try
                    Dim F As Integer = 0
                    For i As Integer = 0 To Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows.Count - 1
                        If Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                            F += 1
                            Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows(i)("NumLineas") = F
                        End If
                    Next
                Catch ex As Exception

                End Try

                'Agregar los ArticulosAlternativos
                For i As Integer = ArticulosReemplazo.Tables(0).Rows.Count - 1 To 0 Step -1
                    Frm_NotaDeEntrega.AgregarComboFactura(ArticulosReemplazo.Tables(0).Rows(i)("CodArtAlt"), ArticulosReemplazo.Tables(0).Rows(i)("PrecioComboDolares"), CodAlmacen, "", CodCombo, ArticulosReemplazo.Tables(0).Rows(i)("Cantidad"), CodListaArtAlt, -1)
                Next

            ' Same sequence, applied to the debit note's LINE table, except that the chosen
            ' articles go through its AgregarCombo method.
            Case "NOTA_DEBITO"
                'Borro el combo
                Dim dr() As DataRow = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("CodArticulo='{0}'", CodCombo))
                If dr.Count > 0 Then
                    Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows.Remove(dr.First) 'Borro el art combo
                End If

                'Borro los artAlternativos con el NumLinea
                dr = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodListaArtAlt = '{1}' and CodArticulo = '{2}' and CONVERT(NumLineas,System.String) = '{3}'", CodCombo, CodListaArtAlt, CodArticulo, NLinea))
                If dr.Count > 0 Then
                    Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows.Remove(dr.First)
                End If

                'Buscar el Nlinea en el Combo Y borrarlos para Agregar las LineasCombo
                dr = Combo.Select(String.Format("CONVERT(NumLineas,System.String)='{0}'", NLinea))
                If dr.Count > 0 Then
                    Combo.Rows.Remove(dr.First)
                End If
                Combo.AcceptChanges()

                For Each rd In Combo.Rows
                    Frm_NotaDebito.DatosNotaDebito.Tables("LINE").ImportRow(rd)
                Next

                'Asiganar numero de linea consecutivo
                Try
                    Dim F As Integer = 0
                    For i As Integer = 0 To Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows.Count - 1
                        If Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                            F += 1
                            Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows(i)("NumLineas") = F
                        End If
                    Next
                Catch ex As Exception

                End Try

                'Agregar los ArticulosAlternativos
                For i As Integer = ArticulosReemplazo.Tables(0).Rows.Count - 1 To 0 Step -1
                    Frm_NotaDebito.AgregarCombo(ArticulosReemplazo.Tables(0).Rows(i)("CodArtAlt"), ArticulosReemplazo.Tables(0).Rows(i)("PrecioComboDolares"), CodAlmacen, "", CodCombo, ArticulosReemplazo.Tables(0).Rows(i)("Cantidad"), CodListaArtAlt, -1)
                Next
        End Select
        ' Runs for every Caso value, including one that matched no branch, so the form always
        ' closes after a confirm that passes the quantity check.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' F2 triggers confirm and Escape triggers cancel through the buttons, so the keys follow the
    ''' same checks as the clicks.
    ''' </summary>
    Private Sub Frm_ArtAlternativos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                btn_confirmar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

End Class
