' The start: the login's server list, logging in to open the register, and the sale screen it opens.
Public Class InicioTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so Limpiar runs before each test in this class.
    ''' </summary>
    Public Sub New()
        Limpiar()
    End Sub

    ' The login lists config_file.xml's servers (written with the program's default when missing);
    ' Config_Servers (Button1) adds, edits and deletes entries, and the list follows.
    <Fact>
    Public Sub ElLoginListaLosServidoresQueConfigServersAgregaEditaYBorra()
        ' Holds one snapshot of the server combo per stage: index 0 before any change, then one
        ' after each of the three Config_Servers passes.
        Dim listas As New List(Of String())
        EnUi(Sub()
                 Environment.CurrentDirectory = Carpeta
                 ' With the file gone, the login writes the program's default, which listas(0)
                 ' expects to be the single LOCAL entry.
                 File.Delete("config_file.xml")
                 Dim login As New Login_Login
                 login.Show()
                 ' Each item becomes the text before its first ';', trimmed, joined by ';' to the
                 ' text between the first and second ';'. An item with no ';' would throw here.
                 Dim lista = Sub() listas.Add(login.Combo_Servers.Items.Cast(Of Object).Select(Function(i) i.ToString().Split(";"c)(0).Trim() & ";" & i.ToString().Split(";"c)(1)).ToArray())
                 lista()
                 ' The three passes run in order: add CENTRAL, change row 0's URL, then delete row
                 ' 0. Each pass relies on the file state the one before it left.
                 For Each paso As Action(Of Config_Servers) In {
                         Sub(c As Config_Servers)
                             ' Btn_Nuevo clears the form for a new entry and Btn_Modificar stores
                             ' it. listas(1) shows CENTRAL appended after LOCAL.
                             c.Btn_Nuevo.PerformClick() : c.Txt_Server.Text = "CENTRAL" : c.Txt_URL.Text = "http://localhost:1623/FRONTWS.asmx" : c.Btn_Modificar.PerformClick()
                         End Sub,
                         Sub(c As Config_Servers)
                             c.Tabla_Servers.CurrentCell = c.Tabla_Servers.Rows(0).Cells(0)
                             ' Setting CurrentCell raises no CellClick, so the handler is called
                             ' through Invocar with row 0's event args. That loads the row into
                             ' the text boxes.
                             Invocar(c, "Tabla_Servers_CellClick", c.Tabla_Servers, New DataGridViewCellEventArgs(0, 0))
                             ' Btn_Modificar is clicked on both sides of the URL change. Per
                             ' listas(2), LOCAL keeps its name and place and takes the new URL.
                             c.Btn_Modificar.PerformClick() : c.Txt_URL.Text = "http://localhost:7036/FRONTWS.Asmx" : c.Btn_Modificar.PerformClick()
                         End Sub,
                         Sub(c As Config_Servers)
                             c.Tabla_Servers.CurrentCell = c.Tabla_Servers.Rows(0).Cells(0)
                             Invocar(c, "Tabla_Servers_CellClick", c.Tabla_Servers, New DataGridViewCellEventArgs(0, 0))
                             ' Row 0 is still LOCAL here, so listas(3) is left with CENTRAL alone.
                             c.Btn_Eliminar.PerformClick()
                         End Sub}
                     ' The answer is registered before Button1 opens Config_Servers, so it runs on
                     ' that form. Closing the form hands control back to the login, whose combo is
                     ' read right after.
                     Responder(Of Config_Servers)(Sub(c)
                                                      paso(c)
                                                      c.Close()
                                                  End Sub)
                     login.Button1.PerformClick()
                     lista()
                 Next
                 login.Close()
             End Sub)
        Assert.Equal({"LOCAL;http://Localhost/Pos/FRONTWS.asmx"}, listas(0))
        Assert.Equal({"LOCAL;http://Localhost/Pos/FRONTWS.asmx", "CENTRAL;http://localhost:1623/FRONTWS.asmx"}, listas(1))
        Assert.Equal({"LOCAL;http://localhost:7036/FRONTWS.Asmx", "CENTRAL;http://localhost:1623/FRONTWS.asmx"}, listas(2))
        Assert.Equal({"CENTRAL;http://localhost:1623/FRONTWS.asmx"}, listas(3))
    End Sub

    ' With the list sorted by a column header, Config_Servers edits and deletes the entry chosen in
    ' the grid, not the one at the same place in the file.
    <Fact>
    Public Sub ConfigServersEditaYBorraLaEntradaElegidaConLaListaOrdenada()
        Dim archivo As String = Path.Combine(Carpeta, "config_file.xml")
        ' The existing file's text, or Nothing if there was none, is kept so that Finally can
        ' restore or delete it whatever the test does.
        Dim antes As String = If(File.Exists(archivo), File.ReadAllText(archivo), Nothing)
        Dim listas As New List(Of String())
        Try
            ' ZETA is written before ALFA, so an ascending sort shows ALFA at grid row 0 while it
            ' is the second entry in the file.
            File.WriteAllText(archivo, "<?xml version=""1.0"" standalone=""yes""?><NewDataSet><Servidores><Servidor>ZETA</Servidor><URL>http://zeta/FRONTWS.asmx</URL></Servidores><Servidores><Servidor>ALFA</Servidor><URL>http://alfa/FRONTWS.asmx</URL></Servidores></NewDataSet>")
            EnUi(Sub()
                     Environment.CurrentDirectory = Carpeta
                     Dim login As New Login_Login
                     login.Show()
                     Dim elegir = Sub(c As Config_Servers)
                                      ' After this sort, row 0 is ALFA. If the form worked by file
                                      ' position, it would edit ZETA instead, and listas(0) would
                                      ' fail.
                                      c.Tabla_Servers.Sort(c.Tabla_Servers.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                                      c.Tabla_Servers.CurrentCell = c.Tabla_Servers.Rows(0).Cells(0)
                                      Invocar(c, "Tabla_Servers_CellClick", c.Tabla_Servers, New DataGridViewCellEventArgs(0, 0))
                                  End Sub
                     For Each paso As Action(Of Config_Servers) In {
                             Sub(c As Config_Servers)
                                 elegir(c)
                                 c.Btn_Modificar.PerformClick() : c.Txt_URL.Text = "http://alfa:7036/FRONTWS.asmx" : c.Btn_Modificar.PerformClick()
                             End Sub,
                             Sub(c As Config_Servers)
                                 elegir(c)
                                 c.Btn_Eliminar.PerformClick()
                             End Sub}
                         Responder(Of Config_Servers)(Sub(c)
                                                          paso(c)
                                                          c.Close()
                                                      End Sub)
                         login.Button1.PerformClick()
                         listas.Add(login.Combo_Servers.Items.Cast(Of Object).Select(Function(i) i.ToString().Split(";"c)(0).Trim() & ";" & i.ToString().Split(";"c)(1)).ToArray())
                     Next
                     login.Close()
                 End Sub)
        Finally
            If antes Is Nothing Then File.Delete(archivo) Else File.WriteAllText(archivo, antes)
        End Try
        ' The edit lands on ALFA only, with ZETA unchanged. The delete then removes ALFA, leaving
        ' ZETA.
        Assert.Equal({"ZETA;http://zeta/FRONTWS.asmx", "ALFA;http://alfa:7036/FRONTWS.asmx"}, listas(0))
        Assert.Equal({"ZETA;http://zeta/FRONTWS.asmx"}, listas(1))
    End Sub

    ' A cashier with no open register logs in, gives the float, and the register opens; logging in
    ' again goes straight to the sale. Wrong and unknown passwords get the program's messages.
    <Fact>
    Public Sub ElCajeroAbreLaCajaConSuFondoYVuelveAEntrarSinOtraApertura()
        Dim principal As Frm_Main = IniciarCaja("1234", "100")
        ' Exactly one opening of register '01' must be left uncleared, and it must carry
        ' CodApertura.
        Dim abiertas As DataRow() = TablaServidor("AperturaCaja").Select("CodCaja = '01' AND Cerrada = false")
        Assert.True(principal.Visible, String.Join("|", Mensajes))
        Assert.Equal(CodApertura, Assert.Single(abiertas)("CodApertura").ToString())
        Assert.NotEmpty(TablaServidor("FondoCajaHDR").Select("CodApertura = '" & CodApertura & "'"))
        ' The row count is kept so the second login can be shown to add no new opening.
        Dim todas As Integer = TablaServidor("AperturaCaja").Rows.Count

        Limpiar()
        EnUi(Sub()
                 ' Hiding the main form first means its Visible afterwards proves the login showed
                 ' it again.
                 principal.Hide()
                 Entrar("1234")
             End Sub)
        Assert.True(principal.Visible, String.Join("|", Mensajes))
        Assert.Equal(todas, TablaServidor("AperturaCaja").Rows.Count)

        ' Each case pairs a password with the start of the message it must produce. Only the
        ' message's start is compared.
        For Each caso In {({"4321", "Contraseña incorrecta"}), ({"0000", "El usuario ingresado no existe"})}
            Limpiar()
            EnUi(Sub() Entrar(caso(0)))
            Assert.Contains(Mensajes, Function(m) m.StartsWith(caso(1)))
        Next

        ' A supervisor, with the register open and no X count yet, gets the cashier's count (its own
        ' licence check taken off as Frm_Main's); the cashier then logs in again.
        Dim pantalla As String = Nothing
        EnUi(Sub()
                 ' This comes before Responder and the logins so the count form opened by the
                 ' supervisor's login is the one answered.
                 QuitarCargaDe(EVSAZA.My.MyProject.Forms.Frm_ArqueoCaja_X)
                 Responder(Of Frm_ArqueoCaja_X)(Sub(f)
                                                    pantalla = f.Name
                                                    f.Close()
                                                End Sub)
                 Entrar("9999")
                 Entrar("1234")
             End Sub)
        ' If the count form never opens, pantalla stays Nothing and this check fails.
        Assert.Equal("Frm_ArqueoCaja_X", pantalla)
    End Sub

    ' Frm_Main opens showing the whole sale screen: maximized as its designer asks, or at least at its
    ' MinimumSize.
    <Fact>
    Public Sub LaPantallaDeVentaAbreAlMenosDeSuTamanoMinimo()
        Dim principal As Frm_Main = IniciarCaja()
        Dim tam As Drawing.Size, minimo As Drawing.Size
        EnUi(Sub()
                 tam = principal.Size
                 minimo = principal.MinimumSize
             End Sub)
        ' The actual size goes in the failure message. For example, 1024x768 against a MinimumSize
        ' of 1280x720 fails on the width.
        Assert.True(tam.Width >= minimo.Width AndAlso tam.Height >= minimo.Height, tam.ToString())
    End Sub
End Class
