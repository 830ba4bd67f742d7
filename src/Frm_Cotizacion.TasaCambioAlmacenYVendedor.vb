' Reprices quotation lines when the exchange rate changes, and handles the quotation's warehouse
' and seller controls. The repricing pass rewrites each row of DatosCotizacion's "LINE" table from
' its USD list price and the current ConfigPOS rates. Choosing a warehouse may first need a
' permission check, falling back to the authorization form. Seller lookup is delegated to a modal
' search form, and Enter in the seller box moves focus to the barcode field.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports EVSAZA.CLASES
Imports Newtonsoft.Json
Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Metodos"

    '###########################################################################################################################
    '###########################################################################################################################
    '################### METODOS

    Private Sub ActualizarPreciosCambioTasaCambio()

        Dim PrecioCompra As Decimal = 0
        Dim PrecioBase As Decimal = 0
        Dim PrecioBaseUnitario As Decimal = 0
        Dim PrecioCompraUnitario As Decimal = 0

        ' Every line is recomputed in place, so the USD list price and tax percentage in each row
        ' must already be set.
        For Each det As DataRow In DatosCotizacion.Tables("LINE").Rows

            ' Each row keeps the rates it was priced with, copied from the current ConfigPOS
            ' rates.
            det("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            det("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            det("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

            PrecioCompra = 0
            PrecioBase = 0
            PrecioBaseUnitario = 0
            PrecioCompraUnitario = 0

            PrecioBase = det("PrecioDeListaUsd")
            PrecioCompra = FormatNumber(det("PrecioDeListaUsd") * (ConfigPOS.TasaCambio.TasaUsd), 2)

            ' Adds tax in USD, then converts to local currency, e.g. list 10 USD, tax 16, rate 5:
            ' 11.6 USD, then 58 local.
            PrecioCompraUnitario = PrecioBase + (PrecioBase * (det("PorcImpuesto") / 100))
            PrecioBaseUnitario = (PrecioCompraUnitario) * (ConfigPOS.TasaCambio.TasaUsd)
            ' Removing the tax again gives back the USD list price (11.6 / 1.16 = 10), so the
            ' untaxed local price is 10 × 5 = 50 and overwrites the value set above.
            PrecioBase = (PrecioCompraUnitario) / (1 + (det("PorcImpuesto") / 100))
            PrecioCompra = PrecioBase * (ConfigPOS.TasaCambio.TasaUsd)

            ' Precio and PrecioUnt are scaled by ArtFactorUM (factor 12 gives 600 and 696), while
            ' the _UM columns keep the per-unit values 50 and 58.
            det("Precio") = PrecioCompra * det("ArtFactorUM")
            det("PrecioUnt") = PrecioBaseUnitario * det("ArtFactorUM")
            det("Precio_UM") = PrecioCompra


            det("PrecioUnt_UM") = PrecioBaseUnitario

            ' The list price is converted at the USD rate and rounded to two decimals.
            det("PrecioDeLista") = FormatNumber(det("PrecioDeListaUsd") * (ConfigPOS.TasaCambio.TasaUsd), 2)
        Next

    End Sub

#End Region

#Region "Eventos"

    '###########################################################################################################################
    '###########################################################################################################################
    '################### EVENTOS

    Private Sub Cmb_Alm_Click(sender As Object, e As EventArgs) Handles Cmb_Alm.Click
        ' When no password is required, the click passes straight through without any check.
        If SolicitarContraseña Then
            Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")
            If TienePermiso = False Then
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.TopMost = True
                    Frm_Autorizacion.ShowDialog()
                    ' After the modal authorization closes, a true Autorizado is cleared for the
                    ' next request and the warehouse list is opened.
                    If Autorizado Then
                        Autorizado = False
                        Cmb_Alm.DroppedDown = True
                    End If
                Else
                    ' If the authorization form already exists, it is only relabelled and raised,
                    ' without waiting for it or opening the list.
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.TopMost = True
                End If
            End If
        End If
    End Sub
    Private Sub Cmb_Alm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_Alm.SelectedIndexChanged
        Dim Fila As Integer = Cmb_Alm.SelectedIndex

        ' A SelectedIndex of -1 or past the end is ignored, so the combo's item order must match
        ' the rows of CajaAlmacen.Tables(0).
        If Fila >= 0 AndAlso Fila < CajaAlmacen.Tables(0).Rows.Count Then
            Almacen.CargarAlmacen(CajaAlmacen.Tables(0).Rows(Fila).Item("CodigoAlmacen"))
        End If
    End Sub

    Private Sub Btn_BuscarVendedor_Click(sender As Object, e As EventArgs) Handles Btn_BuscarVendedor.Click
        Dim M As New Frm_Busqueda
        M.StartPosition = FormStartPosition.CenterScreen
        ' The search form uses Caso to decide what to search for.
        M.Caso = "BUSCAR_VENDEDOR_COTIZACION"
        M.Text = "Buscar Vendedor"
        M.Lbl_Buscar.Text = "Id.Vendedor/Nombre"
        M.TopMost = True
        M.txt_filtro.Focus()
        M.ShowDialog()

    End Sub

    Private Sub Txt_Vendedor_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Vendedor.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops further processing of Enter in the seller box.
            e.Handled = True
            txt_barra.Focus()
        End If

    End Sub
#End Region

End Class
