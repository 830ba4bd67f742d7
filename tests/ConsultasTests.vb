' Queries and the customer display; loyalty, cash-back, donations and raffles.
Public Class ConsultasTests
    ''' <summary>
    ''' The register form every test drives: its private key handlers are raised by name through
    ''' Invocar, and its sale data (DatosFactura, Txt_TotalUSD) is read directly once those handlers
    ''' return.
    ''' </summary>
    Private ReadOnly Principal As Frm_Main

    ' The program reads and writes amounts in the store's locale (es-VE), as the start script sets it.
    Public Sub New()
        ' Limpiar runs before IniciarCaja and again after Reiniciar, so each test body starts from
        ' the state Limpiar leaves, not from what the start and the reset produce.
        Limpiar()
        ' CurrentCulture belongs to one thread, so it is set both on the test thread (which
        ' formats the expected strings) and on the UI thread (which formats the screens);
        ' FormatNumber(1.2 * 1.16, 2) then gives "1,39" on both sides.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("es-VE")
        EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("es-VE"))
        Principal = IniciarCaja()
        ' Reiniciar runs on the UI thread because it works on the form's controls.
        EnUi(Sub() Principal.Reiniciar())
        Limpiar()
    End Sub

    ' An answer for the next form of type T that closes the form whatever happens in it, so a step that
    ' fails can't leave a modal form open.
    Private Shared Sub Contestar(Of T As Form)(accion As Action(Of T))
        ' The Try/Finally wraps the caller's action so the close happens even when an assertion or
        ' a control event throws inside it.
        Responder(Of T)(Sub(f)
                            Try
                                accion(f)
                            Finally
                                ' IsDisposed is checked first because the action may already have
                                ' closed the form, for example with a Cancelar click. Closing a
                                ' form shown with ShowDialog ends its modal loop, which lets the
                                ' code that opened it carry on.
                                If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                            End Try
                        End Sub)
    End Sub

    ' Frm_Main's F7 opens Frm_Opciones, where the key given opens the job's form; the answer acts on it.
    Private Sub Opcion(Of T As Form)(tecla As Keys, accion As Action(Of T))
        ' The instance form passes its own register to the shared overload, which Fidelizacion
        ' also uses.
        Opcion(Principal, tecla, accion)
    End Sub

    ''' <summary>
    ''' Both answers are registered before F7 is pressed, because each one only acts on a form that
    ''' opens afterwards. T's answer is registered first, since T opens from inside the Frm_Opciones
    ''' handler while that answer is already running.
    ''' </summary>
    Friend Shared Sub Opcion(Of T As Form)(p As Frm_Main, tecla As Keys, accion As Action(Of T))
        Contestar(Of T)(accion)
        Contestar(Of Frm_Opciones)(Sub(o)
                                       ' The job key opens T from within this call, so T's answer
                                       ' has finished by the time the next statement runs.
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(tecla))
                                       ' Escape is sent only if the job left the options form
                                       ' alive; if it is still visible after that, Contestar's
                                       ' Finally closes it.
                                       If Not o.IsDisposed Then Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Escape))
                                   End Sub)
        ' F7 is the step that starts the whole chain. It runs on the UI thread, and the answers
        ' above run inside it as each form opens.
        EnUi(Sub() Invocar(p, "Frm_Main_KeyDown", p, New KeyEventArgs(Keys.F7)))
    End Sub

    ''' <summary>
    ''' Polls the condition every 20 ms and pumps the message loop with DoEvents, so replies posted
    ''' to the UI thread can arrive while the test waits there. On timeout it returns without an
    ''' error and leaves the verdict to the assertion that follows. The default limit is 20 seconds;
    ''' the cancelled-search test passes 5.
    ''' </summary>
    Private Shared Sub Esperar(hecho As Func(Of Boolean), Optional segundos As Integer = 20)
        Dim limite As Date = Now.AddSeconds(segundos)
        Do Until hecho() OrElse Now > limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Ctrl+E asks the consolidated service (ConfigPOS.UrlConsolidado, a second address of the stand-in)
    ' for the units of every article matching the text in every branch.
    <Fact>
    Public Sub LaExistenciaGlobalMuestraLasUnidadesDeCadaSucursal()
        ' Keyed by article code; each value holds that article's units, one per remaining grid
        ' column, joined by ";".
        Dim filas As New Dictionary(Of String, String)
        Opcion(Of Frm_ListaExistenciaGlobal)(Keys.Control Or Keys.E, Sub(f)
                                                                         f.Txt_Filtro.Text = "A000"
                                                                         f.Btn_Aceptar.PerformClick()
                                                                         Esperar(Function() f.Data_Auditoria.Rows.Count > 0)
                                                                         For Each r As DataGridViewRow In f.Data_Auditoria.Rows
                                                                             ' Cells after the first two are formatted with
                                                                             ' "0.##" in the invariant culture, so 12.50 becomes
                                                                             ' "12.5" and 120.00 becomes "120" whatever culture
                                                                             ' the grid used.
                                                                             filas(r.Cells("CodArticulo").Value) = String.Join(";", r.Cells.Cast(Of DataGridViewCell).Skip(2).Select(Function(c) CDec(c.Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))
                                                                         Next
                                                                     End Sub)
        ' The consolidated address must end in this port and path; the figures asserted below are
        ' the units that address returns for three articles.
        Assert.EndsWith(":7036/FRONTWS.asmx", ConfigPOS.UrlConsolidado)
        ' A0001 has 120, 35 and 0 units in the three branch columns, in grid order.
        Assert.Equal("120;35;0", filas("A0001"))
        Assert.Equal("80;12.5;44", filas("A0002"))
        Assert.Equal("45;0;7", filas("A0003"))
    End Sub

    ' Ctrl+E: Cancelar after a search empties the grid for a new search, and it stays empty.
    <Fact>
    Public Sub LaExistenciaGlobalCanceladaQuedaVacia()
        ' Starts at -1 so that an answer which never ran fails the assertion differently from a
        ' grid that stayed empty.
        Dim filas As Integer = -1
        Opcion(Of Frm_ListaExistenciaGlobal)(Keys.Control Or Keys.E, Sub(f)
                                                                         f.Txt_Filtro.Text = "A000"
                                                                         f.Btn_Aceptar.PerformClick()
                                                                         ' Waits for the first results so that Cancelar is
                                                                         ' tested on a filled grid.
                                                                         Esperar(Function() f.Data_Auditoria.Rows.Count > 0)
                                                                         f.Btn_Cancelar.PerformClick()
                                                                         ' Uses the same row condition with a 5-second limit:
                                                                         ' a late answer that refilled the grid would end the
                                                                         ' wait early and leave a non-zero count.
                                                                         Esperar(Function() f.Data_Auditoria.Rows.Count > 0, 5)
                                                                         filas = f.Data_Auditoria.Rows.Count
                                                                     End Sub)
        Assert.Equal(0, filas)
    End Sub

    ' Ctrl+E: a second search typed before the first one's answer: each answer is shown as it comes.
    <Fact>
    Public Sub LaExistenciaGlobalMuestraDosBusquedasSeguidas()
        Dim vistos As New List(Of String)
        Opcion(Of Frm_ListaExistenciaGlobal)(Keys.Control Or Keys.E, Sub(f)
                                                                         ' The handler is attached before the first click so
                                                                         ' that no binding is missed. Each new DataTable
                                                                         ' bound to the grid adds one entry listing its
                                                                         ' article codes joined by commas.
                                                                         AddHandler f.Data_Auditoria.DataSourceChanged, Sub() vistos.Add(String.Join(",", CType(f.Data_Auditoria.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("CodArticulo"))))
                                                                         ' Both clicks happen back to back, without waiting,
                                                                         ' so the second search starts before the first one's
                                                                         ' answer.
                                                                         For Each codigo In {"A0001", "A0002"}
                                                                             f.Txt_Filtro.Text = codigo
                                                                             f.Btn_Aceptar.PerformClick()
                                                                         Next
                                                                         ' Waits for two bindings, one per search; more
                                                                         ' bindings would make the equality assertion fail.
                                                                         Esperar(Function() vistos.Count >= 2)
                                                                     End Sub)
        ' Sorted because the two answers may bind in either order. Each entry must hold exactly
        ' one code, so neither search shows the other's article.
        Assert.Equal({"A0001", "A0002"}, vistos.OrderBy(Function(v) v))
    End Sub

    ' Frm_Busqueda's search on the loaded rows: two words separated by ";" find the rows that hold
    ' both, wherever they stand.
    <Fact>
    Public Sub LaBusquedaPorPalabrasHallaLasFilasConTodas()
        Dim nombres As String() = Nothing
        EnUi(Sub()
                 ' The form is never shown: its search is run on a table handed in directly, and
                 ' Using disposes it afterwards.
                 Using b As New Frm_Busqueda
                     Dim t As New DataTable
                     ' The five columns are created as strings in the order the rows below fill
                     ' them.
                     For Each c In {"Nombre", "CodInterno", "CodigoLargo", "Cod_CodigoBarras", "SerialDevice"}
                         t.Columns.Add(c)
                     Next
                     ' With "cable;usb", this row holds both words; the HDMI row holds only
                     ' "cable" and the charger row only "USB". The match therefore ignores case,
                     ' and only this row survives.
                     t.Rows.Add("Cable USB tipo C", "A0101", "A0101", "7590000000101", "")
                     t.Rows.Add("Cable HDMI", "A0102", "A0102", "7590000000102", "")
                     t.Rows.Add("Cargador USB", "A0103", "A0103", "7590000000103", "")
                     b.DatosBusqueda = New DataSet
                     b.DatosBusqueda.Tables.Add(t)
                     b.txt_filtro.Text = "cable;usb"
                     ' BusquedaCompuesta is not public, so it is called by name; it filters
                     ' DatosBusqueda using txt_filtro and binds the result to Grd_Busqueda.
                     Invocar(b, "BusquedaCompuesta")
                     nombres = CType(b.Grd_Busqueda.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Nombre"))).ToArray()
                 End Using
             End Sub)
        Assert.Equal({"Cable USB tipo C"}, nombres)
    End Sub

    ' Alt+I and Alt+J: a typed gift card or wallet shows its balance; an unknown, expired or not yet
    ' active one gets the form's own notice.
    <Fact>
    Public Sub GiftCardsYWalletsMuestranSuSaldoOElAvisoDelPrograma()
        ' A single list collects gift cards first and then wallets, so its order must match the
        ' expected array.
        Dim vistos As New List(Of String)
        Opcion(Of Frm_ConsultaGiftCards)(Keys.Alt Or Keys.I, Sub(g)
                                                                 For Each codigo In {"GC-1001", "GC-1002", "GC-9999", "GC-1003"}
                                                                     g.Txt_Codigo_Tarjeta.Text = codigo
                                                                     ' Enter in the code box runs the lookup
                                                                     ' synchronously through the form's KeyDown handler.
                                                                     Invocar(g, "Txt_Codigo_Tarjeta_KeyDown", g.Txt_Codigo_Tarjeta, New KeyEventArgs(Keys.Enter))
                                                                     ' The form clears the code box when it rejects a
                                                                     ' code, so an empty box records the notice label;
                                                                     ' otherwise the balance and the available amount are
                                                                     ' recorded, for example "$100.00 $75.50".
                                                                     vistos.Add(If(g.Txt_Codigo_Tarjeta.Text = "", g.Etiqueta.Text, g.Txt_Saldo.Text & " " & g.Txt_SaldoDisponible.Text))
                                                                 Next
                                                                 g.Btn_Cancelar.PerformClick()
                                                             End Sub)
        Opcion(Of Frm_ConsultaWallets)(Keys.Alt Or Keys.J, Sub(w)
                                                               For Each codigo In {"W-2001", "W-2002", "W-9999"}
                                                                   w.Txt_Codigo_Wallet.Text = codigo
                                                                   ' The wallet form's handler carries the gift-card
                                                                   ' box's name but receives the wallet code box as its
                                                                   ' sender.
                                                                   Invocar(w, "Txt_Codigo_Tarjeta_KeyDown", w.Txt_Codigo_Wallet, New KeyEventArgs(Keys.Enter))
                                                                   vistos.Add(If(w.Txt_Codigo_Wallet.Text = "", w.Etiqueta.Text, w.Txt_Moneda.Text & " " & w.Txt_SaldoDisponible.Text))
                                                               Next
                                                               w.Btn_Cancelar.PerformClick()
                                                           End Sub)
        ' GC-1001 and GC-1002 show balances, GC-9999 is unknown and GC-1003 is expired. W-2001 is
        ' in USD, W-2002 in VES (formatted with VenezuelaFormat) and W-9999 is unknown.
        Assert.Equal({"$100.00 $75.50", "$50.00 $50.00", "Tarjeta No encontrada", "La Giftcard seleccionada a expirado",
                      "USD $40.00", "VES " & 1500D.ToString("C2", VenezuelaFormat), "Wallet No encontrada"}, vistos)
    End Sub
    ' F1 (with AutConsultaPrecios, for a cashier holding FRONT_ConsultarPrecio): an article by code or
    ' barcode in the chosen price list, and a weighed label the scale's port hands in.
    <Fact>
    Public Sub LaConsultaDePrecioMuestraArticulosListasYLaEtiquetaDeLaBalanza()
        Dim vistos As New List(Of String)
        ' The flag is switched on only for this test and switched off again before the assertion
        ' runs.
        ConfigPOS.AutConsultaPrecios = True
        EnUi(Sub()
                 ' F1 opens the price viewer straight from the main form, not through
                 ' Frm_Opciones, so its answer is registered in the same UI call that presses F1.
                 Contestar(Of Frm_VisorPrecio)(Sub(v)
                                                   ' Each reading records the product name and the USD
                                                   ' price label.
                                                   Dim ver = Sub() vistos.Add(v.lblproducto.Text & " " & v.Lbl_Usd.Text)
                                                   ' The first code is an internal article code; the
                                                   ' second is a barcode of another article.
                                                   For Each codigo In {"A0001", "7591234500028"}
                                                       v.txt_busca.Text = codigo
                                                       Invocar(v, "txt_busca_KeyDown", v.txt_busca, New KeyEventArgs(Keys.Enter))
                                                       ver()
                                                   Next
                                                   ' Switching to list 2 changes the price of the rice
                                                   ' (the article still shown) from 1,10 to 1,00; list
                                                   ' 1 is restored before the scale label is read.
                                                   v.Cmb_ListaPrecio.SelectedValue = "2"
                                                   ver()
                                                   v.Cmb_ListaPrecio.SelectedValue = "1"
                                                   ' Xvfb has no window manager to activate the dialog, which binds the scale's port to it.
                                                   Invocar(v, "Frm_VisorPrecio_Activated", v, EventArgs.Empty)
                                                   ' The port's process function is called with a label
                                                   ' string as if the scale had sent it; the viewer
                                                   ' must already be active for this to reach it.
                                                   SerialPortManagerDataLogic.GetInstance().ActiveProcessFunction.Invoke("20A0005012500")
                                                   ver()
                                               End Sub)
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F1))
             End Sub)
        ConfigPOS.AutConsultaPrecios = False
        ' Harina: 1.2 × 1.16 = 1.392, shown as "1,39". Rice: 1,10 in list 1 and 1,00 in list 2.
        ' Queso: 5 × 1.16 × 1.25 = 7.25, shown as "7,25".
        Assert.Equal({"Harina de maíz 1 kg USD " & FormatNumber(1.2 * 1.16, 2), "Arroz blanco 1 kg USD " & FormatNumber(1.1, 2),
                      "Arroz blanco 1 kg USD " & FormatNumber(1, 2), "Queso blanco duro (kg) USD " & FormatNumber(5 * 1.16 * 1.25, 2)}, vistos)
    End Sub

    ' F1: a code that matches no article, scanned after one that did, leaves neither that article's
    ' name nor its price on the screen.
    <Fact>
    Public Sub UnCodigoSinArticuloNoDejaElPrecioDelAnterior()
        Dim vistos As New List(Of String)
        ConfigPOS.AutConsultaPrecios = True
        EnUi(Sub()
                 Contestar(Of Frm_VisorPrecio)(Sub(v)
                                                   ' A9999 matches no article and is scanned right
                                                   ' after A0001 has filled both labels.
                                                   For Each codigo In {"A0001", "A9999"}
                                                       v.txt_busca.Text = codigo
                                                       Invocar(v, "txt_busca_KeyDown", v.txt_busca, New KeyEventArgs(Keys.Enter))
                                                       vistos.Add(v.lblproducto.Text & " " & v.Lbl_Usd.Text)
                                                   Next
                                               End Sub)
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F1))
             End Sub)
        ConfigPOS.AutConsultaPrecios = False
        ' " " is the two labels joined by a space, which means both were emptied.
        Assert.Equal({"Harina de maíz 1 kg USD " & FormatNumber(1.2 * 1.16, 2), " "}, vistos)
    End Sub

    ' Ctrl+D opens the customer display, which follows the sale as each article is added.
    <Fact>
    Public Sub ElVisorDelClienteSigueLaVentaLineaALinea()
        ' For each scan, vistos holds what the customer display shows and esperados what the main
        ' form shows; the two lists must match item by item.
        Dim vistos As New List(Of String), esperados As New List(Of String)
        ' The options answer sends Ctrl+D and then Escape. The display is then read through the
        ' project's default instance once F7 returns, instead of being answered as a form type.
        Contestar(Of Frm_Opciones)(Sub(o)
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Control Or Keys.D))
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Escape))
                                   End Sub)
        EnUi(Sub()
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F7))
                 Dim visor As Frm_Visor = EVSAZA.My.MyProject.Forms.Frm_Visor
                 For Each codigo In {"A0001", "A0003", "A0001"}
                     Principal.txt_barra.Text = codigo
                     ' Txt_barra_KeyDown is accessible, so it is called directly rather than
                     ' through Invocar.
                     Principal.Txt_barra_KeyDown(Principal.txt_barra, New KeyEventArgs(Keys.Enter))
                     vistos.Add(visor.grd_articulos.Rows.Count & " " & visor.Txt_Producto.Text & " " & visor.Lbl_TotalUsd.Text)
                     ' RemCurSymbol strips the currency symbol and FormatNumber gives two
                     ' decimals, matching the display's total label.
                     esperados.Add(Principal.DatosFactura.Tables("LINE").Rows.Count & " " & Principal.lbl_articulo.Text & " " & FormatNumber(RemCurSymbol(Principal.Txt_TotalUSD.Text), 2))
                 Next
                 ' The display is closed before F3, the same key every test here presses on the
                 ' main form once it has put lines in the sale.
                 visor.Close()
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F3))
             End Sub)
        Assert.Equal(esperados, vistos)
        ' After the second scan (A0003) the sale has two lines and the display's product starts
        ' with "Aceite".
        Assert.StartsWith("2 Aceite", vistos(1))
    End Sub
    ' Alt+D opens the loyalty options, where the key given picks the job.
    Friend Shared Sub Fidelizacion(p As Frm_Main, tecla As Keys)
        Opcion(Of Frm_OpcionesFidelizacion)(p, Keys.Alt Or Keys.D, Sub(f)
                                                                       Invocar(f, "Frm_OpcionesFidelizacion_KeyDown", f, New KeyEventArgs(tecla))
                                                                   End Sub)
    End Sub

    ''' <summary>
    ''' Typing a cédula and pressing Enter loads the customer into the sale, as the cashier's field
    ''' does.
    ''' </summary>
    Private Sub Cliente(cedula As String)
        Principal.txt_cedula.Text = cedula
        Invocar(Principal, "Txt_cedula_KeyDown", Principal.txt_cedula, New KeyEventArgs(Keys.Enter))
    End Sub

    ' Alt+D, F2: a customer with no points gets the program's notice; one with 500 points (plan F01:
    ' 2% base, 1% more for every 10 points) spends 100 of them on 10% more, on every line of the sale.
    <Fact>
    Public Sub ElDescuentoDeFidelidadCanjeaPuntosDelClienteQueLosTiene()
        ' Customer 26202020 has no points, so F2 only shows the notice and no discount form opens.
        EnUi(Sub() Cliente("26202020"))
        Fidelizacion(Principal, Keys.F2)
        Assert.Contains("El cliente No posee puntos acumulados", Mensajes)

        EnUi(Sub()
                 Cliente("26101010")
                 Principal.txt_barra.Text = "A0003"
                 Principal.Txt_barra_KeyDown(Principal.txt_barra, New KeyEventArgs(Keys.Enter))
             End Sub)
        ' The total before the discount, for the final comparison.
        Dim total As Decimal = CDec(RemCurSymbol(Principal.Txt_TotalUSD.Text))
        ' Registered before F2 so that it answers the discount form that F2 opens; the points are
        ' typed and then applied.
        Contestar(Of Frm_DescuentoFidelizacion)(Sub(d)
                                                    d.Txt_PtosAGastar.Focus()
                                                    d.Txt_PtosAGastar.Text = "100"
                                                    d.btn_aplicar.PerformClick()
                                                End Sub)
        Fidelizacion(Principal, Keys.F2)
        Dim linea As DataRow = Principal.DatosFactura.Tables("LINE").Rows(0)
        Dim base As Decimal = linea("TotalLineaDespDescUsd")
        ' Read before F3 closes the sale, while the line and the form fields still hold the
        ' applied discount.
        Dim vistos = {Principal.PorcDescAdicionalFidelizacion, Principal.PuntosGastados, linea("PorcDescFidel"), linea("MontoDescuentoFidelUsd"), CDec(RemCurSymbol(Principal.Txt_TotalUSD.Text))}
        EnUi(Sub() Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F3)))
        ' The line's 12% is the plan's 2% base plus 100/10 × 1% = 10%. With a base of 10 USD and
        ' 16% tax, the total is 10 × 0.88 × 1.16 = 10.208, rounded to 10.21.
        Assert.Equal({10D, 100D, 12D, base * 0.12D, Math.Round(base * 0.88D * (1 + linea("PorcImpuesto") / 100), 2)}, vistos)
        Assert.True(vistos(4) < total)
    End Sub
    ' Alt+D, F3: the customer (by cédula) with 500 points is worth 25 USD of cash-back; 10 USD in foreign
    ' cash (notes counted in Frm_CashBackFidelEfectivoOM) and 5 USD by Zelle transfer are paid out and
    ' saved with the supervisor's authorisation: the ticket, its notes and the 300 points spent on the
    ' stand-in, and its receipt on the register's printer.
    <Fact>
    Public Sub ElCashBackSePagaEnDosFormasYDescuentaLosPuntos()
        ' The customer's points before the cash-back, so the deduction can be checked afterwards.
        Dim puntos As Decimal = TablaServidor("Clientes").Select("CodCliente = 'V26101010'")(0)("PtosAcumulados")
        ' The report log's current length, so that only the text added during this test is
        ' searched later.
        Dim impresos As Integer = If(File.Exists(ArchivoReportes), File.ReadAllText(ArchivoReportes).Length, 0)
        Dim saldo As String = Nothing
        ' Each answer fires when its form type opens during F3. The customer form comes first, and
        ' the others answer the forms opened from the cash-back form's buttons.
        Contestar(Of Frm_ClienteCashBackFidelizacion)(Sub(c)
                                                          c.Txt_cedula.Text = "26101010"
                                                          Invocar(c, "Txt_cedula_KeyDown", c.Txt_cedula, New KeyEventArgs(Keys.Enter))
                                                      End Sub)
        Contestar(Of Frm_CashBackFidelizacion)(Sub(cb)
                                                   ' The balance shown for the customer's points: 25
                                                   ' USD for 500 points, which is 20 points per USD.
                                                   saldo = cb.Txt_SaldoUSD.Text
                                                   cb.Btn_EfectivoOM.PerformClick()
                                                   cb.Btn_TransferenciaOM.PerformClick()
                                                   cb.Btn_Guardar.PerformClick()
                                               End Sub)
        Contestar(Of Frm_CashBackFidelEfectivoOM)(Sub(om)
                                                      ' A single 10 USD note, so the cash part is 10 USD.
                                                      om.Btn_d10.PerformClick()
                                                      om.Btn_Aceptar.PerformClick()
                                                  End Sub)
        Contestar(Of Frm_VueltoTransferenciaOM)(Sub(t)
                                                    ' 10 USD in cash plus 5 USD by transfer makes 15
                                                    ' USD, which at 20 points per USD spends 300 points.
                                                    t.Txt_Montous.Text = FormatNumber(5, 2)
                                                    t.Txt_NtransaccionUSD.Text = "ZL-778"
                                                    t.Btn_Aceptar.PerformClick()
                                                End Sub)
        Contestar(Of Frm_Autorizacion)(Sub(a)
                                           ' Supervisor code for the authorisation that Guardar
                                           ' asks for.
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
        Fidelizacion(Principal, Keys.F3)

        ' Last() takes the newest cash-back ticket of this customer, since earlier runs may have
        ' saved others.
        Dim ticket As DataRow = TablaServidor("CashBackHDR").Select("CodCliente = 'V26101010'").Last()
        ' Each payment line becomes "type currency amount number bank". The amount is formatted
        ' "0.00" in es-VE, so 10 becomes "10,00".
        Dim lineas = TablaServidor("CashBackLINE").Select($"NroDoc = '{ticket("NroDoc")}'").Select(Function(l) $"{l("TipoCobro")} {l("CodMoneda")} {l("MontoUsd"):0.00} {l("NroTransaccion")} {l("NombreBanco")}")
        Assert.Equal(FormatNumber(25, 2), saldo)
        Assert.Equal({"Efectivo OM USD 10,00  -", "Transferencia OM USD 5,00 ZL-778 Zelle"}, lineas)
        ' Ticket amount 15, 300 points spent, and the customer's points reduced by exactly 300.
        Assert.Equal({15D, 300D, puntos - 300}, {ticket("MontoUSD"), ticket("PuntosFidelizacionGastados"), TablaServidor("Clientes").Select("CodCliente = 'V26101010'")(0)("PtosAcumulados")})
        ' Exactly one denomination row of 10 is tied to this ticket's document number.
        Assert.Single(TablaServidor("DenominacionLINE").Select($"NCobro = '{ticket("NroDoc")}' AND Denominacion = 10"))
        ' The receipt's name must appear in the report text written after the offset taken at the
        ' start.
        Assert.Contains("ReciboCashBackFidelizacion", File.ReadAllText(ArchivoReportes).Substring(impresos))
    End Sub

    ' Alt+D, F3 through Sitef: of the customer's cash-back, 1 USD (36,50 Bs) is paid out by a Sitef
    ' mobile payment (Frm_VueltoPagoMovilSitef), within the balance in Bs; the cashier is given the
    ' right to pay cash-back by mobile payment.
    <Fact>
    Public Sub ElCashBackSePagaPorPagoMovilSitefHastaElSaldoEnBs()
        Dim total As String = Nothing
        IniciarPasarelas()
        ' The access row is added only when missing, so repeated runs don't duplicate it.
        If TablaServidor("Accesos").Select("Id_Usuario = 'CAJERO1' AND Ventana = 'FRONT_Reintegro_Pago_móvil'").Length = 0 Then
            CambiarServidor(Sub(ds)
                                Dim r As DataRow = ds.Tables("Accesos").NewRow()
                                r("Id_Usuario") = "CAJERO1" : r("Ventana") = "FRONT_Reintegro_Pago_móvil"
                                ds.Tables("Accesos").Rows.Add(r)
                            End Sub)
        End If
        Contestar(Of Frm_ClienteCashBackFidelizacion)(Sub(c)
                                                          c.Txt_cedula.Text = "26101010"
                                                          Invocar(c, "Txt_cedula_KeyDown", c.Txt_cedula, New KeyEventArgs(Keys.Enter))
                                                      End Sub)
        Contestar(Of Frm_CashBackFidelizacion)(Sub(cb)
                                                   cb.Btn_PagoMovil.PerformClick()
                                                   ' Read after Btn_PagoMovil, once the amount to pay
                                                   ' out has been set.
                                                   total = cb.Txt_TotalUsd.Text
                                               End Sub)
        Contestar(Of Frm_VueltoPagoMovilSitef)(Sub(t)
                                                   ' 36,50 Bs is entered as the mobile payment, which
                                                   ' the assertion expects to equal 1 USD.
                                                   t.Txt_monto.Text = FormatNumber(36.5, 2)
                                                   t.Cbo_BancoDestinatario.SelectedIndex = 0
                                                   t.Btn_procesar.PerformClick()
                                               End Sub)
        ' Pasarela is set only around F3, and the Finally puts it back to "" even when F3 throws.
        EnUi(Sub() PagosFormasTests.Pasarela("S"))
        Try
            Fidelizacion(Principal, Keys.F3)
        Finally
            EnUi(Sub() PagosFormasTests.Pasarela(""))
        End Try
        ' The collected messages are joined into the failure text to show what the program said.
        Assert.True(total = FormatNumber(1, 2), String.Join("|", Mensajes))
    End Sub

    ' F6 offers a donation (active campaign D01): 36,50 Bs are added to the sale as a donation line.
    ' At the save (Frm_Pago) the program prints its ticket and draws the raffle S02, a ticket per
    ' 10 USD: routines called here as the save calls them, on the register's voucher printer.
    <Fact>
    Public Sub ElDonativoSeAgregaYSeImprimeYElSorteoDaSusBoletos()
        Donar = True
        ' The printer log's length before the sale, so only this sale's prints are checked.
        Dim registro As String = RegistroImpresoras
        Dim antes As Integer = If(File.Exists(registro), File.ReadAllText(registro).Length, 0)
        ' Existing S02 tickets are counted so the new ones can be taken with Skip.
        Dim boletos As Integer = TablaServidor("TicketsSorteo").Select("CodSorteo = 'S02'").Length
        ' The register's printer settings are saved so they can be restored after the save has
        ' printed.
        Dim impresora() As String = {ConfigCaja.TipoImpresoraVoucher, ConfigCaja.ModeloImpresora, ConfigCaja.PuertoImpresora}
        Dim donativo As DataRow = Nothing, monto As Decimal, total As Decimal
        EnUi(Sub()
                 Cliente("26101010")
                 ' Four units of A0004 give the sale the total that the raffle divides by 10.
                 For i = 1 To 4
                     Principal.txt_barra.Text = "A0004"
                     Principal.Txt_barra_KeyDown(Principal.txt_barra, New KeyEventArgs(Keys.Enter))
                 Next
             End Sub)
        Contestar(Of Frm_Donaciones)(Sub(d)
                                         d.Txt_Monto.Text = FormatNumber(36.5, 2)
                                         d.Btn_Confirmar.PerformClick()
                                     End Sub)
        ' Runs when the save opens the payment form. It records the donation line, the donation
        ' amount and the total, then points the voucher printer at a VMAX model writing to a temp
        ' file before the ticket and the raffle are printed.
        Contestar(Of Frm_Pago)(Sub(p)
                                   donativo = Principal.DatosFactura.Tables("LINE").Select("Donativo").Single()
                                   monto = DT_ComentariosImpresora.Rows(0)("MontoDonativo")
                                   total = CDec(RemCurSymbol(Principal.Txt_TotalUSD.Text))
                                   Voucher("Fiscal")
                                   ConfigCaja.ModeloImpresora = "VMAX"
                                   ConfigCaja.PuertoImpresora = Path.Combine(Path.GetTempPath(), "evsaza-vmax")
                                   ' The port file is created if missing, so the printing code has
                                   ' a file to write to.
                                   If Not File.Exists(ConfigCaja.PuertoImpresora) Then File.WriteAllText(ConfigCaja.PuertoImpresora, "")
                                   ImprimirTicketDonacion(monto)
                                   ' The payment form's collections and the form itself are passed
                                   ' as the save passes them.
                                   Call New Sorteos().BuscarSorteosAplicar(Principal.DatosFactura, p.Cobros, total, p, p)
                               End Sub)
        EnUi(Sub()
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F6))
                 ' The printer settings are restored right after F6 returns, before F3 ends the
                 ' sale.
                 Voucher(impresora(0)) : ConfigCaja.ModeloImpresora = impresora(1) : ConfigCaja.PuertoImpresora = impresora(2)
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F3))
             End Sub)
        Assert.Contains("¿Desea realizar un donativo?", Mensajes)
        ' The donation line carries SRV-DON, campaign D01, price 36,50, and the amount the printer
        ' comments hold.
        Assert.Equal({"SRV-DON", "D01", 36.5D, 36.5D}, {donativo("CodArticulo"), donativo("CodDonativo"), donativo("Precio"), monto})
        Dim impreso As String = File.ReadAllText(registro).Substring(antes)
        Assert.Contains("TextoNoFiscal" & vbTab & "Monto Donacion: " & FormatNumber(36.5, 2), impreso)
        Dim nuevos = TablaServidor("TicketsSorteo").Select("CodSorteo = 'S02'").Skip(boletos).Select(Function(t) "TextoNoFiscal" & vbTab & "NroTicket: " & t("NroTicket")).ToArray()
        ' One ticket per whole 10 USD: a total of 47,30 gives Truncate(4.73) = 4 tickets.
        Assert.Equal(Math.Truncate(total / 10), nuevos.Length)
        ' Each new ticket number must appear as a non-fiscal text line in this sale's printout.
        Assert.All(nuevos, Sub(t) Assert.Contains(t, impreso))
    End Sub

    ' A donation of 100,00 Bs, which the rate doesn't divide evenly: the line's list price is that
    ' amount (in USD, the amount over the rate) and its exempt amount is the amount it charges.
    <Fact>
    Public Sub ElDonativoLlevaSuMontoComoPrecioDeListaYExento()
        Donar = True
        Dim donativo As DataRow = Nothing
        EnUi(Sub()
                 Cliente("26101010")
                 ' A single article is enough; the donation line alone is checked.
                 Principal.txt_barra.Text = "A0004"
                 Principal.Txt_barra_KeyDown(Principal.txt_barra, New KeyEventArgs(Keys.Enter))
             End Sub)
        Contestar(Of Frm_Donaciones)(Sub(d)
                                         d.Txt_Monto.Text = FormatNumber(100, 2)
                                         d.Btn_Confirmar.PerformClick()
                                     End Sub)
        ' Only the donation line is captured; the payment form closes without paying.
        Contestar(Of Frm_Pago)(Sub(p) donativo = Principal.DatosFactura.Tables("LINE").Select("Donativo").Single())
        EnUi(Sub()
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F6))
                 Invocar(Principal, "Frm_Main_KeyDown", Principal, New KeyEventArgs(Keys.F3))
             End Sub)
        ' If the payment form never opened, the failure text lists the program's messages.
        Assert.True(donativo IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal({100D, 100D, 100D}, {CDec(donativo("TotalLinea")), CDec(donativo("PrecioDeLista")), CDec(donativo("Exento"))})
        ' With a rate of 36.5, 100 / 36.5 = 2.739726… rounds to 2.7397 on both sides.
        Assert.Equal(Math.Round(100D / CDec(donativo("TasaUSD")), 4), Math.Round(CDec(donativo("PrecioDeListaUsd")), 4))
    End Sub

    ' The register's voucher printer (Cajas.ImpresoraVoucher, read once at the start).
    Private Shared Sub Voucher(tipo As String)
        ' GetProperty without binding flags finds only a public property. SetValue writes it on
        ' ConfigCaja, so later prints in this process use the given type.
        ConfigCaja.GetType().GetProperty("TipoImpresoraVoucher").SetValue(ConfigCaja, tipo)
    End Sub
End Class
