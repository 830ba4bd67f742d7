' Paying a sale and saving it with its payments: Frm_Pago opened by F6 on Frm_Main, the
' payment methods through their own forms and the stand-in gateways (stubs/Pasarelas), change, and
' the invoice saved on the stand-in server with its payments. The register prints on "PrinterX",
' whose branch only shows the invoice report; printing itself is FacturaImpresaTests' job.
Public Class PagosTests
    Private ReadOnly P As Frm_Main

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        IniciarPasarelas()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
    End Sub

    ' A customer and three articles by barcode, then F6 with the register on the given gateway
    ' ("S" Sitef, "" none); the payment form is answered by the action. Hands back the invoice number.
    Private Function Vender(tipo As String, accion As Action(Of Frm_Pago)) As String
        Return PagosFormasTests.Vender(P, 3, tipo, accion)
    End Function


    Private Shared Sub Tecla(f As Frm_Pago, k As Keys)
        Invocar(f, "Frm_Pago_KeyDown", f, New KeyEventArgs(k))
    End Sub

    Private Shared Function Filas(tabla As String, columna As String, valor As String) As DataRow()
        Return TablaServidor(tabla).Select($"{columna} = '{valor}'")
    End Function

    ' A debit card through Sitef for 100 Bs, then 10 USD in cash for the rest; the change goes back
    ' in Bs and the invoice is saved with both payments, its change and a raffle ticket.
    <Fact>
    Public Sub LaVentaSePagaConTarjetaYDolaresDaVueltoYSeGuarda()
        Dim restan As Decimal, vuelto As Decimal
        Responder(Of Frm_SelectorTipoTarjetaNacional)(Sub(s) s.Btn_PasarelaPago.PerformClick())
        Responder(Of Frm_TarjetaSitef)(Sub(t)
                                           t.Txt_monto.Text = FormatNumber(100, 2)
                                           t.Btn_procesar.PerformClick()
                                       End Sub)
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Txt_Monto.Text = FormatNumber(10, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        PagosFormasTests.VueltoEnEfectivo(Sub(m) vuelto = m)
        Dim numero As String = Vender("S", Sub(f)
                                                f.Btn_TarjetaDebito.PerformClick()
                                                restan = CDec(f.Txt_Restan.Text)
                                                f.Btn_PagoRapidoOM.PerformClick()
                                                Tecla(f, Keys.F2)
                                            End Sub)
        Dim hdr As DataRow = Filas("FacturaHDR", "NumFactura", numero).Single()
        Dim lineas As DataRow() = Filas("CobrosLINE", "NroCobro", hdr("NCobro"))
        Assert.Equal({"Tarjeta débito", "Efectivo OM"}, lineas.Select(Function(l) CStr(l("TipoCobro"))))
        Assert.Equal(100D, Math.Round(CDec(lineas(0)("Monto")), 2))
        Assert.Equal("DOLARES", lineas(1)("ComentarioUSD"))
        Assert.Equal(restan, Math.Round(CDec(lineas(1)("Monto")), 2))
        ' 10 USD at 36,50 Bs less what was left to pay, to the cent of a dollar the program counts in.
        Assert.InRange(vuelto, 365 - restan - 0.37D, 365 - restan + 0.37D)
        Assert.Equal(vuelto, CDec(Filas("VueltosHDR", "NDocumento", numero).Single()("MontoVuelto")))
        ' The card's reference is the one the gateway approved.
        Assert.Contains($"""referencia"":""{lineas(0)("NTransaccion")}""", File.ReadAllText(OperacionesPasarela))
        Assert.NotEmpty(Filas("TicketsSorteo", "NumFactura", numero)) ' one a raffle in force (S01; S02 gives one per 10 USD)
        Assert.NotEqual(numero, P.Lbl_NroFactura.Text)
        Assert.Empty(Mensajes)
    End Sub

    ' A card the bank declines, a card entered by hand without its reference, a payment line removed
    ' with F6, saving without printing (F9) short of the total, and cancelling: the program's own
    ' messages, and nothing is saved.
    <Fact>
    Public Sub LosPagosIncompletosORechazadosNoSeGuardan()
        Dim facturas As Integer = TablaServidor("FacturaHDR").Rows.Count
        Dim lineas As New List(Of Integer)
        Responder(Of Frm_SelectorTipoTarjetaNacional)(Sub(s) s.Btn_PasarelaPago.PerformClick())
        Responder(Of Frm_TarjetaSitef)(Sub(t)
                                           t.Txt_monto.Text = FormatNumber(CDec(MontoRechazado.Replace(".", ",")), 2)
                                           t.Btn_procesar.PerformClick()
                                           t.Close()
                                       End Sub)
        Responder(Of Frm_SelectorTipoTarjetaNacional)(Sub(s) s.Btn_Manual.PerformClick())
        Responder(Of Frm_FormasPago)(Sub(t) CType(t.Controls.Find("FLPanel_FormaPago", True)(0).Controls(0), Object).PerformClick())
        Responder(Of Frm_Bancos)(Sub(t) CType(t.Controls.Find("FLPanel_Bancos", True)(0).Controls(0), Object).PerformClick())
        Vender("S", Sub(f)
                        f.Btn_TarjetaDebito.PerformClick()
                        lineas.Add(f.Cobros.Tables("LINE").Rows.Count)
                        f.Btn_TarjetaDebito.PerformClick()
                        f.Txt_Monto.Text = FormatNumber(50, 2)
                        f.Txt_Lote.Text = "12"
                        f.Btn_Agregar.PerformClick()
                        lineas.Add(f.Cobros.Tables("LINE").Rows.Count)
                        f.Txt_NroTransaccion.Text = "556677"
                        f.Btn_Agregar.PerformClick()
                        lineas.Add(f.Cobros.Tables("LINE").Rows.Count)
                        EVSAZA.Globales.ConfigPOS.ManejaDocNoFiscal = True
                        P.Chk_NotaEntrega.Checked = True
                        Tecla(f, Keys.F9)
                        f.Grd_Pagos.CurrentCell = f.Grd_Pagos.Rows(0).Cells("NroLinea")
                        Tecla(f, Keys.F6)
                        lineas.Add(f.Cobros.Tables("LINE").Rows.Count)
                        Tecla(f, Keys.Escape)
                    End Sub)
        EnUi(Sub()
                 EVSAZA.Globales.ConfigPOS.ManejaDocNoFiscal = False
                 P.Chk_NotaEntrega.Checked = False
             End Sub)
        Assert.Equal({0, 0, 1, 0}, lineas)
        Assert.Equal({"No se ha obtenido una respuesta satisfactoria de la API de Sitef." & vbCrLf & "Respuesta: TRANSACCION RECHAZADA - FONDOS INSUFICIENTES",
                      "Debe colocar un número de transacción", "Debe Completar el pago"}, Mensajes)
        Assert.Equal(facturas, TablaServidor("FacturaHDR").Rows.Count)
    End Sub

    ' The card's selector closed with Alt+F4 (it has no close box) after an earlier card went to the
    ' gateway: the card goes nowhere, not to the gateway again.
    <Fact>
    Public Sub ElSelectorDeTarjetaCerradoSinElegirNoRepiteLaEleccionAnterior()
        Dim sitef As Integer = 0
        Responder(Of Frm_SelectorTipoTarjetaNacional)(Sub(s) s.Btn_PasarelaPago.PerformClick())
        Responder(Of Frm_SelectorTipoTarjetaNacional)(Sub(s) s.Close())
        Respuestas.Add(Function(f)
                           If TypeOf f IsNot Frm_TarjetaSitef Then Return False
                           sitef += 1
                           f.Close()
                           Return True
                       End Function)
        Vender("S", Sub(f)
                        f.Btn_TarjetaDebito.PerformClick()
                        f.Btn_TarjetaDebito.PerformClick()
                        Tecla(f, Keys.Escape)
                    End Sub)
        Assert.Equal(1, sitef)
    End Sub

    ' Frm_Pago, whose layout DisenoFormulario builds, shows above each text box the caption its name
    ' gives; a box the screen hides (the IGTF ones: the store has no IGTF) hides its caption.
    <Fact>
    Public Sub CadaCajaDelPagoLlevaSuTituloEncimaYSeOcultaConEl()
        Dim titulos As New Dictionary(Of String, String), igtf As Boolean = True
        Vender("", Sub(f)
                       For Each t As TextBoxBase In f.Controls.OfType(Of TextBoxBase)()
                           Dim l As Label = f.Controls.OfType(Of Label)().FirstOrDefault(Function(x) x.Left = t.Left AndAlso x.Bottom = t.Top)
                           titulos(t.Name) = If(l Is Nothing, "", l.Text & If(l.Visible = t.Visible, "", " (visible: " & l.Visible & ")"))
                       Next
                       igtf = f.Txt_IGTF.Visible
                   End Sub)
        Assert.Empty(titulos.Where(Function(t) t.Value <> t.Key.Substring(4)))
        Assert.Equal("Restan", titulos("Txt_Restan"))
        Assert.False(igtf)
    End Sub
End Class
