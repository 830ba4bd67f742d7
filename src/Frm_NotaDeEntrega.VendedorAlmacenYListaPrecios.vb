' Lets the delivery-note form open a seller search, change the warehouse behind a permission
' check, and reprice the note's lines when the price list changes. A warehouse change is gated by
' SolicitarContraseña and HasAccessFRONT, and falls back to Frm_Autorizacion, which reports back
' through the shared Autorizado flag. ActualizarPreciosPorLista first takes out every line marked
' with promotion '05'. It then reprices the remaining lines in place from the service. Finally it
' re-adds the removed lines through BuscarProducto, using the shared Peso, MontoPeso,
' GListaPrecioActual and GRecalculoPromo state, and restores that state before calling
' SumaNotaEntrega.
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

#Region "Vendedor"

    Private Sub Btn_BuscarVendedor_Click(sender As System.Object, e As System.EventArgs) Handles Btn_BuscarVendedor.Click
        ' The Caso string tells Frm_Busqueda which search to run, and ShowDialog blocks this
        ' handler until the dialog closes.
        Dim Frm As New Frm_Busqueda
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "BUSCAR_VENDEDOR_NOTA_ENTREGA"
        Frm.Text = "Buscar Vendedor"
        Frm.Lbl_Buscar.Text = "Id.Vendedor/Nombre"
        Frm.TopMost = True
        Frm.txt_filtro.Focus()
        Frm.ShowDialog()
    End Sub

#End Region

