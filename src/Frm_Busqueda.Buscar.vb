' Narrows a loaded lookup list to the rows matching what the user typed, then rebinds the form's
' result grid. The rows come from the first table of DatosBusqueda, and the Caso string decides
' which one or two columns are compared against the txt_filtro text. Both DatosBusqueda and Caso
' must be set on the form before Buscar runs. Buscar returns nothing and only replaces
' Grd_Busqueda.DataSource, so every search starts again from the full unfiltered table rather than
' from the last result.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports System.Linq
Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matching is a case-insensitive substring test on trimmed text, using the column layout
    ''' chosen for the current Caso. Any row where a chosen column contains the filter is kept.
    ''' Every search re-queries the original table, so deleting characters from the filter widens
    ''' the result again.
    ''' </summary>
    Private Sub Buscar()
        ' With no data set, or a data set with no tables, there is nothing to filter. The grid is
        ' left exactly as it was and no error is shown.
        If DatosBusqueda Is Nothing OrElse DatosBusqueda.Tables.Count = 0 Then Exit Sub
        Try
            ' The filter is trimmed and lowercased once here, and each cell is trimmed and
            ' lowercased the same way below. For example, "  ABC " becomes "abc" and matches a
            ' cell holding "xAbcx". An empty filter matches every row, because every string
            ' contains the empty string.
            Dim filtro As String = txt_filtro.Text.Trim.ToLower
            ' This is the fallback used when Caso matches none of the cases below. In that case
            ' the whole first table is shown unfiltered.
            Dim dt As IEnumerable(Of DataRow) = DatosBusqueda.Tables(0).AsEnumerable

            ' Each case only picks which column indexes to test. Index 0 is the first column, so
            ' the query assumes the table was built with the searchable text at those positions.
            ' If a row has fewer columns than the index used, the DataRow indexer throws, and the
            ' error is reported by the Catch below.
            Select Case Caso
                ' Single-column search: only the second column (index 1) is compared. Cells
                ' holding DBNull turn into empty strings through ToString, so they match only an
                ' empty filter.
                Case "RETENCIONES"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Two-column search on indexes 1 and 2. Or in Visual Basic evaluates both sides,
                ' so the table needs at least three columns even when column 1 already matches.
                Case "LISTAPRECIOS"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "TIPO_CLIENTE"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' This layout tests indexes 0 and 1 instead of 1 and 2, so here the first column
                ' itself is searchable.
                Case "BUSCAR_VENDEDOR_CLIENTE"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(0).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Same 0-and-1 layout as the vendor lookup above. The later
                ' LISTA_DIRECCIONES_CLIENTE_FACTURA case uses a different layout.
                Case "LISTA_DIRECCIONES_CLIENTE"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(0).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "CAMBIAR_LISTAPRECIOS_ACTUAL_FACT"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_VENDEDOR_FACTURA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_REPARTIDOR_FACTURA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_CANAL_VENTAS_FACTURA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_MEDIO_DE_ENVIO_FACTURA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Serial-number lookup filters on indexes 1 and 2, the same as the general
                ' two-column cases.
                Case "BUSCARPRODUCTO_PORSERIAL"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_FACTURA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARCOTIZACION"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Client lookup for quotations tests indexes 0 and 1. The plain BUSCARCLIENTE case
                ' further down tests 1 and 2.
                Case "BUSCARCLIENTECOTIZACION"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(0).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "CAMBIAR_LISTAPRECIOS_ACTUAL_COT"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_VENDEDOR_COTIZACION"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_COTIZACION"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARCLIENTE_NOTA_DE_ENTREGA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(0).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_ENTREGA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_VENDEDOR_NOTA_ENTREGA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_NOTA_DE_ENTREGA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARFACTURANC"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' The column layout for this case also depends on the global
                ' Globales.CasoVentaArticulo, not only on Caso. Changing that global between
                ' searches changes which columns are searched.
                Case "BUSCARPRODUCTONC"
                    ' The value is compared as a string, so it must be exactly "1", "2" or "3" to
                    ' hit those branches.
                    Select Case Globales.CasoVentaArticulo
                        Case "1"
                            dt = From c As DataRow In DatosBusqueda.Tables(0)
                                 Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                                 Select c
                        ' Mode "2" is the only branch that searches index 1 alone. Text that
                        ' appears only in index 2 is not found in this mode.
                        Case "2"
                            dt = From c As DataRow In DatosBusqueda.Tables(0)
                                 Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                                 Select c
                        Case "3"
                            dt = From c As DataRow In DatosBusqueda.Tables(0)
                                 Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                                 Select c
                        ' Any other value, including an empty string, falls back to the same
                        ' two-column search as modes "1" and "3".
                        Case Else
                            dt = From c As DataRow In DatosBusqueda.Tables(0)
                                 Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                                 Select c

                    End Select

                Case "BUSCAR_CONCEPTO_NOTA_CREDITO_FINANCIERA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARFACTURA_NOTADEBITO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_DEBITO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_VENDEDOR_NOTA_DEBITO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_CONCEPTO_NOTA_DEBITO_FINANCIERA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARNC"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Unlike LISTA_DIRECCIONES_CLIENTE above, which tests indexes 0 and 1, this case
                ' searches index 1 only.
                Case "LISTA_DIRECCIONES_CLIENTE_FACTURA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARNCCREDITO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_WALLET"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARCLIENTE"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_CARGA_ANTICIPO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_CLIENTE_CARGA_ANTICIPO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARPASESBOVEDA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "CAJAOPERATIVA"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_EGRESO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_DOC_REIMPRESION"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCARCLIENTE_REIMPRESION_RECIBOCOBRO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Three Caso values share one branch because they use the same two-column layout.
                ' A new lot-related Caso must be added to this list, or it falls through to the
                ' unfiltered table.
                Case "BUSCARLOTES", "BUSCARLOTESNC", "BUSCARLOTES_NOTA_DEBITO"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                Case "BUSCAR_UBICACIONES"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' The three withholding document lookups share one two-column filter on indexes 1
                ' and 2.
                Case "BUSCAR_DOC_RET_IVA", "BUSCAR_DOC_RET_ISLR", "BUSCAR_DOC_RET_MUNICIPAL"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
                ' Both selection modes share one two-column filter on indexes 1 and 2. Any Caso
                ' not listed anywhere in this Select Case leaves dt as the full table.
                Case "SELECCIONAR_RRMM", "SELECCIONAR_ISLR"
                    dt = From c As DataRow In DatosBusqueda.Tables(0)
                         Where (c(1).ToString.ToString.Trim.ToLower.Contains(filtro) Or c(2).ToString.ToString.Trim.ToLower.Contains(filtro))
                         Select c
            End Select

            ' The LINQ query is deferred. Any runs it until the first match is found, and
            ' CopyToDataTable runs it again from the start. The check is needed because
            ' CopyToDataTable throws on an empty sequence.
            If dt.Any Then
                ' CopyToDataTable builds a new DataTable from the matched rows. The grid is
                ' therefore bound to a separate table, and the original DatosBusqueda table is not
                ' touched.
                Grd_Busqueda.DataSource = dt.CopyToDataTable
            Else
                ' Clone copies the schema without any rows. When nothing matches, the grid still
                ' shows the expected columns, only empty.
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0).Clone
            End If
            ' Update only repaints the grid control. The new rows come from the DataSource
            ' assignment above.
            Grd_Busqueda.Update()
        Catch ex As Exception
            ' Any failure in the filtering is reported in a critical message box titled with
            ' Globales.msg_app_error. Causes include a column index the table lacks or a failed
            ' copy. After an error the grid keeps whatever it was bound to before.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Globales.msg_app_error)
        End Try
    End Sub

End Class
