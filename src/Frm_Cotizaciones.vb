' Loads a saved quote into the form and lets the user abandon it. BuscarCotizacion fetches the
' quote's header and lines from the web service, copies header fields into the client controls and
' module state, and brings stored exchange rates up to the current ones. It then binds the lines
' to the grid, picks the price list most lines use and recomputes totals. Cancelling clears the
' form, reloads the main form's current client and restores the price list that form had, before
' closing.
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json.Linq
Imports EVSAZA.Publicidad
Imports System.Net.Mail
Imports MailKit
Imports MimeKit
Imports MailKit.Security
Imports Newtonsoft.Json
Imports BarcodeStandard
Imports QRCoder
Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    Public Sub BuscarCotizacion(ByVal NunDoc As String, CodigoCaja As String, Apertura As String)
        ' The returned DataSet is read through Tables(0) for the header values and through the
        ' tables named "HDR" and "LINE" for rates and item rows.
        DatosCotizacion = Ws.GetCotizacionLineYHdrNumfactura(NunDoc, CodigoCaja, Apertura)
        If DatosCotizacion.Tables(0).Rows.Count > 0 Then
            BuscarClientes(DatosCotizacion.Tables(0).Rows(0).Item("Rif"))
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("NumFactura")) Then
                Lbl_Ncotizacion.Text = ""
            Else
                Lbl_Ncotizacion.Text = DatosCotizacion.Tables(0).Rows(0).Item("NumFactura")

            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("Rif")) Then
                Txt_cedula.Text = ""
            Else
                Dim ced As String
                ced = DatosCotizacion.Tables(0).Rows(0).Item("Rif")
                ' The document number starts after a two-character prefix. For example,
                ' "V-12345678" puts "V" in Cmb_Prefijo and "12345678" in Txt_cedula, skipping the
                ' character at index 1.
                Txt_cedula.Text = ced.Substring(2)
                Cmb_Prefijo.Text = ced.Substring(0, 1)
            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("NomCliente")) Then
                Lbl_Nombre.Text = ""
            Else
                Lbl_Nombre.Text = DatosCotizacion.Tables(0).Rows(0).Item("NomCliente")
            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("Telefono")) Then
                Txt_telefono.Text = ""
            Else
                Txt_telefono.Text = DatosCotizacion.Tables(0).Rows(0).Item("Telefono")
            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("Direccion")) Then
                Txt_direccion.Text = ""
            Else
                Txt_direccion.Text = DatosCotizacion.Tables(0).Rows(0).Item("Direccion")
            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("Comentario")) Then
                ' A quote with no stored comment shows today's date instead of staying blank.
                Txt_Comentario.Text = Date.Today
            Else
                Txt_Comentario.Text = DatosCotizacion.Tables(0).Rows(0).Item("Comentario")
            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("CodCaja")) Then
                CodCajaCotizacion = ""
            Else
                CodCajaCotizacion = DatosCotizacion.Tables(0).Rows(0).Item("CodCaja")
            End If
            If IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("CodApertura")) Then
                CodAperturaCotizacion = ""
            Else
                CodAperturaCotizacion = DatosCotizacion.Tables(0).Rows(0).Item("CodApertura")
            End If
            Txt_Vendedor.Tag = DatosCotizacion.Tables(0).Rows(0).Item("CodigoVendedorSAP")
            PorcentajeDescuentoCabecera = DatosCotizacion.Tables(0).Rows(0).Item("PorcDescuento")
            TipoDescuento = If(IsDBNull(DatosCotizacion.Tables(0).Rows(0).Item("TipoDescuento")), "", DatosCotizacion.Tables(0).Rows(0).Item("TipoDescuento"))

            ' If any of the three stored rates differs from the current configuration, prices are
            ' recalculated. This check must run before the rates are overwritten below, or it
            ' could never see a change.
            If Not (DatosCotizacion.Tables("HDR").Rows(0).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd And
                DatosCotizacion.Tables("HDR").Rows(0).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro And
                DatosCotizacion.Tables("HDR").Rows(0).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos) Then

                ActualizarPreciosCambioTasaCambio()
            End If

            DatosCotizacion.Tables("HDR").Rows(0).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            DatosCotizacion.Tables("HDR").Rows(0).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            DatosCotizacion.Tables("HDR").Rows(0).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

            ' Every line gets the current rates too, so header and lines agree.
            For i = 0 To DatosCotizacion.Tables("LINE").Rows.Count - 1
                DatosCotizacion.Tables("LINE").Rows(i).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                DatosCotizacion.Tables("LINE").Rows(i).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                DatosCotizacion.Tables("LINE").Rows(i).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            Next

            Grd_Articulos.DataSource = DatosCotizacion.Tables("LINE")
            DarFormato()
            ' From here on the form edits an existing quote rather than a new one, which is why
            ' printing is enabled.
            NuevaCotizacion = False
            Btn_Imprimir.Enabled = True

            Dim ListDT As New DataTable
            ' The grouping below works on a copy, so the table bound to the grid is left
            ' untouched.
            ListDT = DatosCotizacion.Tables("LINE").Copy
            Dim ds As New DataSet
            ds = Ws.GetListasDePrecioVenta

            ' This counts distinct price list codes among the lines. Codes A, A, B give 2.
            Dim ListasPreciosCant As Integer = (From row In ListDT Group row By CodigoListaPrecio = row.Field(Of String)("CodigoListaPrecio") Into g = Group Select g).Count

            ' With mixed price lists, the most frequent code is used. For A, A, B that is A,
            ' counted 2.
            If ListasPreciosCant > 1 Then
                Dim ListaCodigos As List(Of String) = (From row In ListDT Select row.Field(Of String)("CodigoListaPrecio")).ToList()

                ' Crear un diccionario para contar las apariciones de cada elemento
                Dim contadorDeElementos As New Dictionary(Of String, Integer)

                ' Contar las apariciones de cada elemento
                For Each elemento As String In ListaCodigos
                    If contadorDeElementos.ContainsKey(elemento) Then
                        contadorDeElementos(elemento) += 1
                    Else
                        contadorDeElementos.Add(elemento, 1)
                    End If
                Next

                ' Encontrar el elemento con la mayor cantidad de apariciones
                Dim elementoMasRepetido As String = ""
                Dim maxApariciones As Integer = 0

                For Each kvp As KeyValuePair(Of String, Integer) In contadorDeElementos
                    ' Only a strictly larger count replaces the current best. On a tie, such as A,
                    ' B, the code enumerated first keeps the place.
                    If kvp.Value > maxApariciones Then
                        maxApariciones = kvp.Value
                        elementoMasRepetido = kvp.Key
                    End If
                Next

                ' The chosen code is looked up in the sales price list catalogue. If no row
                ' matches, the current price list globals and the name box stay as they were.
                Dim DV() As DataRow = ds.Tables(0).Select(String.Format(" CodigoListaPrecio ='{0}'", elementoMasRepetido))

                If DV.Length > 0 Then
                    GCodListaPrecioActual = Trim(DV.First.Item("CodigoListaPrecio"))
                    GListaPrecioActual = Trim(DV.First.Item("NombreListaPrecio"))
                    Txt_NombreListaPrecios.Text = Trim(DV.First.Item("NombreListaPrecio"))
                End If
            ElseIf ListDT.Rows.Count > 0 Then
                ' With a single price list, the first line's code stands for all of them. A
                ' quote with no lines keeps the previous price list.
                Dim DV() As DataRow = ds.Tables(0).Select(String.Format(" CodigoListaPrecio ='{0}'", ListDT.Rows(0).Item("CodigoListaPrecio")))

                If DV.Length > 0 Then
                    GCodListaPrecioActual = Trim(DV.First.Item("CodigoListaPrecio"))
                    GListaPrecioActual = Trim(DV.First.Item("NombreListaPrecio"))
                    Txt_NombreListaPrecios.Text = Trim(DV.First.Item("NombreListaPrecio"))
                End If
            End If

            ' This decides the final salesperson tag. An empty code on the quote falls back to the
            ' form's own CodigoVendedorSAP.
            If DatosCotizacion.Tables(0).Rows(0).Item("CodigoVendedorSAP") = "" Then
                Txt_Vendedor.Tag = CodigoVendedorSAP
            Else
                Txt_Vendedor.Tag = DatosCotizacion.Tables(0).Rows(0).Item("CodigoVendedorSAP")
            End If


        End If
        ' This sits outside the found-quote block, so totals are also recomputed when no quote
        ' matched but the grid already holds rows.
        If Grd_Articulos.RowCount > 0 Then
            SumaCotizacion()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' The form is cleared first. Then, only if the main form still has a client loaded, that
        ' client is reloaded and the price list saved for the main form becomes current again.
        LimpiarControles()
        With Frm_Main.DatosCliente.Tables
            If .Count > 0 Then
                With .Item(0).Rows
                    If .Count > 0 Then
                        Frm_Main.BuscarClientes(Frm_Main.DatosCliente.Tables(0).Rows(0).Item("RifCliente"))
                        GCodListaPrecioActual = GCodListaPrecioActual_FrmMain
                        GListaPrecioActual = GListaPrecioActual_FrmMain
                    End If
                End With
            End If
        End With
        ' The form is disposed straight after closing, so each quote search needs a fresh
        ' instance.
        Me.Close()
        Me.Dispose()

    End Sub

End Class
