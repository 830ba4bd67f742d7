' Payments through InstaPago, the register's gateway when its settings say "I", and
' change given by transfer or mobile payment through Frm_Vueltos: through InstaPago, Sitef or a foreign
' transfer. InstaPago's terminal and web APIs are the stand-in stubs/Pasarelas (EVSAZA_INSTAPAGO_URL
' points the APIs there); each invoice is checked on the stand-in server with its payments and change.
Public Class PagosInstaPagoYVueltosTests
    Private ReadOnly P As Frm_Main

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        IniciarPasarelas()
        Environment.SetEnvironmentVariable("EVSAZA_INSTAPAGO_URL", "http://localhost:5000/instapago")
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
        ' No donation and no voucher copies; each method's selector takes the gateway.
        PagosFormasTests.SinDonativoNiCopias()
        Respuestas.Add(Function(f)
                           If Not f.GetType().Name.StartsWith("Frm_SelectorTipo") Then Return False
                           CType(f.Controls.Find("Btn_PasarelaPago", True)(0), Button).PerformClick()
                           Return True
                       End Function)
        Respuestas.Add(Function(f)
                           Dim a = TryCast(f, Frm_Autorizacion)
                           If a Is Nothing Then Return False
                           a.Txt_con.Text = "9999"
                           a.Btn_Aceptar.PerformClick()
                           Return True
                       End Function)
    End Sub

    ' Customer V12345678 buys some articles, paid on "PrinterX" with the register on the given gateway
    ' ("I" InstaPago, "S" Sitef) as the action says; hands back the invoice number.
    Private Function Vender(articulos As Integer, tipo As String, accion As Action(Of Frm_Pago)) As String
        Return PagosFormasTests.Vender(P, articulos, tipo, accion)
    End Function

    Private Shared Function Vueltos(numero As String) As DataRow()
        Return TablaServidor("VueltosHDR").Select($"NDocumento = '{numero}'")
    End Function

    ' Through InstaPago: a card on its terminal, a mobile payment, a transfer and a Zelle verified by
    ' their references, a Cashea order confirmed on saving, and 5 USD in cash; the change goes back by
    ' transfer and by mobile payment through InstaPago. Each line keeps the reference the gateway gave.
    <Fact>
    Public Sub UnaVentaSePagaPorInstaPagoYElVueltoVaPorTransferenciaYPagoMovil()
        Dim refs As String() = {"1" & Now.ToString("HHmmss"), "2" & Now.ToString("HHmmssff"), "3" & Now.ToString("HHmmss")}
        Dim vuelto As Decimal
        Responder(Of Frm_TarjetaInstaPago)(Sub(t)
                                               t.Txt_monto.Text = FormatNumber(50, 2)
                                               t.Btn_procesar.PerformClick()
                                           End Sub)
        Responder(Of Frm_PagoMovilInstaPago)(Sub(t)
                                                 t.Cbo_BancoEmisor.SelectedIndex = 0
                                                 t.Txt_monto.Text = FormatNumber(40, 2)
                                                 t.Txt_referencia.Text = refs(0)
                                                 t.Btn_procesar.PerformClick()
                                             End Sub)
        Responder(Of Frm_TranferenciaInstaPago)(Sub(t)
                                                    t.Cbo_BancoEmisor.SelectedIndex = 0
                                                    t.Txt_monto.Text = FormatNumber(30, 2)
                                                    t.Txt_referencia.Text = refs(1)
                                                    t.Btn_procesar.PerformClick()
                                                End Sub)
        Responder(Of Frm_ZelleInstaPago)(Sub(t)
                                             t.Txt_monto.Text = FormatNumber(1, 2)
                                             t.Txt_Referencia.Text = refs(2)
                                             t.Btn_procesar.PerformClick()
                                         End Sub)
        Responder(Of Frm_CasheaInstaPago)(Sub(t)
                                              t.Txt_Monto.Text = FormatNumber(1, 2)
                                              t.Btn_procesar.PerformClick()
                                          End Sub)
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Txt_Monto.Text = FormatNumber(5, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        Responder(Of Frm_Vueltos)(Sub(v)
                                      vuelto = CDec(v.txt_aPagar.Text)
                                      v.Btn_Transferencia.PerformClick()
                                      v.Btn_PagoMovil.PerformClick()
                                      v.Btn_Aceptar.PerformClick()
                                  End Sub)
        Responder(Of Frm_VueltoTransferenciaInstaPago)(Sub(t)
                                                           t.Txt_monto.Text = FormatNumber(10, 2)
                                                           t.Txt_NumCuenta.Text = "01020000000000000001"
                                                           t.Cbo_BancoDestinatario.SelectedIndex = 0
                                                           t.Btn_procesar.PerformClick()
                                                       End Sub)
        Responder(Of Frm_VueltoPagoMovilInstaPago)(Sub(t)
                                                       t.Cbo_BancoDestinatario.SelectedIndex = 0
                                                       t.Btn_procesar.PerformClick()
                                                   End Sub)
        Dim numero As String = Vender(6, "I", Sub(f)
                                                  For Each b In {f.Btn_TarjetaDebito, f.Btn_PagoMovil, f.Btn_Transferencia, f.Btn_TransferenciaOM, f.Btn_Cashea, f.Btn_PagoRapidoOM}
                                                      b.PerformClick()
                                                  Next
                                                  PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                              End Sub)
        ' Only the gateway's approvals and the Cashea order's creation and confirmation on saving are shown.
        Assert.True(Mensajes.Count = 8 AndAlso Mensajes.All(Function(m) m.Contains("satisfactoriamente") OrElse m.StartsWith("Orden")), String.Join("|", Mensajes))
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.Equal(6, l.Length)
        Assert.Equal({"Tarjeta débito", "Pago móvil", "Transferencia", "Transferencia OM", "Cashea", "Efectivo OM"}, l.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal(refs, {l(1)("NTransaccion"), l(2)("NTransaccion"), l(3)("NTransaccion")})
        Dim pasarela As String = File.ReadAllText(OperacionesPasarela)
        For Each r In {l(0)("NTransaccion"), l(4)("NTransaccion")}
            Assert.Contains($"""referencia"":""{r}""", pasarela)
        Next
        Assert.Contains("""operacion"":""confirmacion""", pasarela)
        ' The change: 10 Bs by transfer and the rest by mobile payment, each with the gateway's reference.
        Dim dv As DataRow() = Vueltos(numero)
        Assert.Equal({"Transferencia", "Pago móvil"}, dv.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal({10D, vuelto - 10D}, dv.Select(Function(x) Math.Round(CDec(x("MontoVuelto")), 2)))
        For Each x In dv
            Assert.Contains($"""referencia"":""{x("NTransaccion")}""", pasarela)
        Next
    End Sub

    ' Through Sitef, paid with 10 USD in cash: the change goes back 1 USD by a foreign transfer (Zelle),
    ' 10 Bs by a Sitef transfer and the rest by a Sitef mobile payment, saved with the invoice.
    <Fact>
    Public Sub ElVueltoVaPorTransferenciaExtranjeraYPorSitef()
        Dim vuelto As Decimal, zelle As String = "ZV" & Now.ToString("HHmmss")
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Txt_Monto.Text = FormatNumber(10, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        Responder(Of Frm_Vueltos)(Sub(v)
                                      vuelto = CDec(v.txt_aPagar.Text)
                                      For Each b In {v.Btn_TransferenciaOM, v.Btn_Transferencia, v.Btn_PagoMovil, v.Btn_Aceptar}
                                          b.PerformClick()
                                      Next
                                  End Sub)
        Responder(Of Frm_VueltoTransferenciaOM)(Sub(t)
                                                    t.Txt_Montous.Text = FormatNumber(1, 2)
                                                    t.Txt_NtransaccionUSD.Text = zelle
                                                    t.Btn_Aceptar.PerformClick()
                                                End Sub)
        Responder(Of Frm_VueltoTransferenciaSitef)(Sub(t)
                                                       t.Txt_monto.Text = FormatNumber(10, 2)
                                                       t.Txt_NumCuenta.Text = "01340000000000000002"
                                                       t.Cbo_BancoDestinatario.SelectedIndex = 0
                                                       t.Btn_procesar.PerformClick()
                                                   End Sub)
        Responder(Of Frm_VueltoPagoMovilSitef)(Sub(t)
                                                   t.Cbo_BancoDestinatario.SelectedIndex = 0
                                                   t.Btn_procesar.PerformClick()
                                               End Sub)
        Dim numero As String = Vender(3, "S", Sub(f)
                                                  f.Btn_PagoRapidoOM.PerformClick()
                                                  PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                              End Sub)
        Dim dv As DataRow() = Vueltos(numero)
        Assert.True(dv.Length = 3, String.Join("|", Mensajes))
        Assert.Equal({"Transferencia OM", "Transferencia", "Pago móvil"}, dv.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal({36.5D, 10D, vuelto - 46.5D}, dv.Select(Function(x) Math.Round(CDec(x("MontoVuelto")), 2)))
        Assert.Equal({zelle, "USD"}, {dv(0)("NTransaccion"), dv(0)("CodMoneda")})
        Dim pasarela As String = File.ReadAllText(OperacionesPasarela)
        For Each x In dv.Skip(1)
            Assert.Contains($"""referencia"":""{x("NTransaccion")}""", pasarela)
        Next
    End Sub

    ' The program's messages through InstaPago: a card the bank declines, a mobile payment without its
    ' reference, and the same reference verified a second time; only the first verification is a line.
    <Fact>
    Public Sub InstaPagoRechazaLaTarjetaYLaReferenciaSinONoRepetida()
        Dim facturas As Integer = TablaServidor("FacturaHDR").Rows.Count, lineas As Integer
        Dim referencia As String = "4" & Now.ToString("HHmmss")
        Responder(Of Frm_TarjetaInstaPago)(Sub(t)
                                               t.Txt_monto.Text = FormatNumber(CDec(MontoRechazado.Replace(".", ",")), 2)
                                               t.Btn_procesar.PerformClick()
                                               t.Close()
                                           End Sub)
        For Each r In {"", referencia, referencia}
            Responder(Of Frm_PagoMovilInstaPago)(Sub(t)
                                                     t.Cbo_BancoEmisor.SelectedIndex = 0
                                                     t.Txt_monto.Text = FormatNumber(10, 2)
                                                     t.Txt_referencia.Text = r
                                                     t.Btn_procesar.PerformClick()
                                                     If t.Visible Then t.Close()
                                                 End Sub)
        Next
        Vender(2, "I", Sub(f)
                           f.Btn_TarjetaDebito.PerformClick()
                           For i As Integer = 1 To 3
                               f.Btn_PagoMovil.PerformClick()
                           Next
                           lineas = f.Cobros.Tables("LINE").Rows.Count
                       End Sub)
        Const Api As String = "No se ha obtenido una respuesta satisfactoria de la API de InstaPago." & vbCrLf & "Respuesta: "
        Assert.Equal({Api & "TRANSACCION RECHAZADA - FONDOS INSUFICIENTES", "Debe indicar la referencia", "Transacción validada satisfactoriamente",
                      Api & "El pago ya fue validado", "Se cancelaran todos los pagos agregados ¿Desea continuar?"}, Mensajes)
        Assert.Equal(1, lineas)
        Assert.Equal(facturas, TablaServidor("FacturaHDR").Rows.Count)
    End Sub
End Class
