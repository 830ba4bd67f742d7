' The register's cash jobs: the float's increase, cash expenses, transfers to the vault,
' the cashier's X count and the register's Z closing, from Frm_Opciones (Frm_Main F7).
Imports EVSAZA.Globales

Public Class CajaTests
    Implements IDisposable

    Private ReadOnly Impresora() As String = {ConfigCaja.ModeloImpresora, ConfigCaja.PuertoImpresora}

    Public Sub New()
        Limpiar()
        Reiniciar()
    End Sub

    ' The register's printer as it was, and the program closed (after a count, X or Z, Frm_Main's sales
    ' stay disabled): each test here and those that follow begin at a new start.
    Public Sub Dispose() Implements IDisposable.Dispose
        ConfigCaja.ModeloImpresora = Impresora(0)
        ConfigCaja.PuertoImpresora = Impresora(1)
        Reiniciar()
    End Sub

    ' The answer to the next modal form of type T; a failure is told in Mensajes and closes the form.
    Friend Shared Sub Atender(Of T As Form)(accion As Action(Of T))
        Responder(Of T)(Sub(f)
                            Try
                                accion(f)
                            Catch ex As Exception
                                Mensajes.Add(ex.ToString())
                                f.Close()
                            End Try
                        End Sub)
    End Sub

    ' Frm_Opciones as Frm_Main opens it (F7), a key pressed there, then closed.
    Friend Shared Sub EnOpciones(principal As Frm_Main, tecla As Keys)
        Atender(Of Frm_Opciones)(Sub(o)
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(tecla))
                                       If o.Visible Then o.btn_cancelar.PerformClick() Else o.Dispose()
                                   End Sub)
        principal.btn_opciones.PerformClick()
    End Sub

    ' The supervisor's password in the next Frm_Autorizacion.
    Private Shared Sub Autorizar()
        Atender(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
    End Sub

    ' "Cancelar" to the next question that begins so.
    Private Shared Sub Declinar(pregunta As String)
        Dim usada As Boolean = False
        Respuestas.Add(Function(f)
                           If usada OrElse TypeOf f IsNot FrmMensaje_AceptarCancelar OrElse Not CType(f, FrmMensaje_AceptarCancelar).LblMensaje.Text.StartsWith(pregunta) Then Return False
                           usada = True
                           Mensajes.Add(CType(f, FrmMensaje_AceptarCancelar).LblMensaje.Text)
                           CType(f, FrmMensaje_AceptarCancelar).Btn_Cancelar.PerformClick()
                           Return True
                       End Function)
    End Sub

    ' The register's printer: its model as ConfigCaja holds it, on a port this machine has.
    Friend Shared Sub ImpresoraFiscal()
        ConfigCaja.ModeloImpresora = "VMAX"
        ConfigCaja.PuertoImpresora = Path.Combine(Path.GetTempPath(), "evsaza-vmax")
        If Not File.Exists(ConfigCaja.PuertoImpresora) Then File.WriteAllText(ConfigCaja.PuertoImpresora, "")
    End Sub

    Friend Shared Function Comandos() As String()
        Return If(File.Exists(RegistroImpresoras), File.ReadAllLines(RegistroImpresoras).Where(Function(l) l.Contains(vbTab & "VMAX" & vbTab)).Select(Function(l) l.Split(vbTab(0))(2)).ToArray(), {})
    End Function

    ' A column's total over the rows of a saved table that match; 0 where there are none.
    Private Shared Function Suma(t As DataTable, filtro As String, columna As String) As Decimal
        If t Is Nothing OrElse Not t.Columns.Contains(columna) Then Return 0D
        Return t.Select(filtro).Sum(Function(r) If(IsDBNull(r(columna)), 0D, CDec(r(columna))))
    End Function

    Private Shared Function DeApertura(tabla As String) As DataRow()
        Return TablaServidor(tabla).Select($"CodApertura = '{CodApertura}'")
    End Function

    ' The float grows by 50 USD; an expense of 10 USD is made and one of 5 USD voided; an expense
    ' with no type, no amount or above the cash in the register is refused with the program's message.
    <Fact>
    Public Sub ElFondoCreceYLosEgresosSeHacenYAnulan()
        Dim principal As Frm_Main = IniciarCaja()
        Dim fondos As Integer = DeApertura("FondoCajaHDR").Length, antes As Decimal = MontoApertura
        EnUi(Sub()
                 Atender(Of Frm_AmpliarFondoCaja)(Sub(f)
                                                        f.Txt_Montoapertura.Text = "50"
                                                        f.cbo_NomMoneda.SelectedIndex = f.cbo_NomMoneda.FindStringExact("Dólares")
                                                        f.Btn_Agregar.PerformClick()
                                                        f.Btn_Aceptar.PerformClick()
                                                    End Sub)
                 EnOpciones(principal, Keys.Alt Or Keys.F)
             End Sub)
        Dim turno As DataRow = DeApertura("AperturaCajaUser").First(Function(u) u("CodigoVendedorPOS") = CodigoVendedorPOS AndAlso Not CBool(u("Arqueado")))
        Assert.True(DeApertura("FondoCajaHDR").Length = fondos + 1, String.Join("|", Mensajes))
        Assert.Equal(antes + 50 * ConfigPOS.TasaCambio.TasaUsd, MontoApertura)
        Assert.Equal(MontoApertura, CDec(turno("MontoApertura")))

        Dim egresos As Integer = DeApertura("Egresos").Length
        For Each monto In {"10", "5"}
            EnUi(Sub()
                     Atender(Of Frm_Egresos)(Sub(f)
                                                   f.Cmb_tipo.SelectedIndex = 0
                                                   f.Txt_monto.Text = monto
                                                   f.Txt_comentario.Text = "Agua potable"
                                                   f.Btn_Aceptar.PerformClick()
                                               End Sub)
                     EnOpciones(principal, Keys.Alt Or Keys.G)
                 End Sub)
        Next
        Dim hechos = DeApertura("Egresos").Skip(egresos).ToArray()
        Assert.True(hechos.Length = 2, String.Join("|", Mensajes))
        Assert.Equal(10D * ConfigPOS.TasaCambio.TasaUsd, CDec(hechos(0)("Monto")))
        Assert.Contains("Recibo = " & hechos(0)("CodEgreso"), File.ReadAllText(ArchivoReportes))

        ' The second is found (Btn_Busqueda) and voided with the supervisor's authorisation.
        EnUi(Sub()
                 Atender(Of Frm_Busqueda)(Sub(b)
                                                b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("CodEgreso").Value = hechos(1)("CodEgreso")).Cells("CodEgreso")
                                                Invocar(b, "Pasar")
                                            End Sub)
                 Autorizar()
                 Atender(Of Frm_Egresos)(Sub(f)
                                               f.Btn_Busqueda.PerformClick()
                                               f.Btn_Anular.PerformClick()
                                               f.Btn_Cancelar.PerformClick()
                                           End Sub)
                 EnOpciones(principal, Keys.Alt Or Keys.G)
             End Sub)
        Assert.Equal({False, True}, DeApertura("Egresos").Skip(egresos).Select(Function(e) CBool(e("Anulado"))).ToArray())

        ' The program's refusals: no type, no amount, more than the cash in the register.
        Limpiar()
        For Each caso In {({-1, 10}), ({0, 0}), ({0, 100000})}
            EnUi(Sub()
                     Atender(Of Frm_Egresos)(Sub(f)
                                                   f.Cmb_tipo.SelectedIndex = caso(0)
                                                   f.Txt_monto.Text = caso(1)
                                                   f.Btn_Aceptar.PerformClick()
                                                   f.Btn_Cancelar.PerformClick()
                                               End Sub)
                     EnOpciones(principal, Keys.Alt Or Keys.G)
                 End Sub)
        Next
        Assert.Equal({"Debe seleccionar el tipo de egreso", "El monto del egreso debe ser mayor a cero", "El monto del egreso es mayor al monto disponible en caja"}, Mensajes)
        Assert.Equal(egresos + 2, DeApertura("Egresos").Length)
    End Sub

    ' A transfer of 20 USD to the vault is made and another voided with its reason, each with the
    ' supervisor's authorisation.
    <Fact>
    Public Sub UnPaseABovedaSeHaceYOtroSeAnula()
        Dim principal As Frm_Main = IniciarCaja()
        Dim pases As Integer = DeApertura("PaseBovedaHDR").Length
        For Each anular In {False, True}
            EnUi(Sub()
                     Autorizar()
                     Autorizar()
                     Atender(Of Frm_Motivo)(Sub(m)
                                                m.Txt_Motivo.Text = "Conteo errado"
                                                m.Btn_Aceptar.PerformClick()
                                            End Sub)
                     Atender(Of Frm_Pase_Boveda)(Sub(p)
                                                     p.Cbo_nombre.SelectedIndex = p.Cbo_nombre.FindStringExact("Dólares")
                                                     p.Txt_monto.Text = "20"
                                                     p.Btn_Agregar.PerformClick()
                                                     p.Btn_Busqueda.PerformClick()
                                                     Dim b As Frm_Busqueda = Application.OpenForms.OfType(Of Frm_Busqueda)().Last()
                                                     b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows(0).Cells(0)
                                                     Invocar(b, "Pasar")
                                                     If anular Then p.Btn_Anular.PerformClick() Else p.Btn_Aceptar.PerformClick()
                                                 End Sub)
                     EnOpciones(principal, Keys.Alt Or Keys.A)
                 End Sub)
            Respuestas.Clear()
        Next
        Dim hechos = DeApertura("PaseBovedaHDR").Skip(pases).ToArray()
        Assert.True(hechos.Length = 2, String.Join("|", Mensajes))
        Assert.Equal({False, True}, hechos.Select(Function(h) CBool(h("Rechazado"))).ToArray())
        Assert.Equal({"Bóveda principal", "Conteo errado"}, {hechos(0)("NombreBoveda"), hechos(1)("Comentario")})
        Assert.Equal(20D, CDec(TablaServidor("PaseBovedaLINE").Select($"NroPase = '{hechos(0)("NroPase")}' AND TipoMoneda = 'Dólares'").Single()("Monto")))
    End Sub

    ' The cashier's X (F11): each method's amount is the turn's movements on the stand-in (payment
    ' lines, float, expenses and transfers not voided), the expenses' drill-down (Frm_ListaMov) adds
    ' up to theirs; F8 prints the X report on the register's printer; F3 keeps the count with its
    ' number, counts the turn and opens the drawer. The register is closed after (Z), for the tests that follow.
    <Fact>
    Public Sub ElArqueoXCuadraConLosMovimientosDelTurno()
        Dim principal As Frm_Main = IniciarCaja()
        Dim vistos As New Dictionary(Of String, Decimal), numero As String = "", detalle As String = "", antes As Integer = Comandos().Length
        EnUi(Sub()
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 Autorizar()
                 Declinar("¿Desea realizar el cierre de la caja?")
                 Atender(Of Frm_ArqueoCaja_X)(Sub(x)
                                                  Invocar(x, "CargarTrasLicencia")
                                                  For Each c In "Efectivo Dolares TarjDebito TarjCredito Transferencia PagoMovil Egresos PaseBoveda MontoApertura".Split(" "c)
                                                      vistos(c) = CDec(x.Controls.Find("Txt_" & c, True)(0).Text)
                                                  Next
                                                  numero = x.Lbl_NumCierre.Text
                                                  Atender(Of Frm_ListaMov)(Sub(l)
                                                                               detalle = l.txt_total.Text
                                                                               l.Close()
                                                                           End Sub)
                                                  Invocar(x, "lnk_egresos_LinkClicked", x.lnk_egresos, Nothing)
                                                  ImpresoraFiscal()
                                                  Invocar(x, "Frm_ArqueoCaja_X_KeyDown", x, New KeyEventArgs(Keys.F8))
                                                  Invocar(x, "Frm_ArqueoCaja_X_KeyDown", x, New KeyEventArgs(Keys.F3))
                                              End Sub)
                 EnOpciones(principal, Keys.F11)
             End Sub)
        Dim turno As String = $"CodApertura = '{CodApertura}' AND NroTurno = {NroTurno}", yo As String = $" AND CodigoVendedorPOS = '{CodigoVendedorPOS}'"
        Dim fdc = TablaServidor("FondoCajaHDR").Select(turno & yo.Replace("Codigo", "Cod")).Select(Function(h) $"'{h("NroFDC")}'")
        Dim lineas As DataTable = TablaServidor("FondoCajaLINE"), cobros As DataTable = TablaServidor("CobrosLINE"), tasas = ConfigPOS.TasaCambio
        Dim fondo = Function(moneda As String) Suma(lineas, $"NroFDC IN ({String.Join(",", fdc.DefaultIfEmpty("''"))}) AND TipoMoneda LIKE '{moneda}'", "MontoBs")
        Dim cobro = Function(tipo As String, moneda As String) Suma(cobros, $"CodApertura = '{CodApertura}' AND Orden = {Orden}{yo} AND TipoCobro = '{tipo}' AND ComentarioUSD LIKE '{moneda}'", "Monto")
        Dim pases As DataTable = TablaServidor("PaseBovedaLINE")
        Dim boveda As Decimal = TablaServidor("PaseBovedaHDR").Select(turno & yo & " AND Rechazado = false").Sum(Function(h) pases.Select($"NroPase = '{h("NroPase")}'").Sum(
            Function(l) CDec(l("Monto")) * If(l("TipoMoneda") = "Dólares", CDec(h("TasaUSD")), If(l("TipoMoneda") = "Euros", CDec(h("TasaEUR")), 1D))))
        Dim esperado As New Dictionary(Of String, Decimal) From {
            {"Efectivo", fondo("VES") + cobro("Efectivo", "*")}, {"Dolares", fondo("USD") + cobro("Efectivo OM", "DOLARES")},
            {"TarjDebito", cobro("Tarjeta débito", "*")}, {"TarjCredito", cobro("Tarjeta crédito", "*")}, {"Transferencia", cobro("Transferencia", "*")},
            {"PagoMovil", cobro("Pago móvil", "*")}, {"Egresos", Suma(TablaServidor("Egresos"), turno & yo & " AND Anulado = false AND CodTipoEgreso <> '04'", "Monto")},
            {"PaseBoveda", boveda}, {"MontoApertura", fondo("*")}}
        Assert.True(vistos.Count = esperado.Count, String.Join("|", Mensajes))
        Assert.Equal(esperado.Select(Function(p) p.Key & "=" & p.Value.ToString("0.00")), vistos.Select(Function(p) p.Key & "=" & p.Value.ToString("0.00")))
        Assert.True(vistos("MontoApertura") > 0)
        Assert.Equal(vistos("Egresos"), CDec(detalle))

        Dim corte = TablaServidor("CortesX").Select($"CodApertura = '{CodApertura}' AND NroCorte = '{numero}'")
        Assert.True(corte.Length = 4, String.Join("|", Mensajes))
        Assert.Equal(vistos("Efectivo"), CDec(corte.Single(Function(r) r("Moneda") = "Bs")("Efectivo")))
        Assert.True(CBool(TablaServidor("AperturaCajaUser").Select(turno & yo)(0)("Arqueado")))
        Assert.Equal((CInt(numero) + 1).ToString("D8"), TablaServidor("CajaCorrelativos").Rows(0)("NCorteX"))
        Assert.Equal({"ReporteX", "AbrirCajonDinero"}, Comandos().Skip(antes).ToArray())
        Assert.Contains("Cierre X de caja ejecutado satisfactoriamente", Mensajes)
        CierreZ(principal, Keys.F2)
    End Sub

    ' The euro transfers counted in the X (Txt_transEUROS1, then left) show their difference and reach
    ' the X the stand-in keeps: its row in the screen's currency holds the amount counted and its difference.
    <Fact>
    Public Sub LasTransferenciasEnEurosContadasEnElArqueoXSeGuardan()
        Dim principal As Frm_Main = IniciarCaja()
        Dim cortes As Integer = TablaServidor("CortesX").Rows.Count, diferencia As Decimal, moneda As String = ""
        EnUi(Sub()
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 Autorizar()
                 Declinar("¿Desea realizar el cierre de la caja?")
                 Atender(Of Frm_ArqueoCaja_X)(Sub(x)
                                                  Invocar(x, "CargarTrasLicencia")
                                                  x.Txt_transEUROS1.Text = FormatNumber(10, 2)
                                                  Invocar(x, "Txt_transEUROS1_LostFocus", x.Txt_transEUROS1, EventArgs.Empty)
                                                  diferencia = CDec(x.Txt_transEUROS2.Text) - 10D + CDec(x.Txt_transEUROS.Text)
                                                  moneda = x.cmb_Moneda.Text
                                                  ImpresoraFiscal()
                                                  Invocar(x, "Frm_ArqueoCaja_X_KeyDown", x, New KeyEventArgs(Keys.F3))
                                              End Sub)
                 EnOpciones(principal, Keys.F11)
             End Sub)
        Dim fila As DataRow = TablaServidor("CortesX").Rows.Cast(Of DataRow).Skip(cortes).Single(Function(r) CStr(r("Moneda")) = moneda)
        Assert.Equal(0D, diferencia)
        Assert.Equal({10D, 10D - CDec(fila("TransferenciaEuros"))}, {CDec(fila("TransferenciaEuros1")), CDec(fila("TransferenciaEuros2"))})
        CierreZ(principal, Keys.F2)
    End Sub

    ' The X of the open turn (F11), its Z question declined.
    Friend Shared Sub ArqueoX(principal As Frm_Main)
        EnUi(Sub()
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 Autorizar()
                 Declinar("¿Desea realizar el cierre de la caja?")
                 Atender(Of Frm_ArqueoCaja_X)(Sub(x)
                                                  Invocar(x, "CargarTrasLicencia")
                                                  Invocar(x, "Frm_ArqueoCaja_X_KeyDown", x, New KeyEventArgs(Keys.F3))
                                              End Sub)
                 EnOpciones(principal, Keys.F11)
             End Sub)
    End Sub

    ' The register's Z (F12, then F2 or the given key in Frm_ArqueoCaja), on the register's printer.
    Friend Shared Sub CierreZ(principal As Frm_Main, tecla As Keys)
        EnUi(Sub()
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja)
                 Autorizar()
                 Atender(Of Frm_ArqueoCaja)(Sub(z)
                                                Invocar(z, "CargarTrasLicencia")
                                                ImpresoraFiscal()
                                                Invocar(z, "Frm_ArqueoCaja_KeyDown", z, New KeyEventArgs(tecla))
                                                z.Close()
                                            End Sub)
                 EnOpciones(principal, Keys.F12)
             End Sub)
    End Sub

    ' The program closed, to start again: a fresh Frm_Main (the old one, hidden and its timers
    ' stopped, is let go without its Dispose, which ends the program) and the globals a start sets.
    Friend Shared Sub Reiniciar()
        EnUi(Sub()
                 Dim viejo As Frm_Main = EVSAZA.My.MyProject.Forms.m_Frm_Main
                 If viejo Is Nothing Then Exit Sub
                 viejo.Hide()
                 For Each t In CType(GetType(Frm_Main).GetField("components", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(viejo), ComponentModel.IContainer).Components.OfType(Of Timer)()
                     t.Stop()
                 Next
                 EVSAZA.My.MyProject.Forms.m_Frm_Main = Nothing
                 cargandoFormulario = True
                 G_SysClose = False
             End Sub)
    End Sub

    ' The Z after the cashier's X: the Z report on the register's printer, the register closed on the
    ' stand-in with its closing kept, and the next login (the program started again) opens a new
    ' register, whose Z is refused, by F2 and by the emergency close (Ctrl+Alt+K), until its X is made.
    <Fact>
    Public Sub ElCierreZCierraLaCajaYElSiguienteIngresoAbreOtra()
        Dim principal As Frm_Main = IniciarCaja()
        Dim apertura As String = CodApertura, z As String = TablaServidor("CajaCorrelativos").Rows(0)("NTicketFiscal"), antes As Integer = Comandos().Length
        ArqueoX(principal)
        CierreZ(principal, Keys.F2)
        Assert.True(CBool(TablaServidor("AperturaCaja").Select($"CodApertura = '{apertura}'")(0)("Cerrada")), String.Join("|", Mensajes))
        Assert.Equal(4, TablaServidor("CierresZ").Select($"CodApertura = '{apertura}' AND NroCierre = '{z}'").Length)
        Assert.Contains("ReporteZ", Comandos().Skip(antes))
        Assert.Contains("Reporte Z impreso correctamente", Mensajes)

        Reiniciar()
        principal = IniciarCaja()
        Assert.NotEqual(apertura, CodApertura)
        Assert.False(CBool(TablaServidor("AperturaCaja").Select($"CodApertura = '{CodApertura}'")(0)("Cerrada")))
        For Each tecla In {Keys.F2, Keys.Control Or Keys.Alt Or Keys.K}
            Limpiar()
            CierreZ(principal, tecla)
            Assert.Equal({"Falta realizar el arqueo de caja"}, Mensajes)
        Next
    End Sub

    ' The rows in dollars, euros and pesos that the X and the Z keep beside the bolívar row hold its
    ' totals at each currency's rate (pesos through the dollar, as the screens show them).
    <Fact>
    Public Sub LasFilasEnDivisasDelArqueoXYDelCierreZLlevanLosTotalesALaTasa()
        Dim principal As Frm_Main = IniciarCaja()
        Dim cortes As Integer = TablaServidor("CortesX").Rows.Count, cierres As Integer = TablaServidor("CierresZ").Rows.Count
        ArqueoX(principal)
        CierreZ(principal, Keys.F2)
        Dim t = ConfigPOS.TasaCambio
        For Each filas In {TablaServidor("CortesX").Rows.Cast(Of DataRow).Skip(cortes).ToArray(), TablaServidor("CierresZ").Rows.Cast(Of DataRow).Skip(cierres).ToArray()}
            Assert.True(filas.Length = 4, String.Join("|", Mensajes))
            Assert.Equal({"Bs", "USD", "EUR", "COP"}, filas.Select(Function(r) CStr(r("Moneda"))))
            Assert.NotEqual(0D, CDec(filas(0)("Total1")))
            For Each total In {"Total", "Total1", "Total2", "TotalCierre"}
                Dim bs As Decimal = CDec(filas(0)(total))
                Assert.Equal({Math.Round(bs / t.TasaUsd, 2), Math.Round(bs / t.TasaEuro, 2), Math.Round(bs / t.TasaUsd * t.TasaPesos, 2)},
                             filas.Skip(1).Select(Function(r) Math.Round(CDec(r(total)), 2)))
            Next
        Next
    End Sub

    ' The drawer (F1 in Frm_Opciones) opens on the register's printer; in back-office mode the X (F11)
    ' gives the supervisor's options, whose F5 prints the X report and F1 opens the drawer.
    <Fact>
    Public Sub LaGavetaYElCorteXDelSupervisorVanALaImpresoraDeLaCaja()
        Dim principal As Frm_Main = IniciarCaja()
        Dim antes As Integer = Comandos().Length
        EnUi(Sub()
                 ImpresoraFiscal()
                 EnOpciones(principal, Keys.F1)
                 ConfigPOS.CierreCajaBackoffice = True
                 Atender(Of Frm_OpcionesSupervisor)(Sub(s)
                                                        ImpresoraFiscal()
                                                        Invocar(s, "Frm_OpcionesSupervisor_KeyDown", s, New KeyEventArgs(Keys.F5))
                                                        Invocar(s, "Frm_OpcionesSupervisor_KeyDown", s, New KeyEventArgs(Keys.F1))
                                                        s.Close()
                                                    End Sub)
                 EnOpciones(principal, Keys.F11)
                 ConfigPOS.CierreCajaBackoffice = False
             End Sub)
        Assert.Equal({"AbrirCajonDinero", "ReporteX", "AbrirCajonDinero"}, Comandos().Skip(antes).ToArray())
        Assert.Equal({"Corte X generado satisfactoriamente"}, Mensajes)
    End Sub

    ' The drawer (F1 in Frm_Opciones) on an AEG printer that doesn't answer (nothing at its address):
    ' no drawer opened, and the program says so.
    <Fact>
    Public Sub LaGavetaDeUnaImpresoraAEGQueNoRespondeAvisa()
        Dim principal As Frm_Main = IniciarCaja()
        Dim ip = ConfigCaja.IpImpresora
        EnUi(Sub()
                 ConfigCaja.ModeloImpresora = "AEG"
                 ConfigCaja.IpImpresora = "127.0.0.1:7039"
                 Try
                     EnOpciones(principal, Keys.F1)
                 Finally
                     ConfigCaja.IpImpresora = ip
                 End Try
             End Sub)
        Assert.Equal({"No se detecto ninguna gaveta conectada, por favor verifique"}, Mensajes)
    End Sub
End Class
