Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports EVSAZA.GReader

Partial Public Class Promociones

    Private Sub AplicarPromocionIndividual(RowPromoHDR As DataRow, DTPromoLine As DataTable, ByRef GoToFinal As Boolean)

        Dim ListaPrecioSelect = ""

        'SI ES SOLO A LISTAS DE PRECIOS
        If CBool(RowPromoHDR("SoloaListasPrecio")) Then
            Dim ListasPrecioConsiderar = Split(RowPromoHDR("ListasPrecios"), ";")
            ' If the item's price list is not among the promotion's lists, ListaPrecioSelect stays
            ' empty.
            If ListasPrecioConsiderar.Contains(DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")) Then
                ListaPrecioSelect = DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")
            End If
        End If

        'SE AGREGA AL DETALLE, por lo tanto es nuevo contabiliza uno 
        If Not Existe(DatosArticulos.Tables(0).Rows(0)("CodArticulo"), Almacen.CodigoAlmacen, GCodigoCombo, ListaPrecioSelect) Then

#Region "DETALLE NO EXISTE POR LO TANTO NUEVO"

            ' The last tier row is used, so DTPromoLine must hold at least one row.
            Dim PosUltimaLineaPromo As Integer = DTPromoLine.Rows.Count - 1

            If DTPromoLine.Rows(PosUltimaLineaPromo)("CantidadVenta") = 1 Then 'La promoción se aplica a la unidad
                GModPromocion = 0
                GCantidadLlevar = DTPromoLine.Rows(PosUltimaLineaPromo)("CantidadVenta") '1
                ' This is the unit price before tax. For example, PrecioPagar 11.6 with
                ' Porcimpuesto 16 gives 10 USD, which is then converted with the exchange rate.
                DatosArticulos.Tables(0).Rows(0)("PrecioUSD") = DTPromoLine.Rows(PosUltimaLineaPromo)("PrecioPagar") / (1 + (CDec(DatosArticulos.Tables(0).Rows(0)("Porcimpuesto")) / 100)) / DTPromoLine.Rows(PosUltimaLineaPromo)("CantidadVenta")
                DatosArticulos.Tables(0).Rows(0)("Precio") = DatosArticulos.Tables(0).Rows(0)("PrecioUSD") * ConfigPOS.TasaCambio.TasaUsd
                GPorcDescPro = 0
                PorcDesPromoSC = 0
                GCantidadPagar = 1
            Else
                GModPromocion = 1
                GPorcDescPro = 0
                PorcDesPromoSC = 0
                GCantidadLlevar = DTPromoLine.Rows(PosUltimaLineaPromo)("CantidadVenta")
                GCantidadPagar = 1
            End If

#End Region

        Else

#Region "EL DETALLE EXISTE POR LO TANTO SE RECALCULA SOLO SI NO SE CUMPLEN LAS CONDICIONES"

            Dim RowReferenciaDetalle As DataRow()
            RowReferenciaDetalle = DatosDocumento.Tables("LINE").Select(String.Format("CodArticulo='{0}' AND CodCombo='{1}' AND CodPromocion='{2}'", DatosArticulos.Tables(0).Rows(0)("CodArticulo"), GCodigoCombo, RowPromoHDR("Codigo")))

            If RowReferenciaDetalle.Length = 0 Then
                GModPromocion = 1
                GPorcDescPro = 0
                PorcDesPromoSC = 0
                GCantidadLlevar = DTPromoLine.Rows(0)("CantidadVenta")
                GCantidadPagar = 1
                Exit Sub
            Else

                ' The matched line is copied into a detached table so its values survive removing
                ' the originals. Each pass adds ItemArray, a copy of the values, so the same
                ' template row can be reused.
                Dim DTRowReferenciaDetalle As DataTable = DatosDocumento.Tables("LINE").Clone
                DTRowReferenciaDetalle.ImportRow(RowReferenciaDetalle.First)
                Dim RowReferencia As DataRow = DTRowReferenciaDetalle.Rows(0)
                RowReferencia("NumFactura") = NumDoc
                RowReferencia("NumLineas") = DatosDocumento.Tables("LINE").Rows.Count + 1
                ' For example, existing lines holding 3 units give 4.
                Dim CantidadActual As Decimal = RowReferenciaDetalle.Sum(Function(r) r("Cantidad")) + 1 '1 Es de la Unidad nueva que se esta agregando (Ej: Compro 3 mas el llevar 1 más)

                'ELIMINANDO DETALLE  EXISTENTE
                For Each rowtmp As DataRow In RowReferenciaDetalle
                    EliminarLineasRelacionadas(rowtmp("NumLineas"))
                    DatosDocumento.Tables("LINE").Rows.Remove(rowtmp)
                Next

                DatosDocumento.AcceptChanges()
                ReenumerarLineas()

                'AGREGANDO DETALLE
                While CantidadActual > 0
                    Dim Bool = False
                    ' The first tier whose CantidadVenta fits is taken, so the row order of
                    ' DTPromoLine decides which tier wins.
                    For Each row As DataRow In DTPromoLine.Rows
                        ' The CantidadVenta > 0 check keeps zero-size tiers out of the Mod.
                        If CantidadActual >= row("CantidadVenta") And row("CantidadVenta") > 0 Then
                            ' This takes the largest multiple of the tier size. For example, 7
                            ' units with CantidadVenta 3 gives a line of 6 and leaves 1 for the
                            ' next pass, so GModPromocion below is always 0.
                            RowReferencia("Cantidad") = CantidadActual - (CantidadActual Mod row("CantidadVenta"))
                            GModPromocion = CDec(RowReferencia("Cantidad")) Mod row("CantidadVenta") '0 
                            RecalcularPrecioPromo(RowReferencia, row)
                            Bool = True
                            Exit For
                        End If
                    Next
                    ' No tier fits the remainder, so all of it goes on one normal-price line and
                    ' the loop ends.
                    If Not Bool Then
                        Dim lastPosLine As Integer = DTPromoLine.Rows.Count - 1
                        RowReferencia("Cantidad") = CantidadActual
                        GModPromocion = CDec(RowReferencia("Cantidad")) Mod DTPromoLine.Rows(lastPosLine)("CantidadVenta")
                        GCantidadLlevar = DTPromoLine.Rows(lastPosLine)("CantidadVenta")
                        RecalcularPrecioNormal(RowReferencia)
                    End If
                    RowReferencia("NumLineas") = DatosDocumento.Tables("LINE").Rows.Count + 1
                    DatosDocumento.Tables("LINE").Rows.Add(RowReferencia.ItemArray)
                    CantidadActual -= CDec(RowReferencia("Cantidad"))
                End While

                ' This is only set when existing lines were rebuilt here; the other branches leave
                ' the caller's value unchanged.
                GoToFinal = True

                DatosDocumento.AcceptChanges()

            End If

#End Region

        End If


    End Sub

    Private Sub AplicarPromocionAcumulada(RowPromoHDR As DataRow, DTPromoLine As DataTable)


        ' Lines of every article under this promotion and combo are counted together, so mixed
        ' articles add toward one tier.
        Dim arrayData As DataRow() = DatosDocumento.Tables("LINE").Select($"CodPromocion='{RowPromoHDR("Codigo")}' AND CodCombo='{GCodigoCombo}'")
        Dim CantidadActual As Decimal = arrayData.Sum(Function(r) r("Cantidad")) + 1 '1 Es de la Unidad nueva que se esta agregando (Ej: Compro 3 mas el llevar 1 más)


        Dim DTagrupado As DataTable = DatosDocumento.Tables("LINE").Clone()

        ''agrupando articulos existentes en documento detallado
        For Each linea As DataRow In arrayData
            Dim row = linea
            'Si esta en la configuracion...
            Dim arrayItemxArticulo As DataRow() = DTagrupado.Select(String.Format("CodArticulo='{0}'", linea("CodArticulo")))
            If Not arrayItemxArticulo.Length > 0 Then
                'NO esta en la configuracion
                Dim Cantidad = (From c In arrayData
                                Where c("CodArticulo") = row("CodArticulo")
                                Select c.Field(Of Decimal)("Cantidad")
                    ).Sum()

                ' row is the document line itself, not a copy, so its Cantidad is overwritten with
                ' the article total. CantidadActual was already summed above, and the line is
                ' removed further down.
                row("Cantidad") = Cantidad
                DTagrupado.ImportRow(row)

            End If
        Next


        ''el articulo a evaluar debe ser agrupado
        Dim arrayItemxArticulo1 As DataRow() = DTagrupado.Select(String.Format("CodArticulo='{0}'", DatosArticulos.Tables(0).Rows(0)("CodArticulo")))
        ' The new unit is added to its article's grouped row, or CrearNuevaLineaArticulo is called
        ' when there is none.
        If arrayItemxArticulo1.Length > 0 Then
            'Esta en la configuracion y se aumenta en uno en la cantidad
            Dim fila = arrayItemxArticulo1.First()
            fila("Cantidad") += 1
        Else
            'No hay ningun Igual en la promocion
            CrearNuevaLineaArticulo(DTagrupado)
        End If

        ' ELIMINAR TODO EL DETALLE RELACIONADO A LA PROMOCION
        For Each line2 As DataRow In arrayData
            EliminarLineasRelacionadas(line2("NumLineas"))
            DatosDocumento.Tables("LINE").Rows.Remove(line2)
        Next
        ReenumerarLineas()


        While CantidadActual > 0

            ' This works on a copy so trimming does not touch DTagrupado; only what is actually
            ' written to LINE is subtracted from it below.
            Dim LineCompletePromotion = DTagrupado.Copy

            'Verificar si se cumple la promocion al menos para 1
            Dim BoolAux = False
            For Each rowtabla As DataRow In DTPromoLine.Rows
                If CantidadActual >= rowtabla("CantidadVenta") And rowtabla("CantidadVenta") > 0 Then
                    ''CONDICION DE LA CANTIDAD (LLevar) PARA EL DESCUENTO EN CAMBIO EL MULTIPLICADOR SUCEDE CON LAS CANTIDADES EN EXCESO
                    'TOMAR LA CANTIDAD QUE SE ESTA EVALUANDO Y APLICAR MODULO.
                    'LA CANTIDAD A ELIMINAR DEL DETALLE SIGUIENTE
                    While LineCompletePromotion.AsEnumerable.Sum(Function(s) s.Field(Of Decimal)("Cantidad")) Mod rowtabla("CantidadVenta") > 0
                        Dim RowItemCompleteP = LineCompletePromotion.Rows(LineCompletePromotion.Rows.Count - 1)
                        RowItemCompleteP("Cantidad") -= 1
                        If LineCompletePromotion.Rows(LineCompletePromotion.Rows.Count - 1)("Cantidad") = 0 Then
                            LineCompletePromotion.Rows.RemoveAt(LineCompletePromotion.Rows.Count - 1)
                            LineCompletePromotion.AcceptChanges()
                        End If
                    End While

                    For Each fila As DataRow In LineCompletePromotion.Rows
                        GModPromocion = 0
                        GCantidadLlevar = rowtabla("CantidadVenta")
                        RecalcularPrecioPromo(fila, rowtabla)
                        fila("NumLineas") = DatosDocumento.Tables("LINE").Rows.Count + 1
                        DatosDocumento.Tables("LINE").ImportRow(fila)
                    Next
                    BoolAux = True
                    Exit For
                End If
            Next

            ' No tier fits what is left, so each remaining row gets the normal price of its own
            ' price list.
            If Not BoolAux Then
                'No hay condiciones para hacer promociones, sumar las diferencias de precio ej: llevas 10 unidades en promoción 5, y 3 en promocion 4, y solo se ha vendido una de la promocion 5 y ninguna de la promocion 3 y ahora se va a vender 6 mas de la promocion 3
                'se deberian cargar las 5 de la promocion 5 y 1 de la promocion 3. el contador dice que ha vendido 8 unidades la promocion anterior por lo tanto, se debe calcular el modulo del contador por la cantidad solicitada de la promocion 3 (8/4 = 2, por ende se debe tomar una unidad (8/5= 3,2 por lo tanto se debe tomar 3 unidades de la promocion 3)
                Dim indexRemove = DTPromoLine.Rows.Count - 1
                GCantidadLlevar = DTPromoLine.Rows(indexRemove)("CantidadVenta")
                'retirando unidades de promocion mas baja




                For Each row As DataRow In LineCompletePromotion.Rows
                    'verificar PrecioporUnidadinversa
                    GModPromocion = CDec(row("Cantidad")) Mod GCantidadLlevar
                    Dim DAp = New DataSet
                    DAp = Ws.GetArticuloConsultaPrecioByListaPrecio(row("CodArticulo"), row("CodigoListaPrecio"))
                    RecalcularPrecioNormalAgrupado(row, DAp)
                    row("NumLineas") = DatosDocumento.Tables("LINE").Rows.Count + 1
                    DatosDocumento.Tables("LINE").ImportRow(row)
                Next
            End If

            'Eliminar del detalle de cada artículo, las unidades sumadas al contador 
            For index As Integer = LineCompletePromotion.Rows.Count - 1 To 0 Step -1

                Dim arrayItemxArticulo As DataRow() = DTagrupado.Select(String.Format("CodArticulo='{0}'", LineCompletePromotion.Rows(index)("CodArticulo")))
                Dim fila = arrayItemxArticulo.First
                fila("Cantidad") -= LineCompletePromotion.Rows(index)("Cantidad")
                If arrayItemxArticulo.First()("Cantidad") = 0 Then
                    DTagrupado.Rows.Remove(arrayItemxArticulo.First)
                    DTagrupado.AcceptChanges()
                End If

            Next

            DTagrupado.AcceptChanges()


            ' CantidadActual and DTagrupado shrink by the same amount each pass, which is what
            ' ends the loop.
            CantidadActual -= LineCompletePromotion.AsEnumerable.Sum(Function(s) s("Cantidad"))
            DatosDocumento.AcceptChanges()
        End While


    End Sub

End Class
