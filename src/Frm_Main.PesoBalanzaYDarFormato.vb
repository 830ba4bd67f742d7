' Reads a weight from a serial scale and hands it to the product search, closes the scale's port,
' and lays out the invoice line grid. ObtenerPesoBalanza takes one of two paths depending on
' whether GetCurrentPortManager returns a manager. With a manager it only sends a request command
' for the configured model and parses nothing here. Without one it writes to PuertotCOM_Balanza2,
' waits a second, reads whatever has arrived, cuts the weight out of fixed character positions,
' converts it to Decimal and calls BuscarProducto with the barcode box text. CerrarPuerto closes
' along the same two paths. CargarDatosLine binds the LINE table and then has DarFormato hide
' every column and reveal a chosen set in a fixed order.
Imports System.Globalization
Imports System.IO.Ports
Imports System.Threading
Imports MailKit
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports EVSAZA.DataModels
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region


    ''' <summary>
    ''' Returns "0" on success and the exception text on any failure, so a bad reading reaches the
    ''' caller as a message instead of an exception. A model code that matches no branch also
    ''' returns "0" without touching the scale.
    ''' </summary>
    Public Function ObtenerPesoBalanza() As String
        Try
            '-----Obtener el SerialPortManager-----
            _currentSerialPortManager = GetCurrentPortManager()
            '--------------------------------------
            If _currentSerialPortManager IsNot Nothing Then
                ' Model codes are compared as strings. Code "1" writes "S11" plus a carriage
                ' return without opening the port here. Codes "4", "5" and "6" open the port
                ' first, then send "W". Any other code, including "2", "3" and "7", sends nothing
                ' on this path.
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "1"
                        '-----Balanza que lee automatico-----
                        _currentSerialPortManager.WriteData("S11" & vbCr)
                    Case "4"
                        '------Balanza MP 4500------
                        AbrirPuertoSerial()
                        ' Blocks the calling thread for one second between opening the port and
                        ' writing the command.
                        System.Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                    Case "5", "6"
                        '-----Balanza CAS SR-----
                        AbrirPuertoSerial()
                        System.Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                End Select
            Else
                '-----Usando puerto directamente-----
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    ' Direct-port path: every branch opens the port only if it is closed, sends
                    ' its command, waits, then parses the reply. Mid is 1-based, so position 2
                    ' skips the first character of the reply.
                    Case "2"
                        '-----Balanza Qualitas QSP633LB-----
                        If PuertotCOM_Balanza2.IsOpen = False Then
                            AbrirPuertoSerial()
                        End If
                        ' Sends "W" with no terminator, unlike model "3".
                        PuertotCOM_Balanza2.Write("W")
                        ' ReadExisting returns only what is buffered after this wait. A reply that
                        ' is not complete yet gives a short substring, and the conversion below
                        ' then fails.
                        System.Threading.Thread.Sleep(1000)
                        Dim peso As String = ""
                        Dim pesov As Decimal = 0
                        '----Leer los datos del COM----
                        peso = PuertotCOM_Balanza2.ReadExisting
                        ''----Extraer el dato de interes(peso)----
                        peso = Mid(peso, 2, 6)
                        ' From the 6-character slice, characters 1–2 become the integer part and
                        ' 3–5 the decimals, and the sixth is dropped. For a reply "A01250 kg" the
                        ' slice is "01250 ", giving "01" and "250".
                        Dim PesoEntero As String = Mid(peso, 1, 2)
                        Dim PesoDecimal As String = Mid(peso, 3, 3)
                        ' The separator inserted is the current culture's, so the culture-aware
                        ' conversion below reads it as the decimal point. "01" and "250" become
                        ' "01,250" under a comma culture, which parses to 1.25.
                        peso = Trim(PesoEntero) & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString & Trim(PesoDecimal)
                        ' Text that is not numeric throws here, and the outer Catch returns its
                        ' message.
                        pesov = CType(peso, Decimal)
                        ' The weight goes in as the fourth argument, together with the text of
                        ' txt_barra as the code to look up.
                        BuscarProducto(CType(txt_barra, TextBox).Text, "", False, pesov, False, "", "", -1)

                    ' Model "3" sends "W" plus a carriage return and expects the decimal point
                    ' already present in the reply.
                    Case "3"
                        If PuertotCOM_Balanza2.IsOpen = False Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W" & vbCr)
                        System.Threading.Thread.Sleep(1000)
                        Dim peso As String = ""
                        Dim pesov As Decimal = 0
                        '----Leer los datos del COM----
                        peso = PuertotCOM_Balanza2.ReadExisting
                        ''----Extraer el dato de interes(peso)----
                        peso = Mid(peso, 2, 6)
                        ' Replaces the device's "." with the culture separator before parsing. For
                        ' a reply "+01.250kg" the slice is "01.250"; under a comma culture it
                        ' becomes "01,250", which parses to 1.25.
                        peso = Replace(peso, ".", CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString)
                        pesov = CType(peso, Decimal)
                        BuscarProducto(CType(txt_barra, TextBox).Text, "", False, pesov, False, "", "", -1)

                    ' Model "7" reads a whole number of grams from five characters starting at
                    ' position 2.
                    Case "7"
                        If PuertotCOM_Balanza2.IsOpen = False Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        System.Threading.Thread.Sleep(1000)
                        Dim peso As String = ""
                        Dim pesov As Decimal = 0
                        '----Leer los datos del COM----
                        peso = PuertotCOM_Balanza2.ReadExisting
                        ''----Extraer el dato de interes(peso)----
                        peso = Mid(peso, 2, 5)
                        ' CInt fails on any non-digit character left after trimming. VB "/" is
                        ' floating-point division, so 1250 becomes 1.25 as a Double. CStr formats
                        ' it with the current culture, which keeps the conversion back to Decimal
                        ' consistent.
                        peso = CStr(CInt(peso.Trim()) / 1000)  ' Convertir gramos a kilogramos
                        pesov = CType(peso, Decimal)
                        BuscarProducto(CType(txt_barra, TextBox).Text, "", False, pesov, False, "", "", -1)

                End Select
                '--------------------------------------
            End If

            ' The same "0" is returned whether or not a branch actually read a weight.
            Return "0"

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Closes through the manager when one exists; otherwise closes the direct port, but only for
    ''' models "2", "3" and "7". Any exception is swallowed, so the caller never learns that closing
    ''' failed.
    ''' </summary>
    Public Sub CerrarPuerto()

        Try
            '-----Obtener el SerialPortManager-----
            _currentSerialPortManager = GetCurrentPortManager()
            '--------------------------------------
            If _currentSerialPortManager IsNot Nothing Then
                _currentSerialPortManager.ClosePort()
            Else
                '-----Usando puerto directamente-----
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2", "3"
                        ' The IsOpen check skips Close when the port was never opened or is
                        ' already closed.
                        If PuertotCOM_Balanza2.IsOpen = True Then
                            PuertotCOM_Balanza2.Close()
                        End If
                    Case "7"
                        If PuertotCOM_Balanza2.IsOpen = True Then
                            PuertotCOM_Balanza2.Close()
                        End If

                End Select
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' DarFormato looks columns up by name, so it runs only after the LINE table is bound. The
    ''' loading flag is cleared last, once the grid has been laid out.
    ''' </summary>
    Private Sub CargarDatosLine()
        Me.grd_articulos.DataSource = Me.DatosFactura.Tables("LINE")
        DarFormato()
        Globales.cargandoFormulario = False
    End Sub

    ''' <summary>
    ''' Hides every column, then shows a fixed sequence. ContadorColumnas is the next DisplayIndex
    ''' and advances after each column placed. Every column named here must exist in the grid: a
    ''' missing name yields Nothing, and setting its properties throws outside the final Try.
    ''' </summary>
    Public Sub DarFormato()

        For Each item As DataGridViewColumn In Me.grd_articulos.Columns
            item.Visible = False
        Next

        ' Both scrollbars stay enabled, so the optional columns can extend past the visible width.
        Me.grd_articulos.ScrollBars = ScrollBars.Both

        ' The switch picks, for price, subtotal, tax and total, either the USD column or the local
        ' one. In each pair one is shown and the other hidden, so each pair uses a single display
        ' position.
        Dim TieneMoneda2 As Boolean = swithBS.Checked
        Dim ContadorColumnas As Integer = 0


        ' The first three columns always take positions 0, 1 and 2. Later positions shift with the
        ' optional columns: PorcDescuento gets 4 when the unit column is shown and 3 when it is
        ' not.
        With Me.grd_articulos.Columns("CodArticulo")
            .Visible = True
            .DisplayIndex = ContadorColumnas
            .Width = 125
            .MinimumWidth = 100
            .HeaderText = "Código Art."
        End With
        ContadorColumnas += 1

        With Me.grd_articulos.Columns("Descripcion")
            .Visible = True
            .DisplayIndex = ContadorColumnas
            .HeaderText = "Descripción"
            ' Fill makes the description absorb the width left over by the fixed-width columns,
            ' but never below 250 pixels.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .MinimumWidth = 250
        End With
        ContadorColumnas += 1

        With Me.grd_articulos.Columns("Cantidad")
            .Visible = True
            .DisplayIndex = ContadorColumnas
            .Width = 85
            .HeaderText = "Cant."
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The decimal count comes from configuration. A setting of 3 yields format "N3", which
            ' shows a quantity of 1.25 as 1.250.
            .DefaultCellStyle.Format = "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad
        End With
        ContadorColumnas += 1

        ' "Or" evaluates both flags, and either one being true shows the unit-of-measure column.
        If Globales.ConfigPOS.VentaPorUndMed Or Globales.ConfigPOS.Interfaces.UmVentaVisibleFront Then
            With Me.grd_articulos.Columns("ArtUMVenta")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 80
                .HeaderText = "Und. Med."
            End With
            ContadorColumnas += 1
        End If

        With Me.grd_articulos.Columns("PorcDescuento")
            .Visible = True
            .DisplayIndex = ContadorColumnas
            .Width = 70
            .HeaderText = "% Desc"
            .DefaultCellStyle.Format = "N2"
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        ContadorColumnas += 1

        ' Price pair: the shown column takes the current position and its partner is hidden.
        If TieneMoneda2 = True Then
            Me.grd_articulos.Columns("PrecioUSD").Visible = True
            Me.grd_articulos.Columns("PrecioUSD").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("PrecioUSD").Width = 95
            Me.grd_articulos.Columns("PrecioUSD").MinimumWidth = 95
            Me.grd_articulos.Columns("PrecioUSD").HeaderText = "Precio USD"
            Me.grd_articulos.Columns("Precio").Visible = False
            Me.grd_articulos.Columns("PrecioUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            Me.grd_articulos.Columns("Precio").Visible = True
            Me.grd_articulos.Columns("Precio").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("Precio").Width = 95
            Me.grd_articulos.Columns("Precio").MinimumWidth = 95
            Me.grd_articulos.Columns("Precio").HeaderText = "Precio"
            Me.grd_articulos.Columns("PrecioUSD").Visible = False
            Me.grd_articulos.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        ' Both columns of the pair get "N2" whichever is visible, so either one is formatted if
        ' shown later.
        Me.grd_articulos.Columns("PrecioUSD").DefaultCellStyle.Format = "N2"
        Me.grd_articulos.Columns("Precio").DefaultCellStyle.Format = "N2"
        ' The counter advances once per pair because only one column of the pair is visible.
        ContadorColumnas += 1

        ' Subtotal pair, following the same switch rule as price.
        If TieneMoneda2 = True Then
            Me.grd_articulos.Columns("TotalLineaUSD").Visible = True
            Me.grd_articulos.Columns("TotalLineaUSD").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("TotalLineaUSD").Width = 95
            Me.grd_articulos.Columns("TotalLineaUSD").MinimumWidth = 95
            Me.grd_articulos.Columns("TotalLineaUSD").HeaderText = "SubT. Linea USD"
            Me.grd_articulos.Columns("TotalLinea").Visible = False
            Me.grd_articulos.Columns("TotalLineaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            Me.grd_articulos.Columns("TotalLinea").Visible = True
            Me.grd_articulos.Columns("TotalLinea").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("TotalLinea").Width = 95
            Me.grd_articulos.Columns("TotalLinea").MinimumWidth = 95
            Me.grd_articulos.Columns("TotalLinea").HeaderText = "SubTotal Linea"
            Me.grd_articulos.Columns("TotalLineaUSD").Visible = False
            Me.grd_articulos.Columns("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        Me.grd_articulos.Columns("TotalLineaUSD").DefaultCellStyle.Format = "N2"
        Me.grd_articulos.Columns("TotalLinea").DefaultCellStyle.Format = "N2"
        ContadorColumnas += 1

        ' Tax pair, following the same switch rule.
        If TieneMoneda2 = True Then
            Me.grd_articulos.Columns("IVAUSD").Visible = True
            Me.grd_articulos.Columns("IVAUSD").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("IVAUSD").Width = 95
            Me.grd_articulos.Columns("IVAUSD").MinimumWidth = 95
            Me.grd_articulos.Columns("IVAUSD").HeaderText = "Imp. USD"
            Me.grd_articulos.Columns("IVAUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.grd_articulos.Columns("MontoImpuesto").Visible = False
        Else
            Me.grd_articulos.Columns("MontoImpuesto").Visible = True
            Me.grd_articulos.Columns("MontoImpuesto").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("MontoImpuesto").Width = 95
            Me.grd_articulos.Columns("MontoImpuesto").MinimumWidth = 95
            Me.grd_articulos.Columns("MontoImpuesto").HeaderText = "Impuesto"
            Me.grd_articulos.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.grd_articulos.Columns("IVAUSD").Visible = False
        End If
        Me.grd_articulos.Columns("IVAUSD").DefaultCellStyle.Format = "N2"
        Me.grd_articulos.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"
        ContadorColumnas += 1

        ' Line-total-with-tax pair, following the same switch rule.
        If TieneMoneda2 = True Then
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").Visible = True
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").Width = 95
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").MinimumWidth = 95
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").HeaderText = "T. Linea USD"
            Me.grd_articulos.Columns("VistaTotalLineaConImp").Visible = False
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            Me.grd_articulos.Columns("VistaTotalLineaConImp").Visible = True
            Me.grd_articulos.Columns("VistaTotalLineaConImp").DisplayIndex = ContadorColumnas
            Me.grd_articulos.Columns("VistaTotalLineaConImp").Width = 95
            Me.grd_articulos.Columns("VistaTotalLineaConImp").MinimumWidth = 95
            Me.grd_articulos.Columns("VistaTotalLineaConImp").HeaderText = "Total Linea"
            Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").Visible = False
            Me.grd_articulos.Columns("VistaTotalLineaConImp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        Me.grd_articulos.Columns("VistaTotalLineaConImpUsd").DefaultCellStyle.Format = "N2"
        Me.grd_articulos.Columns("VistaTotalLineaConImp").DefaultCellStyle.Format = "N2"
        ContadorColumnas += 1

        ' Each optional column below takes a position and advances the counter only when its
        ' configuration flag is on.
        If Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios Then
            With Me.grd_articulos.Columns("CodigoListaPrecio")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 80
                .HeaderText = "L. Precio"
            End With
            ContadorColumnas += 1
        End If

        If Globales.ConfigPOS.ManejaLotes Then
            With Me.grd_articulos.Columns("ArtPorLotes")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 70
                .HeaderText = "Lotes"
            End With
            ContadorColumnas += 1
        End If

        If Globales.ConfigPOS.VentArticSerializado Then
            With Me.grd_articulos.Columns("Serial")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 70
                .HeaderText = "Serial"
            End With
            ContadorColumnas += 1
        End If

        If Globales.ConfigPOS.VentArticIMEI Then
            With Me.grd_articulos.Columns("Imei")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 70
                .HeaderText = "IMEI"
            End With
            ContadorColumnas += 1
        End If

        ' The warehouse column appears only when the first table of CajaAlmacen has more than one
        ' row; with zero or one row it stays hidden.
        If Me.CajaAlmacen.Tables(0).Rows.Count > 1 Then
            With Me.grd_articulos.Columns("CodigoAlmacen")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 70
                .HeaderText = "Almacen"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            ContadorColumnas += 1
        End If

        If Globales.ConfigPOS.ManejaUbicaciones Then
            With Me.grd_articulos.Columns("Ubicacion")
                .Visible = True
                .DisplayIndex = ContadorColumnas
                .Width = 70
                .HeaderText = "Ubicación"
            End With
            ContadorColumnas += 1
        End If

        ' These two retention columns always take a position and advance the counter, even when
        ' their flag leaves them hidden.
        With Me.grd_articulos.Columns("CodRetISLR")
            .Visible = Me.AgenteRetencionISLR
            .DisplayIndex = ContadorColumnas
            .Width = 70
            .HeaderText = "Cod.ISLR"
        End With
        ContadorColumnas += 1

        With Me.grd_articulos.Columns("CodRetRRMM")
            .Visible = Me.AgenteRetencionMunicipal
            .DisplayIndex = ContadorColumnas
            .Width = 70
            .HeaderText = "Cod.RRMM"
        End With
        ContadorColumnas += 1

        ' Sets the height of the row template to 53 pixels.
        grd_articulos.RowTemplate.Height = 53

        ' Orders lines by NumLineas. Any failure, such as the column being absent or the bound
        ' source not supporting sorting, is ignored and the grid keeps its current order.
        Try
            grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
        Catch
        End Try
    End Sub

End Class
