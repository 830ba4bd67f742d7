' The forms written from their callers and the events joined to their handlers,
' run from the program's start: the forma-libre control number corrected from the correlative
' screen, a sale line's withholding selector and preview banner, the X count's F8 and drill-down
' link, the USD cash screen's note buttons and the change screen's euro button in a payment, and a
' delivery note printed as a ticket.
Public Class EventosTests
    ''' <summary>
    ''' Each test starts from a cleared state with cash boxes accepted, and the UI thread runs under
    ''' es-VE. Its comma decimals are why later screen texts such as "5,00" are parsed with Ve
    ''' rather than the invariant culture.
    ''' </summary>
    Public Sub New()
        Limpiar()
        AceptarCajas()
        EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = Ve)
    End Sub

    ''' <summary>
    ''' Raises a form's KeyDown handler by name, sending the given control as sender, or the form
    ''' itself when none is given, so handlers that check their sender see the control whose key
    ''' they expect.
    ''' </summary>
    Private Shared Sub Tecla(f As Form, manejador As String, k As Keys, Optional control As Control = Nothing)
        Invocar(f, manejador, If(control, f), New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Built once and shared by all tests, both to set the UI culture and to parse amounts read
    ''' from screens.
    ''' </summary>
    Private Shared ReadOnly Ve As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("es-VE")

    ''' <summary>
    ''' Answers the next authorization screen with supervisor code 9999 and Aceptar. It must be set
    ''' up before the step that asks for authorization, which is why each call sits just ahead of
    ''' the key or click that needs it.
    ''' </summary>
    Private Shared Sub Supervisor()
        Responder(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
    End Sub

    ' A delivery order (Alt+K in the options) whose control number the supervisor corrects by a click
    ' on the correlative screen's label: Frm_CorrecionNroControlFormaLibre takes the new number, the
    ' correlative screen reads it back and the order is saved under it.
    <Fact>
    Public Sub ElNumeroDeControlSeCorrigeDesdeElCorrelativo()
        ' The chain runs outward in: F7 on the main screen opens the options, Alt+K there opens
        ' the delivery note, and the note's own handler drives the correlative and correction
        ' screens.
        Dim p As Frm_Main = IniciarCaja()
        ' The three strings are filled inside the UI callbacks and checked only after EnUi
        ' returns.
        Dim numero As String = "", nuevo As String = "", leido As String = ""
        EnUi(Sub()
                 Olvidar()
                 Supervisor()
                 Responder(Of Frm_Opciones)(Sub(o) Tecla(o, "Frm_Opciones_KeyDown", Keys.Alt Or Keys.K))
                 Responder(Of Frm_NotaDeEntrega)(Sub(n)
                                                     numero = n.Lbl_NroEntrega.Text
                                                     ' Find with True searches nested containers;
                                                     ' indexing (0) throws if the field is absent,
                                                     ' failing the test at that point.
                                                     n.Controls.Find("Txt_cedula", True)(0).Text = "20111222"
                                                     Tecla(n, "Txt_cedula_KeyDown", Keys.Enter, n.Controls.Find("Txt_cedula", True)(0))
                                                     n.Controls.Find("txt_barra", True)(0).Text = "7591234500011"
                                                     Tecla(n, "txt_barra_KeyDown", Keys.Enter, n.Controls.Find("txt_barra", True)(0))
                                                     ' Set up inside the delivery note's handler and
                                                     ' before F2, so it is in place when the note is
                                                     ' saved and asks for a correlative.
                                                     Responder(Of Frm_SelcNumCorrelativo)(Sub(s)
                                                                                              Supervisor()
                                                                                              Responder(Of Frm_CorrecionNroControlFormaLibre)(Sub(c)
                                                                                                                                                  Dim t = c.Txt_NuevoNroControl.Text
                                                                                                                                                  ' Keeps the width of the proposed number while
                                                                                                                                                  ' moving it forward by 7. For example "00000123"
                                                                                                                                                  ' becomes 130, formatted with the mask "00000000"
                                                                                                                                                  ' back to "00000130".
                                                                                                                                                  c.Txt_NuevoNroControl.Text = (CLng(t) + 7).ToString(New String("0"c, t.Length))
                                                                                                                                                  ' The expected full number joins prefix and number
                                                                                                                                                  ' with a dash, such as "A-00000130", or is the bare
                                                                                                                                                  ' number when the prefix box is empty.
                                                                                                                                                  nuevo = If(c.Txt_PrefijoNroControl.Text = "", "", c.Txt_PrefijoNroControl.Text & "-") & c.Txt_NuevoNroControl.Text
                                                                                                                                                  c.Btn_Aceptar.PerformClick()
                                                                                                                                              End Sub)
                                                                                              ' The correction screen opens from a click on the
                                                                                              ' correlative screen's label; its handler above was
                                                                                              ' already set up, and so was the authorization
                                                                                              ' answered just before it.
                                                                                              Invocar(s.Lbl_nombre, "OnClick", EventArgs.Empty)
                                                                                              ' Read after the correction closes, so it holds what
                                                                                              ' the correlative screen took back from it, which is
                                                                                              ' compared with nuevo below.
                                                                                              leido = s.txt_filtro.Text
                                                                                              s.Btn_Aceptar.PerformClick()
                                                                                          End Sub)
                                                     Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.F2)
                                                     ' Escape closes the note so control returns to the
                                                     ' options and then to the main screen, which must
                                                     ' end enabled.
                                                     Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.Escape)
                                                 End Sub)
                 Tecla(p, "Frm_Main_KeyDown", Keys.F7)
             End Sub)
        ' Fails when no new number was typed, and when the correlative screen shows something
        ' other than the corrected number; the recorded messages are joined into the failure text.
        Assert.True(nuevo <> "" AndAlso leido = nuevo, nuevo & "/" & leido & " | " & String.Join("|", Mensajes))
        ' Single fails on zero or several rows, so exactly one saved order must carry the note's
        ' number, and its control number must be the corrected one.
        Assert.Equal(nuevo, TablaServidor("OrdenEntregaHDR").Select($"NumFactura = '{numero}'").Single()("NroControl"))
        Assert.True(p.Enabled)
    End Sub

    ' Enter on a sale's line in Frm_Main: on its ISLR code, Frm_SelectorRetencion shows the code the
    ' customer's default gave it, F3 picks another of the customer's codes and Aceptar writes it to the
    ' line; on its description, Frm_Banner covers the screen while the preview is open and goes with it.
    <Fact>
    Public Sub LaLineaCambiaSuRetencionYMuestraSuVistaPrevia()
        Dim p As Frm_Main = IniciarCaja()
        Dim vistos As New List(Of String), codigo As String = "", banner As Boolean
        ' Saved here and restored inside the same UI call, so the preview setting is left as
        ' found.
        Dim previa = ConfigPOS.Interfaces.VistaPreviaArticulos
        EnUi(Sub()
                 p.Reiniciar()
                 p.Cmb_Prefijo.Text = "J"
                 p.txt_cedula.Text = "40111222"
                 Invocar(p, "Txt_cedula_KeyDown", p.txt_cedula, New KeyEventArgs(Keys.Enter))
                 p.txt_barra.Text = "7591234500509"
                 Invocar(p, "Txt_barra_KeyDown", p.txt_barra, New KeyEventArgs(Keys.Enter))
                 Responder(Of Frm_SelectorRetencion)(Sub(r)
                                                         vistos.Add(r.Txt_CodRetencion.Text & " " & r.Txt_DescRetencion.Text)
                                                         Responder(Of Frm_Busqueda)(Sub(b)
                                                                                        ' The literal is on the left of Equals so that a row
                                                                                        ' with an empty cell compares as False instead of
                                                                                        ' throwing. First throws if the customer has no
                                                                                        ' ISLR-S05 code.
                                                                                        b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(f) "ISLR-S05".Equals(f.Cells("CodRetencion").Value)).Cells("CodRetencion")
                                                                                        b.Btn_Aceptar.PerformClick()
                                                                                    End Sub)
                                                         ' F3 opens the search whose handler was just set up;
                                                         ' the second entry in vistos is taken after the
                                                         ' pick.
                                                         Tecla(r, "Frm_SelectorRetencion_KeyDown", Keys.F3)
                                                         vistos.Add(r.Txt_CodRetencion.Text & " " & r.Txt_DescRetencion.Text & " " & r.Txt_PorcRetencion.Text)
                                                         r.Btn_Aceptar.PerformClick()
                                                     End Sub)
                 ' The customer entered again once the sale has a line shows the line's ISLR column.
                 Invocar(p, "Txt_cedula_KeyDown", p.txt_cedula, New KeyEventArgs(Keys.Enter))
                 ' Editing the line's ISLR code asks for authorization, so the answer is set up
                 ' before Enter on that cell.
                 Supervisor()
                 p.grd_articulos.CurrentCell = p.grd_articulos.Rows(0).Cells("CodRetISLR")
                 Invocar(p, "Grd_articulos_KeyDown", p.grd_articulos, New KeyEventArgs(Keys.Enter))
                 ' Taken after the selector's Aceptar, so it shows what the selector wrote back to
                 ' the line.
                 codigo = p.grd_articulos.Rows(0).Cells("CodRetISLR").Value
                 ConfigPOS.Interfaces.VistaPreviaArticulos = True
                 Responder(Of Frm_VistaPrevia)(Sub(v)
                                                   ' Checked while the preview is still open: at least
                                                   ' one banner must be showing.
                                                   banner = Application.OpenForms.OfType(Of Frm_Banner)().Any(Function(b) b.Visible)
                                                   v.Close()
                                               End Sub)
                 p.grd_articulos.CurrentCell = p.grd_articulos.Rows(0).Cells("Descripcion")
                 Invocar(p, "Grd_articulos_KeyDown", p.grd_articulos, New KeyEventArgs(Keys.Enter))
                 ConfigPOS.Interfaces.VistaPreviaArticulos = previa
             End Sub)
        ' Run in a separate UI call after the preview closed. The result stays True only if a
        ' banner was shown during the preview and none is visible now.
        EnUi(Sub() banner = banner AndAlso Not Application.OpenForms.OfType(Of Frm_Banner)().Any(Function(b) b.Visible))
        EnUi(Sub() p.Reiniciar())
        ' The first entry is the code from the customer's default before F3. The second is the
        ' picked code with its percentage in es-VE form, so 5 reads "5,00".
        Assert.Equal({"ISLR-S02 Honorarios profesionales", "ISLR-S05 Servicios de instalación 5,00"}, vistos)
        Assert.Equal("ISLR-S05", codigo)
        Assert.True(banner, String.Join("|", Mensajes))
        Assert.True(p.Enabled)
    End Sub

    ' The X count (F11 in the options): F8 prints the X report on the AEG printer, and the float's
    ' link opens Frm_ListaMov with the float's movements, adding up to the screen's amount.
    <Fact>
    Public Sub ElArqueoXImprimeConF8YAbreElDetalleDelFondo()
        Dim p As Frm_Main = IniciarCaja()
        IniciarImpresoras()
        ' The printer log's length before the test; Desde later returns only what was added after
        ' it, so earlier output cannot satisfy the print check.
        Dim antes = Largo(RegistroImpresoras), fondo As String = "", detalle As String = "", filas As Integer
        Dim modelo = ConfigCaja.ModeloImpresora
        EnUi(Sub()
                 ' Applied to the default instance of the X count before the options open it, and
                 ' before its handler calls CargarTrasLicencia by hand.
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 Supervisor()
                 Responder(Of Frm_ArqueoCaja_X)(Sub(x)
                                                    Invocar(x, "CargarTrasLicencia")
                                                    fondo = x.Controls.Find("Txt_MontoApertura", True)(0).Text
                                                    Responder(Of Frm_ListaMov)(Sub(l)
                                                                                   detalle = l.txt_total.Text
                                                                                   filas = l.Data_Auditoria.RowCount
                                                                                   l.Close()
                                                                               End Sub)
                                                    ' Raises the link's click with its first link, which
                                                    ' is how the float's detail list opens; its handler
                                                    ' was set up just before.
                                                    Invocar(x.Lnk_MontoApertura, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(x.Lnk_MontoApertura.Links(0)))
                                                    ' The AEG model is in force only for the F8 press
                                                    ' and is put back before Escape closes the count.
                                                    ConfigCaja.ModeloImpresora = "AEG"
                                                    Tecla(x, "Frm_ArqueoCaja_X_KeyDown", Keys.F8)
                                                    ConfigCaja.ModeloImpresora = modelo
                                                    Tecla(x, "Frm_ArqueoCaja_X_KeyDown", Keys.Escape)
                                                End Sub)
                 ' F11 in the options opens the X count. If the options are still showing
                 ' afterwards, they are cancelled so the main screen gets control back.
                 Responder(Of Frm_Opciones)(Sub(o)
                                                Tecla(o, "Frm_Opciones_KeyDown", Keys.F11)
                                                If o.Visible Then o.btn_cancelar.PerformClick()
                                            End Sub)
                 p.btn_opciones.PerformClick()
             End Sub)
        ' Both texts are parsed as es-VE decimals, so "1.250,00" on each side compares as 1250.
        ' The list's total must equal the opening float, and the list must have rows.
        Assert.True(filas > 0 AndAlso detalle <> "" AndAlso Decimal.Parse(detalle, Ve) = Decimal.Parse(fondo, Ve), $"{filas} {detalle} {fondo} | " & String.Join("|", Mensajes))
        Assert.Contains("Corte X generado satisfactoriamente", Mensajes)
        Assert.NotEqual("", Desde(RegistroImpresoras, antes))
        Assert.True(p.Enabled)
    End Sub

    ' A sale paid in part with a dollar note (its serial typed) and the rest in Bs cash: the X count's
    ' foreign-currency link opens Frm_ListaMov with the turn's payments in other currencies, and its
    ' two totals add up their amounts in Bs and in the currency.
    <Fact>
    Public Sub ElDetalleDeMonedaExtranjeraDelArqueoXSumaSusPagos()
        Dim p As Frm_Main = IniciarCaja()
        PagosFormasTests.SinDonativoNiCopias()
        ' Pays 1 dollar: the amount is typed with two decimals in the current culture, and then
        ' the one-dollar note button is pressed.
        Responder(Of Frm_EfectivoOM)(Sub(om)
                                         om.Txt_Montous.Text = FormatNumber(1, 2)
                                         Tecla(om, "Txt_Montous_KeyDown", Keys.Enter, om.Txt_Montous)
                                         om.Btn_d1.PerformClick()
                                         om.Btn_Aceptar.PerformClick()
                                     End Sub)
        Responder(Of Frm_EfectivoOMSeriales)(Sub(s)
                                                 ' The serial is built from the time of day, so runs
                                                 ' started in different seconds do not repeat it.
                                                 s.Txt_serial.Text = "OM" & Now.ToString("HHmmss")
                                                 s.Btn_Agregar.PerformClick()
                                                 s.Btn_Aceptar.PerformClick()
                                             End Sub)
        Responder(Of ReportsLaunch)(Sub(r) r.Close())
        ' The payment screen takes the dollar cash first, then Bs cash with Agregar for the rest,
        ' and then F2 to finish. Cancel only runs if F2 left the screen open.
        Responder(Of Frm_Pago)(Sub(f)
                                   f.Btn_EfectivoOM.PerformClick()
                                   f.Btn_Efectivo.PerformClick()
                                   f.Btn_Agregar.PerformClick()
                                   Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                   If f.Visible Then f.Btn_Cancelar.PerformClick()
                               End Sub)
        Dim numero As String = ""
        EnUi(Sub()
                 p.Reiniciar()
                 p.txt_cedula.Text = "12345678"
                 Invocar(p, "Txt_cedula_KeyDown", p.txt_cedula, New KeyEventArgs(Keys.Enter))
                 p.txt_barra.Text = "7591234500011"
                 Invocar(p, "Txt_barra_KeyDown", p.txt_barra, New KeyEventArgs(Keys.Enter))
                 numero = p.Lbl_NroFactura.Text
                 ' The printer model and automatic printing are changed only for the F6 payment,
                 ' and Finally puts them back even if the payment throws.
                 Dim modelo = ConfigCaja.ModeloImpresora, auto = ConfigPOS.ImprimirDocAuto
                 ConfigCaja.ModeloImpresora = "PrinterX"
                 ConfigPOS.ImprimirDocAuto = False
                 Try
                     Invocar(p, "Frm_Main_KeyDown", p, New KeyEventArgs(Keys.F6))
                 Finally
                     ConfigCaja.ModeloImpresora = modelo
                     ConfigPOS.ImprimirDocAuto = auto
                 End Try
             End Sub)
        ' The paid invoice must have exactly one cash-in-foreign-currency line before the X count
        ' is opened.
        Assert.True(PagosFormasTests.Lineas(numero).Count(Function(l) CStr(l("TipoCobro")) = "Efectivo OM") = 1, String.Join("|", Mensajes))
        Dim filas As Integer, montos As Decimal, montosOM As Decimal, total As String = "", totalOM As String = ""
        EnUi(Sub()
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 Supervisor()
                 Responder(Of Frm_ArqueoCaja_X)(Sub(x)
                                                    Invocar(x, "CargarTrasLicencia")
                                                    Responder(Of Frm_ListaMov)(Sub(l)
                                                                                   ' The list's rows are read from its bound table, so
                                                                                   ' the sums below come from the data and not from the
                                                                                   ' grid's formatted cells.
                                                                                   Dim t As DataTable = l.Data_Auditoria.DataSource
                                                                                   filas = t.Rows.Count
                                                                                   montos = t.Rows.Cast(Of DataRow)().Sum(Function(r) CDec(r("Monto")))
                                                                                   montosOM = t.Rows.Cast(Of DataRow)().Sum(Function(r) CDec(r("MontoUsd")))
                                                                                   total = l.txt_total.Text
                                                                                   totalOM = l.txt_totalOM.Text
                                                                                   l.Close()
                                                                               End Sub)
                                                    Invocar(x.Lnk_OM, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(x.Lnk_OM.Links(0)))
                                                    Tecla(x, "Frm_ArqueoCaja_X_KeyDown", Keys.Escape)
                                                End Sub)
                 Responder(Of Frm_Opciones)(Sub(o)
                                                Tecla(o, "Frm_Opciones_KeyDown", Keys.F11)
                                                If o.Visible Then o.btn_cancelar.PerformClick()
                                            End Sub)
                 p.btn_opciones.PerformClick()
             End Sub)
        Assert.True(filas > 0 AndAlso montos > 0 AndAlso montosOM > 0, $"{filas} {montos} {montosOM} | " & String.Join("|", Mensajes))
        ' The sums are rounded to two places before comparing with the screen totals. Math.Round
        ' rounds halves to even, so 12.345 becomes 12.34.
        Assert.Equal({Math.Round(montos, 2), Math.Round(montosOM, 2)}, {Decimal.Parse(total, Ve), Decimal.Parse(totalOM, Ve)})
    End Sub

    ' A sale paid in USD notes: Enter takes the amount, the 10 and 5 dollar buttons (their serials
    ' typed) add up what is paid; the change screen's euro button turns the change into euros; the
    ' delivery note prints as a ticket on the PDF printer.
    <Fact>
    Public Sub LosBilletesSumanElVueltoPasaAEurosYLaNotaSeImprime()
        Dim p As Frm_Main = IniciarCaja()
        Dim pagado As New List(Of Decimal), usd As Decimal, eur As Decimal, moneda As String = "", numero As String = ""
        ' Marks the PDFs already produced, so PdfDesde reads only the ticket printed by this sale.
        Dim momento = PdfsHechos()
        ' Three serial screens are set up, one for each note button pressed below, with serials
        ' A02, B01 and C05 in that order.
        For Each s In {"A02", "B01", "C05"}
            Responder(Of Frm_EfectivoOMSeriales)(Sub(f)
                                                     f.Txt_serial.Text = s
                                                     f.Btn_Agregar.PerformClick()
                                                     f.Btn_Aceptar.PerformClick()
                                                 End Sub)
        Next
        Responder(Of Frm_EfectivoOM)(Sub(om)
                                         ' Enter is pressed on the amount field without typing,
                                         ' leaving the amount to be made up by the note buttons.
                                         Tecla(om, "Txt_Montous_KeyDown", Keys.Enter, om.Txt_Montous)
                                         For Each b In {om.Btn_d2, om.Btn_d1, om.Btn_d5}
                                             Olvidar()
                                             b.PerformClick()
                                             ' The paid total is recorded after each button: 2
                                             ' after the first and 3 after the second. The third
                                             ' value must equal the amount to pay read next.
                                             pagado.Add(CDec(om.txt_Pagado.Text))
                                         Next
                                         pagado.Add(CDec(om.txt_aPagar.Text))
                                         om.Btn_Aceptar.PerformClick()
                                     End Sub)
        Responder(Of Frm_VueltoEfectivoOM)(Sub(v)
                                               ' The change in dollars is read before the euro
                                               ' button converts it; the converted amount and the
                                               ' currency comment are read after.
                                               usd = CDec(v.txt_aPagar.Text)
                                               v.Btn_EuroM.PerformClick()
                                               eur = CDec(v.txt_aPagar.Text)
                                               moneda = v.Txt_comentario.Text
                                               v.Btn_Cancelar.PerformClick()
                                           End Sub)
        ' The change itself is settled with dollar cash, then Bs cash and Agregar, before Aceptar.
        Responder(Of Frm_Vueltos)(Sub(v)
                                      v.Btn_EfectivoOM.PerformClick()
                                      v.Btn_Efectivo.PerformClick()
                                      v.Btn_Agregar.PerformClick()
                                      v.Btn_Aceptar.PerformClick()
                                  End Sub)
        Responder(Of Frm_Pago)(Sub(f)
                                   f.Btn_EfectivoOM.PerformClick()
                                   Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                   If f.Visible Then f.Btn_Cancelar.PerformClick()
                               End Sub)
        EnUi(Sub()
                 p.Reiniciar()
                 p.txt_cedula.Text = "12345678"
                 Invocar(p, "Txt_cedula_KeyDown", p.txt_cedula, New KeyEventArgs(Keys.Enter))
                 ' Three units of the same item make the sale's total.
                 For i = 1 To 3
                     p.txt_barra.Text = "7591234500011"
                     Invocar(p, "Txt_barra_KeyDown", p.txt_barra, New KeyEventArgs(Keys.Enter))
                 Next
                 numero = p.Lbl_NroFactura.Text
                 Dim modelo = ConfigCaja.ModeloImpresora, tipo = ConfigTickera.PrinterTipoDocumento
                 ConfigCaja.ModeloImpresora = "Ticket"
                 ' The ticket printer and document type N are set only for the F6 payment and
                 ' restored in Finally.
                 ConfigTickera.PrinterTipoDocumento = "N"
                 Try
                     Invocar(p, "Frm_Main_KeyDown", p, New KeyEventArgs(Keys.F6))
                 Finally
                     ConfigCaja.ModeloImpresora = modelo
                     ConfigTickera.PrinterTipoDocumento = tipo
                 End Try
             End Sub)
        Assert.True(pagado.Count = 4 AndAlso pagado(0) = 2D AndAlso pagado(1) = 3D AndAlso pagado(2) = pagado(3), String.Join(";", pagado) & " | " & String.Join("|", Mensajes))
        Assert.Equal("EUROS", moneda)
        ' The euro change must match the dollar change taken to Bs at the dollar rate and back at
        ' the euro rate, within 0.02. For example 10 USD at 36 and 40 gives 9, so 8.98 to 9.02.
        Assert.InRange(eur, usd * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaEuro - 0.02D, usd * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaEuro + 0.02D)
        ' The invoice header gives the payment number, and the payment lines for that number are
        ' then filtered to foreign-currency cash; Select with Single fails unless the invoice is
        ' unique.
        Dim lineas = TablaServidor("CobrosLINE").Select($"NroCobro = '{TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Single()("NCobro")}' AND TipoCobro = 'Efectivo OM'")
        Assert.Single(lineas)
        Dim ticket = PdfDesde(momento)
        ' The ticket's text must carry the delivery-note heading; on failure the ticket and the
        ' recorded messages are shown.
        Assert.True(ticket.Contains("NOTA DE ENTREGA"), ticket & " | " & String.Join("|", Mensajes))
    End Sub
End Class
