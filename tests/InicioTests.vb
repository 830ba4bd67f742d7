' The start: the login's server list, and logging in to open the register (issues 2 and 10).
Public Class InicioTests
    Public Sub New()
        Limpiar()
    End Sub

    <Fact>
    Public Sub ElLoginListaLosServidoresDeConfigFile()
        Dim servidores As New List(Of String)
        EnUi(Sub()
                 Environment.CurrentDirectory = Carpeta
                 File.Delete("config_file.xml")
                 Dim login As New Login_Login
                 login.Show()
                 servidores.AddRange(login.Combo_Servers.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                 login.Close()
             End Sub)
        Assert.True(servidores.Count = 1, String.Join("|", Mensajes) & " / " & String.Join("|", servidores))
        Assert.StartsWith("LOCAL", servidores(0))
        Assert.EndsWith(";http://Localhost/Pos/FRONTWS.asmx", servidores(0))
    End Sub

    ' A cashier with no open register logs in, gives the float, and the register opens; logging in
    ' again goes straight to the sale. Wrong and unknown passwords get the program's messages.
    <Fact>
    Public Sub ElCajeroAbreLaCajaConSuFondoYVuelveAEntrarSinOtraApertura()
        Dim principal As Frm_Main = IniciarCaja("1234", "100")
        Dim aperturas As DataTable = TablaServidor("AperturaCaja")
        Assert.True(principal.Visible, String.Join("|", Mensajes))
        Assert.Equal(1, aperturas.Select("CodCaja = '01'").Length)
        Assert.Equal(1, TablaServidor("FondoCajaHDR").Rows.Count)
        Assert.Equal(CodApertura, aperturas.Rows(0)("CodApertura").ToString())

        Limpiar()
        EnUi(Sub()
                 principal.Hide()
                 Entrar("1234")
             End Sub)
        Assert.True(principal.Visible, String.Join("|", Mensajes))
        Assert.Equal(1, TablaServidor("AperturaCaja").Rows.Count)

        For Each caso In {({"4321", "Contraseña incorrecta"}), ({"0000", "El usuario ingresado no existe"})}
            Limpiar()
            EnUi(Sub() Entrar(caso(0)))
            Assert.Contains(Mensajes, Function(m) m.StartsWith(caso(1)))
        Next
    End Sub
End Class
