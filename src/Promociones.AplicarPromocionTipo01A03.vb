' Works out the promotion discount for an article about to be added to a sales document, treating
' the addition as one more unit, for promotion types 01, 02 and 03. The results go into shared
' fields (GTienePromocion, CodPromocion, GModPromocion, GPorcDescPro, PorcDesPromoSC,
' GCantidadLlevar, GCantidadPagar) for the rest of the class to read. Each AplicarPromocionTipo
' routine may first show the promotion message through NotificacionBallon. Types 01 and 02 then
' use Existe to check whether the document's LINE table already has a non-deleted line for the
' same article, warehouse, combo and, when it applies, price list. If it does, Cantidad + 1 on the
' matching grid row is measured against that row's Cantidadllevar; if not, the first unit gets
' starting values. Type 03 skips the lookup and applies the line's percentage directly.
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports System.Math

Partial Public Class Promociones

    ''' <summary>
    ''' Returns True as soon as a non-deleted row of DatosDocumento's LINE table matches the keys.
    ''' Warehouse and price list join the filter only when they are not blank. CodCombo is always
    ''' part of the filter, so an empty combo matches only lines whose CodCombo is ''.
    ''' </summary>
    Public Function Existe(ByVal IdArticulo As String, Optional ByVal Almacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaPrecio As String = "") As Boolean
        Dim ins As String = ""
        ' Values are inserted between single quotes as given, so the filter only works for codes
        ' that contain no quote character.
        ins = String.Format("(CodArticulo = '{0}') ", IdArticulo)
        If Len(Trim(Almacen)) > 0 Then
            ins += String.Format("And CodigoAlmacen = '{0}' ", Almacen)
        End If
        ins += String.Format("and CodCombo = '{0}' ", CodCombo)
        If Len(Trim(CodListaPrecio)) > 0 Then
            ins += String.Format("and CodigoListaPrecio = '{0}' ", CodListaPrecio)
        End If
        ' The row's own state is checked below, so a line marked Deleted never counts as existing.
        Dim filasEncontradas As DataRow() = DatosDocumento.Tables("LINE").Select(ins)
        For Each fila As DataRow In filasEncontradas
            Dim fil As Integer = DatosDocumento.Tables("LINE").Rows.IndexOf(fila)
            If DatosDocumento.Tables("LINE").Rows(fil).RowState <> DataRowState.Deleted Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows MsgPromocion on the balloon of whichever of the three known forms has the same name as
    ''' Formulario; for any other form nothing is shown.
    ''' </summary>
    Private Sub NotificacionBallon()


        Select Case Formulario.Name
            Case Frm_Main.Name
                Frm_Main.LLamarGlobo(Formulario, MsgPromocion, "Información de sistema", FormActivo, False)
            Case Frm_Cotizacion.Name
                Frm_Cotizacion.LLamarGlobo(Formulario, MsgPromocion, "Información de sistema", FormActivo, False)
            Case Frm_NotaDeEntrega.Name
                Frm_NotaDeEntrega.LLamarGlobo(Formulario, MsgPromocion, "Información de sistema", FormActivo, False)
        End Select
        ' The message is cleared whether or not a balloon was shown, so a later call does not show
        ' it again.
        MsgPromocion = ""

    End Sub

    ''' <summary>
    ''' Buy-Cantidadllevar, pay-CantidadPagar promotion: GPorcDescPro becomes the share of free
    ''' units in the line's new quantity, and GModPromocion becomes that quantity modulo the group
    ''' size.
    ''' </summary>
    Private Sub AplicarPromocionTipo01(ByVal RowPromoHDR As DataRow, ByVal DTPromoLine As DataTable, ByRef grd_articulos As DataGridView)

        ' During a recalculation (GRecalculoPromo) the message is suppressed, so it does not pop
        ' up again for lines already priced.
        If Not GRecalculoPromo Then
            MsgPromocion = "El producto seleccionado esta en promoción: " & RowPromoHDR.Item("MensajePromo")
            NotificacionBallon()
        End If

        GTienePromocion = UCase(RowPromoHDR.Item("CodTipoPromo"))
        CodPromocion = RowPromoHDR.Item("Codigo")

        'Verificar si la promoción aplica la lista de precios del producto
        Dim inChar As String = ""
        Dim Lista() As String

        ' If the promotion is limited to price lists but the article's list is not one of them,
        ' inChar stays empty and the lookups below ignore the price list.
        If RowPromoHDR.Item("SoloaListasPrecio") Then
            Lista = Split(RowPromoHDR.Item("ListasPrecios"), ";")
            If Lista.Contains(DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")) Then
                inChar = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")
            End If
        End If
        ' Without an existing line this is the first unit, which takes the Else branch at the end:
        ' no discount and a remainder of 1.
        If Existe(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo"), Almacen.CodigoAlmacen, GCodigoCombo, inChar) Then
            Dim fila As Integer
            Dim filas() As DataGridViewRow
            ' Lista is only read in the second query, which runs only when inChar was set, and in
            ' that case Lista was filled above.
            If inChar = "" Then
                filas = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                         Where Row.Cells("CodArticulo").Value = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") AndAlso Row.Cells("CodCombo").Value = GCodigoCombo AndAlso Row.Cells("CodigoAlmacen").Value = Almacen.CodigoAlmacen
                         Select Row).ToArray()
            Else
                filas = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                         Where Row.Cells("CodArticulo").Value = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") AndAlso Row.Cells("CodCombo").Value = GCodigoCombo AndAlso Row.Cells("CodigoAlmacen").Value = Almacen.CodigoAlmacen AndAlso Lista.Contains(Row.Cells("CodigoListaPrecio").Value)
                         Select Row).ToArray()
            End If
            ' When several grid rows match, only the first one drives the calculation.
            fila = filas.First().Index

            ' Cantidad + 1 is the quantity after this addition. For example, with a group of 3 and
            ' Cantidad 6 the remainder is 7 Mod 3 = 1. The guard prevents a division by zero.
            If grd_articulos.Rows(fila).Cells("Cantidadllevar").Value <> 0 Then GModPromocion = (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
            ' Only rows already marked as type 01 with a positive group size are recalculated;
            ' otherwise GModPromocion and GPorcDescPro keep whatever values they had before.
            If grd_articulos.Rows(fila).Cells("TienePromocion").Value = "01" AndAlso grd_articulos.Rows(fila).Cells("Cantidadllevar").Value > 0 Then
                If CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value + 1) < grd_articulos.Rows(fila).Cells("Cantidadllevar").Value OrElse GModPromocion > 0 Then
                    ' Reached when the new quantity is past at least one complete group but leaves
                    ' a partial group behind.
                    If GModPromocion > 0 AndAlso CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value + 1) > CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) Then
                        GModPromocion = (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
                        If CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1 > CDec(grd_articulos.Rows(fila).Cells("CantidadLLevar").Value) Then
                            'Cantidad que se suma para aplicar los descuentos 
                            '-------------------------------------------------------
                            Dim ciclos As Decimal = 0
                            Dim residuo As Decimal

                            ' Counts the multiples of Cantidadllevar from Cantidad + 1 down to 1,
                            ' which is the number of complete groups. For example, take 3 with
                            ' Cantidad + 1 = 7 gives 2. Math.Floor drops the fraction of a
                            ' fractional quantity, so an incomplete group is not counted.
                            For valor As Integer = CInt(Math.Floor(CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1)) To 1 Step -1
                                residuo = CDec(valor) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
                                If residuo = 0 Then
                                    ciclos += 1
                                End If
                            Next

                            '-------------------------------------------------------
                            If CDec(grd_articulos.Rows(fila).Cells("CantidadLLevar").Value) - CDec(grd_articulos.Rows(fila).Cells("CantidadPagar").Value) > 1 Then
                                ' Every complete group gives (llevar − pagar) free units, spread
                                ' over all units. For example, with buy 5 pay 3 and Cantidad + 1 =
                                ' 11: ciclos 2, so 2 × 2 × 100 / 11 ≈ 36.36.
                                GPorcDescPro = ciclos * (CDec(grd_articulos.Rows(fila).Cells("CantidadLLevar").Value) - CDec(grd_articulos.Rows(fila).Cells("CantidadPagar").Value)) * 100 / (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1)
                            Else
                                ' With a difference of exactly 1, each group gives one free unit.
                                ' For example, with buy 3 pay 2 and Cantidad + 1 = 7: ciclos 2, so
                                ' 2 × 100 / 7 ≈ 28.57.
                                GPorcDescPro = ciclos * 100 / (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1)
                            End If
                            '-------------------------------------------------------
                        Else
                            GPorcDescPro = (1 - ((grd_articulos.Rows(fila).Cells("CantidadPagar").Value + CDec(GModPromocion)) / (grd_articulos.Rows(fila).Cells("CantidadLLevar").Value + CDec(GModPromocion)))) * 100
                        End If
                    ElseIf CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value + 1) < CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) Then
                        ' The first group is not yet complete (for example, buy 3 with Cantidad +
                        ' 1 = 2), so no discount applies.
                        GModPromocion = "1"
                        GPorcDescPro = 0
                    End If
                Else
                    ' An exact multiple of the group size: every unit sits in a complete group, so
                    ' the discount is the plain ratio. For example, buy 3 pay 2 with Cantidad + 1
                    ' = 6 gives (1 − 2/3) × 100 ≈ 33.33.
                    GModPromocion = (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
                    GPorcDescPro = (1 - (grd_articulos.Rows(fila).Cells("CantidadPagar").Value / grd_articulos.Rows(fila).Cells("CantidadLLevar").Value)) * 100
                End If
            End If
        Else
            GModPromocion = "1"
            GPorcDescPro = 0
        End If

        ' These come from the promotion's first line and are set on every path, even when the
        ' discount came from the grid row's own values.
        GCantidadLlevar = DTPromoLine.Rows(0).Item("CantidadVenta")
        GCantidadPagar = DTPromoLine.Rows(0).Item("CantidadPagar")

    End Sub

    ''' <summary>
    ''' Percentage promotion that needs Cantidadllevar units: GPorcDescPro always ends up as the
    ''' line's PorcDescuento. PorcDesPromoSC scales it by the share of units that fall inside
    ''' complete groups.
    ''' </summary>
    Private Sub AplicarPromocionTipo02(ByVal RowPromoHDR As DataRow, ByVal DTPromoLine As DataTable, ByRef grd_articulos As DataGridView)

        If Not GRecalculoPromo Then
            MsgPromocion = "El producto seleccionado esta en promoción: " & RowPromoHDR.Item("MensajePromo")
            NotificacionBallon()
        End If
        GTienePromocion = UCase(RowPromoHDR.Item("CodTipoPromo"))
        CodPromocion = RowPromoHDR.Item("Codigo")

        'Verificar si la promoción aplica la lista de precios del producto
        Dim inChar As String = ""
        Dim Lista() As String
        If RowPromoHDR.Item("SoloaListasPrecio") Then
            Lista = Split(RowPromoHDR.Item("ListasPrecios"), ";")
            If Lista.Contains(DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")) Then
                inChar = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")
            End If
        End If

        If Existe(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo"), Almacen.CodigoAlmacen, GCodigoCombo, inChar) Then
            Dim fila As Integer
            Dim filas() As DataGridViewRow
            If inChar = "" Then
                filas = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                         Where Row.Cells("CodArticulo").Value = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") AndAlso Row.Cells("CodCombo").Value = GCodigoCombo AndAlso Row.Cells("CodigoAlmacen").Value = Almacen.CodigoAlmacen
                         Select Row).ToArray()
            Else
                filas = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                         Where Row.Cells("CodArticulo").Value = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") AndAlso Row.Cells("CodCombo").Value = GCodigoCombo AndAlso Row.Cells("CodigoAlmacen").Value = Almacen.CodigoAlmacen AndAlso Lista.Contains(Row.Cells("CodigoListaPrecio").Value)
                         Select Row).ToArray()
            End If
            fila = filas.First().Index

            ' Same remainder as in type 01, and it decides the branch below in the same way.
            If grd_articulos.Rows(fila).Cells("Cantidadllevar").Value <> 0 Then GModPromocion = (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
            If grd_articulos.Rows(fila).Cells("TienePromocion").Value = "02" AndAlso grd_articulos.Rows(fila).Cells("Cantidadllevar").Value > 0 Then
                If CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value + 1) < grd_articulos.Rows(fila).Cells("Cantidadllevar").Value OrElse GModPromocion > 0 Then
                    If GModPromocion > 0 AndAlso CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value + 1) > CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) Then
                        GModPromocion = (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
                        If CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1 > CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) Then
                            'Cantidad que se suma para aplicar los descuentos 
                            '-------------------------------------------------------
                            Dim ciclos As Decimal = 0
                            Dim residuo As Decimal

                            ' Counts the complete groups in Cantidad + 1; for example, a group of
                            ' 3 with 7 units gives 2.
                            For valor As Integer = CInt(Math.Floor(CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1)) To 1 Step -1
                                residuo = CDec(valor) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
                                If residuo = 0 Then
                                    ciclos += 1
                                End If
                            Next

                            '-------------------------------------------------------
                            If ciclos > 1 Then
                                ' Units in complete groups over all units, times the percentage.
                                ' For example, a group of 3, 10% and Cantidad + 1 = 7 give 3 × 2 /
                                ' 7 × 10 ≈ 8.57.
                                PorcDesPromoSC = CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) * ciclos / (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) * DTPromoLine.Rows(0).Item("PorcDescuento")
                                GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
                            Else
                                ' The single-group case of the same formula. For example, a group
                                ' of 3, 10% and Cantidad + 1 = 4 give 3 / 4 × 10 = 7.5.
                                PorcDesPromoSC = CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) / (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) * DTPromoLine.Rows(0).Item("PorcDescuento")
                                GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
                            End If
                            '-------------------------------------------------------
                        Else
                            GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
                            PorcDesPromoSC = DTPromoLine.Rows(0).Item("PorcDescuento")
                        End If
                    ElseIf CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value + 1) < CDec(grd_articulos.Rows(fila).Cells("Cantidadllevar").Value) Then
                        ' Before the first group is complete, the percentage is recorded but the
                        ' scaled discount stays 0.
                        GModPromocion = "1"
                        GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
                        PorcDesPromoSC = 0
                    End If
                Else
                    ' An exact multiple puts every unit in a complete group, so the full
                    ' percentage applies to both fields.
                    GModPromocion = (CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(fila).Cells("Cantidadllevar").Value
                    GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
                    PorcDesPromoSC = DTPromoLine.Rows(0).Item("PorcDescuento")
                End If
            End If
        Else
            ' First unit of the article: the scaled discount starts at 0, just as it does before
            ' the first group is complete.
            GModPromocion = "1"
            GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
            PorcDesPromoSC = 0
        End If

        GCantidadLlevar = DTPromoLine.Rows(0).Item("CantidadVenta")
        GCantidadPagar = DTPromoLine.Rows(0).Item("CantidadPagar")

    End Sub
    ''' <summary>
    ''' Flat-percentage promotion: there is no grid lookup and no group counting, so every unit gets
    ''' PorcDescuento.
    ''' </summary>
    Private Sub AplicarPromocionTipo03(ByVal RowPromoHDR As DataRow, ByVal DTPromoLine As DataTable, ByRef grd_articulos As DataGridView)

        If Not GRecalculoPromo Then
            MsgPromocion = "El producto seleccionado esta en promocion: " & RowPromoHDR.Item("MensajePromo")
            NotificacionBallon()
        End If
        GTienePromocion = UCase(RowPromoHDR.Item("CodTipoPromo"))
        CodPromocion = RowPromoHDR.Item("Codigo")
        ' A group size of 1 to 1 with remainder 0 means each unit counts as its own complete
        ' group.
        GModPromocion = "0"
        GPorcDescPro = DTPromoLine.Rows(0).Item("PorcDescuento")
        GCantidadLlevar = 1
        GCantidadPagar = 1

    End Sub

End Class