#Region "Almacen"
    Private Sub Cmb_Alm_Click(sender As System.Object, e As System.EventArgs) Handles Cmb_Alm.Click
        ' When SolicitarContraseña is off, or the user holds FRONT_CambioAlmacen, nothing is done
        ' here and the combo opens normally.
        If SolicitarContraseña = True Then
            Dim tieneAcceso = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")
            If tieneAcceso = False Then
                ' Autorizado is read only after the modal dialog returns and is reset at once, so
                ' one authorization opens the drop-down only once.
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                    If Autorizado = True Then
                        Autorizado = False
                        Cmb_Alm.DroppedDown = True
                    End If
                Else
                    ' If the authorization window already exists, it is pointed at this case and
                    ' raised instead of a second one being opened.
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.TopMost = True
                End If
            End If

        End If

    End Sub
    Private Sub Cmb_Alm_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Alm.SelectedIndexChanged
        ' The range guards the row lookup: an index of -1 (no selection) matches nothing, and an
        ' empty table gives the range 0 To -1, which matches nothing either.
        Select Case Cmb_Alm.SelectedIndex
            Case 0 To CajaAlmacen.Tables(0).Rows.Count - 1
                Almacen.CargarAlmacen(CajaAlmacen.Tables(0).Rows(Cmb_Alm.SelectedIndex).Item("CodigoAlmacen"))
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Reprices every line of DatosNotaEntrega for ListaPrecio, leaves line totals and taxes
    ''' updated, and finishes by calling SumaNotaEntrega.
    ''' </summary>
    Public Sub ActualizarPreciosPorLista(ByVal ListaPrecio As String)
        Dim DescItems As DataRow()
        ' Lines with promotion '05' are copied into ds with the new list code and removed, so they
        ' can be rebuilt later through BuscarProducto. Removing rows is allowed inside the loop
        ' because Select returns a separate array.
        DescItems = DatosNotaEntrega.Tables("LINE").Select("TienePromocion='05'")
        Dim ds As New DataSet
        ds.Tables.Add("Table")
        ds.Tables("Table").Columns.Add("CodArticulo", GetType(String))
        ds.Tables("Table").Columns.Add("Cantidad", GetType(Decimal))
        ds.Tables("Table").Columns.Add("CodigoListaPrecio", GetType(String))
        ds.Tables("Table").Columns.Add("CodigoAlmacen", GetType(String))
        ds.Tables("Table").Columns.Add("ArtUMVenta", GetType(String))
        ds.Tables("Table").Columns.Add("ArtMedible", GetType(Boolean))
        Dim Cod As String
        For Each Fila As DataRow In DescItems
            ds.Tables(0).Rows.Add(Fila("CodArticulo"), Fila("Cantidad"), ListaPrecio, Fila("CodigoAlmacen"), Fila("ArtUMVenta"), Fila("ArtMedible"))
            Me.DatosNotaEntrega.Tables("LINE").Rows.Remove(Fila)
        Next
        For i As Integer = 0 To DatosNotaEntrega.Tables("LINE").Rows.Count - 1
            ' Each line is looked up by CodBarra, and only the first returned row is used.
            Dim R = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(DatosNotaEntrega.Tables("LINE").Rows.Item(i).Item("CodBarra"), ListaPrecio)
            Dim CodArticulo As String = R.Tables(0).Rows.Item(0).Item("CodArticulo")
            Dim Precio As Decimal = CType(R.Tables(0).Rows.Item(0).Item("Precio"), Decimal)
            Dim PrecioUSD As Decimal = CType(R.Tables(0).Rows.Item(0).Item("PrecioUSD"), Decimal)
            ' A zero USD price leaves the line unchanged.
            If PrecioUSD = 0 Then
                Continue For
            End If

            ' Every non-combo line with the same article is updated, so an article that appears on
            ' several lines is repriced once per occurrence.
            Dim Items = DatosNotaEntrega.Tables("LINE").Select(String.Format("CodArticulo = '{0}' and CodCombo = ''", CodArticulo))
            For Each FilaLinea As DataRow In Items
                Dim PrecioLinea As Decimal = 0
                Dim PrecioLineaIva As Decimal = 0
                Dim PrecioLineaUSD As Decimal = 0
                Dim PrecioLineaIvaUSD As Decimal = 0
                Dim MontoDesc As Decimal = 0


                PrecioLinea = CType(FilaLinea.Item("Precio"), Decimal)
                FilaLinea.Item("CodigoListaPrecio") = ListaPrecio


                ' With a fixed price, the local price is the base and USD is derived from it. For
                ' example, Precio 100 at 16% tax and a rate of 40 gives 116 including tax and 2.9
                ' USD including tax, and the USD net price is then rederived as 2.9 / 1.16 = 2.5.
                If CType(R.Tables(0).Rows.Item(0).Item("PrecioFijo"), Boolean) = True Then

                    Precio = CType(R.Tables(0).Rows.Item(0).Item("Precio"), Decimal)
                    PrecioUSD = FormatNumber(Precio / ConfigPOS.TasaCambio.TasaUsd, 2)

                    PrecioLineaIva = CType(Precio + (Precio * (FilaLinea("PorcImpuesto") / 100)), Decimal)
                    PrecioLineaIvaUSD = CType(((Precio + (Precio * (FilaLinea("PorcImpuesto") / 100))) / ConfigPOS.TasaCambio.TasaUsd), Decimal)

                    If IsRedondearMonto(PrecioLineaIva) Then
                        PrecioLineaIva = Picardecimales(PrecioLineaIva, 2)
                        PrecioLineaIva = PrecioLineaIva + 0.01D
                    End If
                    PrecioLineaIvaUSD = Picardecimales(PrecioLineaIvaUSD, 2)
                    PrecioUSD = CType(PrecioLineaIvaUSD / (1 + (FilaLinea("PorcImpuesto") / 100)), Decimal)
                    Precio = CType(PrecioLineaIva / (1 + (FilaLinea("PorcImpuesto") / 100)), Decimal)
                Else
                    ' Otherwise USD is the base. For example, PrecioUsd 10 at 16% tax and a rate
                    ' of 40 gives 11.6 USD and 464 local including tax, and the net prices come
                    ' back out as 10 USD and 400 local.
                    PrecioUSD = CType(R.Tables(0).Rows.Item(0).Item("PrecioUsd"), Decimal)
                    Precio = CType(FormatNumber(R.Tables(0).Rows.Item(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2), Decimal)

                    PrecioLineaIvaUSD = CType(PrecioUSD + (PrecioUSD * (FilaLinea("PorcImpuesto") / 100)), Decimal)
                    PrecioLineaIva = PrecioLineaIvaUSD * ConfigPOS.TasaCambio.TasaUsd

                    PrecioUSD = CType(PrecioLineaIvaUSD / (1 + (FilaLinea("PorcImpuesto") / 100)), Decimal)
                    Precio = PrecioUSD * ConfigPOS.TasaCambio.TasaUsd
                End If

                FilaLinea("PrecioDeListaUsd") = R.Tables(0).Rows.Item(0).Item("PrecioUsd")
                FilaLinea("PrecioDeLista") = FormatNumber(R.Tables(0).Rows.Item(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

                ' The line columns are scaled by ArtFactorUM, while the _UM columns keep the
                ' per-unit values.
                FilaLinea("Precio") = (Precio * FilaLinea("ArtFactorUM"))
                FilaLinea("PrecioUSD") = (PrecioUSD * FilaLinea("ArtFactorUM"))
                FilaLinea("PrecioUnt") = (PrecioLineaIva * FilaLinea("ArtFactorUM"))
                FilaLinea("PrecioUntUSD") = (PrecioLineaIvaUSD * FilaLinea("ArtFactorUM"))

                FilaLinea("Precio_UM") = Precio
                FilaLinea("PrecioUsd_UM") = PrecioUSD
                FilaLinea("PrecioUnt_UM") = PrecioLineaIva
                FilaLinea("PrecioUntUSD_UM") = PrecioLineaIvaUSD


                If FilaLinea("TienePromocion") <> "" Then
                    Dim Promo As New Promociones
                    Promo.ValidarPromoPorCambioListaPrecio(FilaLinea, R, Me)
                End If
                ' The discount is taken on Precio × Cantidad and rounded to 2 decimals. For
                ' example, 400 × 2 at 10% gives 80, which converts to 2 USD at a rate of 40.
                If FilaLinea("PorcDescuento") > 0 Then
                    PrecioLineaUSD = CType(FilaLinea("PorcDescuento"), Decimal)
                    MontoDesc = CType(FormatNumber(((FilaLinea("Precio") * FilaLinea("Cantidad")) * (CType(FilaLinea("PorcDescuento"), Decimal) / 100)), 2), Decimal)
                    FilaLinea("MontoDescuento") = MontoDesc
                    FilaLinea("DescuentoUSD") = (MontoDesc / ConfigPOS.TasaCambio.TasaUsd)
                End If

                ' Tax is charged on the total after the discount: 800 less 80 at 16% gives 115.2.
                ' MontoDesc stays 0 when there is no discount, and a zero-tax line puts its whole
                ' total into Exento.
                If FilaLinea("PorcImpuesto") > 0 Then
                    FilaLinea("TotalLinea") = FilaLinea("Precio") * FilaLinea("Cantidad")
                    FilaLinea("MontoImpuesto") = (((FilaLinea("TotalLinea") - MontoDesc) * FilaLinea("PorcImpuesto")) / 100)
                Else
                    FilaLinea("Exento") = FilaLinea("Precio") * FilaLinea("Cantidad")
                    FilaLinea("TotalLinea") = (FilaLinea("Precio") * FilaLinea("Cantidad"))
                End If
            Next
        Next


        ' The current list code is saved here because the re-adds below overwrite shared state,
        ' and it is restored afterwards.
        Cod = GCodListaPrecioActual
        GRecalculoPromo = True
        For Each Fila As DataRow In ds.Tables(0).Rows
            Dim Cantidad As Decimal = 1
            ' A measurable article is added once, with its quantity passed through Peso. Any other
            ' article is added through one BuscarProducto call per unit.
            If Fila("ArtMedible") = True Then
                Cantidad = 1
                Peso = Fila("Cantidad")
                MontoPeso = True
            Else
                Cantidad = Fila("Cantidad")
                Peso = 0
                MontoPeso = False
            End If
            GListaPrecioActual = Fila("CodigoListaPrecio")
            For MultpImp As Integer = 0 To Cantidad - 1
                BuscarProducto(Fila("CodArticulo"), Fila("ArtUMVenta"), False)
            Next
        Next
        GRecalculoPromo = False

        GCodListaPrecioActual = Cod
        ' Peso and MontoPeso are cleared so that later product lookups are not treated as weighed.
        Peso = 0
        MontoPeso = False
        SumaNotaEntrega()
    End Sub

End Class
