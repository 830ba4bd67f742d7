' Handles three jobs for the quotation form: deleting a line from the quotation grid, driving the
' weighing scale over a serial port, and laying out the grid's columns. Deletion removes rows from
' DatosCotizacion's "LINE" table, renumbers NumLineas from 1, then lets SumaCotizacion refresh the
' totals. Scale access depends on ConfigBalanza.CodModeloBalanza. Models 1, 4, 5 and 6 go through
' an ISerialPortManager stored in _currentSerialPortManager. Models 2, 3 and 7 use the form's
' PuertotCOM_Balanza2 port. A weight that is read ends in BuscarProducto. DarFormato hides every
' grid column and then shows a chosen set in order, picking local-currency or USD columns from the
' display currency box.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO.Ports
Imports System.Security.Cryptography.X509Certificates
Imports BarcodeStandard
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.DotNetBar
Imports InterconectadosLib
Imports EVSAZA.MySplashScreen
Imports Newtonsoft.Json
Imports QRCoder
Imports UHFReader188CSharp.Command

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes one of three paths from the current grid row. A combo master (CodCombo "COMBO") is
    ''' deleted together with every line whose CodCombo equals the master's CodArticulo. A combo
    ''' component (any other non-blank CodCombo) is refused with a message. Any other line is found
    ''' in the table by its NumLineas and removed, and its promotion is recalculated.
    ''' </summary>
    Private Sub Btn_borrar_Click(sender As Object, e As EventArgs) Handles btn_borrar.Click
        Try
            If Me.Grd_Articulos.RowCount > 0 Then
                Dim CurrentRowIndex2 As Integer
                Dim codpromo, tienep, Cdart As String
                Dim ContLineas As Integer
                Dim TotalCtaBorrada As Decimal

                If Trim(Grd_Articulos.CurrentRow.Cells("CodCombo").Value) <> "" Then
                    'DERIVADOS DEL COMBO
                    CurrentRowIndex2 = Grd_Articulos.CurrentCell.RowIndex
                    Cdart = Grd_Articulos.CurrentRow.Cells("CodArticulo").Value
                    If Grd_Articulos.CurrentRow.Cells("CodCombo").Value = "COMBO" Then
                        ' Sorting by NumLineas before and after the deletion keeps the grid rows
                        ' in line-number order.
                        Grd_Articulos.Sort(Grd_Articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
                        'EL MAESTRO
                        For i As Integer = DatosCotizacion.Tables("LINE").Rows.Count - 1 To 0 Step -1
                            ' Reading Item on a row in the Deleted state throws, so such rows are
                            ' skipped before any column is read.
                            If DatosCotizacion.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                ' The master is matched on both CodCombo "COMBO" and its
                                ' CodArticulo, so another combo's master with a different article
                                ' code is kept.
                                If DatosCotizacion.Tables("LINE").Rows(i).Item("CodCombo") = "COMBO" And Cdart = DatosCotizacion.Tables("LINE").Rows(i).Item("CodArticulo") Then
                                    DatosCotizacion.Tables("LINE").Rows.RemoveAt(i)
                                Else
                                    If DatosCotizacion.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                        ' A component row carries its master's article code in
                                        ' CodCombo, which is how the parts of this combo are
                                        ' recognised.
                                        If Cdart = DatosCotizacion.Tables("LINE").Rows(i).Item("CodCombo") Then
                                            DatosCotizacion.Tables("LINE").Rows.RemoveAt(i)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ContLineas = 0
                        For i As Integer = 0 To DatosCotizacion.Tables("LINE").Rows.Count - 1
                            If DatosCotizacion.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                ContLineas = ContLineas + 1
                                DatosCotizacion.Tables("LINE").Rows(i).Item("NumLineas") = ContLineas
                                TotalCtaBorrada = TotalCtaBorrada + DatosCotizacion.Tables("LINE").Rows(i).Item("TotalLinea")
                            End If
                        Next i
                        'Actualizar el Datatables
                        DatosCotizacion.AcceptChanges()
                        'Llamar funcion para actualizar los Totales
                        SumaCotizacion()
                        Me.Grd_Articulos.Sort(Me.Grd_Articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
                        Exit Sub


                    Else
                        ' A line that belongs to a combo cannot be deleted alone. Only deleting
                        ' its COMBO master removes it.
                        If Grd_Articulos.CurrentRow.Cells("CodCombo").Value <> "" Then
                            FrmMensaje_SoloAceptar.Show("Este artículo es parte de un combo", "Información del sistema")
                            Grd_Articulos.Sort(Grd_Articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
                            Exit Sub
                        End If
                    End If
                End If
                ' The table row is located by NumLineas rather than by grid position, because the
                ' grid may be sorted differently from the table. The loop stops at the first match
                ' through Exit Sub.
                For L As Integer = DatosCotizacion.Tables("LINE").Rows.Count - 1 To 0 Step -1
                    If Not DatosCotizacion.Tables("LINE").Rows(L).RowState = DataRowState.Deleted Then
                        If DatosCotizacion.Tables("LINE").Rows(L).Item("NumLineas") = Grd_Articulos.CurrentRow.Cells("NumLineas").Value Then
                            'Promo activa
                            codpromo = DatosCotizacion.Tables("LINE").Rows(L).Item("CodPromocion")
                            tienep = DatosCotizacion.Tables("LINE").Rows(L).Item("TienePromocion")
                            ' RemoveAt drops the row from the table outright rather than marking
                            ' it Deleted.
                            DatosCotizacion.Tables("LINE").Rows.RemoveAt(L)




                            ContLineas = 0
                            TotalCtaBorrada = 0
                            For i As Integer = 0 To DatosCotizacion.Tables("LINE").Rows.Count - 1
                                If DatosCotizacion.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                    ContLineas = ContLineas + 1
                                    DatosCotizacion.Tables("LINE").Rows(i).Item("NumLineas") = ContLineas
                                    TotalCtaBorrada = TotalCtaBorrada + DatosCotizacion.Tables("LINE").Rows(i).Item("TotalLinea")
                                End If
                            Next i

                            Dim DsPromosActivas As New DataSet
                            'Recalculo de promos tomando cuenta las posible promos activas
                            'Buscar las promociones activas

                            If codpromo <> "" Then
                                ' The promotion is recalculated only when the removed line had a
                                ' promotion code. The call runs after the removal and renumbering,
                                ' so it sees only the remaining lines, and before AcceptChanges
                                ' and SumaCotizacion.
                                Dim FPromo As New Promociones
                                FPromo.RecalcularPromocionXeliminacion(codpromo, tienep, PorcDescProSiCant, DatosCotizacion, Me)
                            End If

                            'Actualizar el Datatables
                            DatosCotizacion.AcceptChanges()
                            'Llamar funcion para actualizar los Totales
                            SumaCotizacion()

                            txt_barra.Focus()
                            ' With no lines left, every total box is reset to zero. The
                            ' local-currency boxes use "C2" with VenezuelaFormat. The USD boxes
                            ' use the en-US currency symbol followed by FormatNumber(0, 2). The
                            ' two grand-total boxes get a bare 0 with two decimals.
                            If Grd_Articulos.RowCount = 0 Then
                                Me.Txt_CantArticulos.Text = 0
                                Me.txt_iva.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                                Me.txt_retencion.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                                Me.txt_descuento.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                                Me.txt_subtotal.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                                Me.txt_total.Text = FormatNumber(0, 2)
                                Me.Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                                Me.Txt_IVAUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                                Me.Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                                Me.Txt_SubTotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                                Me.Txt_TotalUSD.Text = FormatNumber(0, 2)
                            End If
                            Exit Sub
                        End If
                    End If
                Next L
                ' Reached when no table row has the current grid row's NumLineas, so nothing is
                ' deleted.
                txt_barra.Focus()
            Else
                FrmMensaje_SoloAceptar.Show("No existe ningun articulo para eliminar.", "Información del Sistema")
            End If
        Catch ex As Exception
            ' On any error, the message is shown, the totals are recomputed from the rows that
            ' remain and GRecalculoPromo is reset, so the displayed totals follow whatever is
            ' left in the table.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            SumaCotizacion()
            txt_barra.Focus()
            GRecalculoPromo = False
        End Try
    End Sub

    ''' <summary>
    ''' Maps the scale model code to a port manager: "1" DataLogic, "4" Aclas, "5" and "6"
    ''' Tecniscale. Any other code returns Nothing, which callers take to mean the form's own
    ''' PuertotCOM_Balanza2 port is used instead.
    ''' </summary>
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance()
            Case "4"
                Return SerialPortManagerAclas.GetInstance()
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance()
            Case Else
                'Manejar el caso por defecto
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' The trimmed message is used as the product code: it is shown in txt_barra and looked up with
    ''' the current PesoProdBalanza. The weight and code are then cleared so that the next lookup
    ''' does not reuse them.
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_Cotizacion(message As String)
        ' Procesar la información recibida aquí
        Dim inputValue As String = message.Trim()
        txt_barra.Text = inputValue
        BuscarProducto(inputValue, "", False, PesoProdBalanza, -1)
        PesoProdBalanza = 0
        CodigoProdBalanza = ""
    End Sub

    ''' <summary>
    ''' Resolves the manager for the configured model and opens the scale port named in
    ''' ConfigCaja.PuertoBal. Errors are shown to the user, not thrown.
    ''' </summary>
    Public Sub AbrirPuertoSerial()
        Try
            _currentSerialPortManager = GetCurrentPortManager()

            If _currentSerialPortManager IsNot Nothing Then
                ' The manager's port is closed before the name is set and reopened, so a port
                ' opened earlier under another name picks up the configured one.
                _currentSerialPortManager.ClosePort()
                _currentSerialPortManager.SetPortName(ConfigCaja.PuertoBal)
                _currentSerialPortManager.OpenPort()
            Else
                Select Case ConfigBalanza.CodModeloBalanza
                    Case "2", "3"
                        ' SerialPort refuses a PortName change on an open port, so an open port
                        ' is closed first and opened again below.
                        With PuertotCOM_Balanza2
                            If .IsOpen Then .Close()
                            .PortName = ConfigCaja.PuertoBal
                            ' Baud rate, parity, data bits, stop bits and handshake all come from
                            ' Globales.ConfigBalanza, so the port matches the configured scale.
                            .BaudRate = Globales.ConfigBalanza.BaudRate
                            .Parity = Globales.ConfigBalanza.Parity
                            .DataBits = Globales.ConfigBalanza.DataBits
                            .StopBits = Globales.ConfigBalanza.StopBits
                            .Handshake = Globales.ConfigBalanza.Handshake
                            If Not .IsOpen Then
                                .Open()
                            End If
                        End With
                    Case "7"
                        ' For model 7 the same settings are applied, and the port is opened only
                        ' if it is not open already.
                        With PuertotCOM_Balanza2
                            .PortName = ConfigCaja.PuertoBal
                            .BaudRate = Globales.ConfigBalanza.BaudRate
                            .Parity = Globales.ConfigBalanza.Parity
                            .DataBits = Globales.ConfigBalanza.DataBits
                            .StopBits = Globales.ConfigBalanza.StopBits
                            .Handshake = Globales.ConfigBalanza.Handshake
                            If Not .IsOpen Then
                                .Open()
                            End If
                        End With
                    Case Else
                End Select
            End If

        Catch ex As Exception
            ' ex.ToString includes the exception type and stack trace, not just the message.
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Returns "0" when no exception occurs and the exception message otherwise, so callers must
    ''' compare the result with "0". For manager models only the request is written here and no
    ''' reply is read. Models 2, 3 and 7 read the reply themselves, parse a weight and pass it to
    ''' BuscarProducto with the code in txt_barra.
    ''' </summary>
    Public Function ObtenerPesoBalanza() As String
        Try
            _currentSerialPortManager = GetCurrentPortManager()
            If _currentSerialPortManager IsNot Nothing Then
                Select Case ConfigBalanza.CodModeloBalanza
                    Case "1"
                        ' Model 1 is asked with "S11" plus a carriage return, without reopening
                        ' the port.
                        _currentSerialPortManager.WriteData("S11" & Chr(13))
                    Case "4"
                        ' Models 4, 5 and 6 reopen the port and wait one second before sending
                        ' "W".
                        AbrirPuertoSerial()
                        Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                    Case "5", "6"
                        AbrirPuertoSerial()
                        Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                    Case Else
                End Select
            Else
                Select Case ConfigBalanza.CodModeloBalanza
                    Case "2"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        ' The one-second pause gives the scale time to answer. ReadExisting
                        ' returns only what has arrived by then, and a short reply makes the parse
                        ' or CDec fail into the Catch.
                        Threading.Thread.Sleep(1000)
                        Dim pesoStr, pesoEnt, pesoDec As String
                        Dim Peso As Decimal = 0
                        pesoStr = PuertotCOM_Balanza2.ReadExisting()
                        ' Mid is 1-based. Characters 2–7 are kept, then the first two become the
                        ' integer part and the next three the decimals. Example: reply "A12345 "
                        ' gives "12345 ", then "12" and "345", then 12.345.
                        pesoStr = Mid(pesoStr, 2, 6)
                        pesoEnt = Mid(pesoStr, 1, 2)
                        pesoDec = Mid(pesoStr, 3, 3)
                        ' The decimal separator comes from the current culture, so CDec, which
                        ' also parses with the current culture, reads the joined string correctly.
                        pesoStr = Trim(pesoEnt) & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString & Trim(pesoDec)
                        Peso = CDec(pesoStr)
                        BuscarProducto(txt_barra.Text, "", False, Peso, -1)

                    Case "3" 'MONARCA-BALANZA PUERTO -COM
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W" & Chr(13))
                        Threading.Thread.Sleep(1000)
                        Dim pesoStr As String
                        Dim Peso As Decimal = 0
                        pesoStr = PuertotCOM_Balanza2.ReadExisting()
                        ' Model 3 sends its weight already with a "." separator. Example: "X1.234"
                        ' gives "1.234", and the "." is swapped for the culture's separator before
                        ' CDec.
                        pesoStr = Mid(pesoStr, 2, 6)
                        pesoStr = Replace(pesoStr, ".", CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString)
                        Peso = CDec(pesoStr)
                        BuscarProducto(txt_barra.Text, "", False, Peso, -1)
                    Case "7"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        Threading.Thread.Sleep(1000)
                        Dim pesoStr As String
                        Dim Peso As Decimal = 0
                        pesoStr = PuertotCOM_Balanza2.ReadExisting()
                        ' Model 7 gives a five-character whole number divided by 1000. Example:
                        ' "01250" gives 1250 / 1000 = 1.25. The result is held as a string in the
                        ' current culture and parsed back by CDec.
                        pesoStr = Mid(pesoStr, 2, 5)
                        pesoStr = CInt(pesoStr.Trim) / 1000
                        Peso = CDec(pesoStr)
                        BuscarProducto(txt_barra.Text, "", False, Peso, -1)
                    Case Else
                        Exit Select
                End Select
                ''''''''Fin Pesos
            End If
            Return "0"
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Closes whichever port the configured model uses. Any exception is swallowed, so a failed
    ''' close goes unnoticed.
    ''' </summary>
    Public Sub CerrarPuerto()
        Try
            _currentSerialPortManager = GetCurrentPortManager()

            If _currentSerialPortManager IsNot Nothing Then
                _currentSerialPortManager.ClosePort()
            Else
                Select Case ConfigBalanza.CodModeloBalanza
                    Case "2", "3"
                        If PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Close()
                        End If
                    Case "7"
                        If PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Close()
                        End If
                    Case Else
                End Select
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hides every column, then reveals the chosen ones one by one. IndColumna is a running
    ''' DisplayIndex, so a skipped optional column moves the later ones left. Example with the
    ''' unit-of-measure column and both optional columns shown: code 0, description 1, quantity 2,
    ''' unit 3, discount 4, price 5, subtotal 6, tax 7, total 8, price list 9, warehouse 10.
    ''' </summary>
    Public Sub DarFormato()
        For Each c As DataGridViewColumn In Grd_Articulos.Columns
            c.Visible = False
        Next

        ' Both scroll bars are enabled so the grid can be scrolled in either direction when its
        ' columns or rows do not fit.
        Me.Grd_Articulos.ScrollBars = ScrollBars.Both

        ' Only the text "USD", ignoring case and surrounding spaces, selects the USD columns. Any
        ' other value, blank included, shows the local-currency ones.
        Dim SoloUSD As Boolean = Me.Cbo_MonedaVisualizacion.Text.Trim.ToUpper = "USD"

        Dim IndColumna As Integer = 0
        With Grd_Articulos.Columns.Item("CodArticulo")
            .Visible = True
            .DisplayIndex = IndColumna
            .Width = 125
            .MinimumWidth = 100
            .HeaderText = "Código Art."
        End With
        IndColumna = IndColumna + 1

        With Grd_Articulos.Columns.Item("Descripcion")
            .Visible = True
            .DisplayIndex = IndColumna
            .HeaderText = "Descripción"
            ' Fill gives the description whatever width the fixed-width columns leave, but never
            ' less than 250.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .MinimumWidth = 250
        End With
        IndColumna = IndColumna + 1

        With Grd_Articulos.Columns.Item("Cantidad")
            .Visible = True
            .DisplayIndex = IndColumna
            .Width = 85
            .HeaderText = "Cant."

            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The format string is built from the configured decimal count. Example: 3 gives "N3",
            ' which shows 1.5 as 1.500.
            .DefaultCellStyle.Format = "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad
        End With
        IndColumna = IndColumna + 1

        ' The unit-of-measure column appears when either setting is on. Or evaluates both
        ' operands.
        If ConfigPOS.VentaPorUndMed Or ConfigPOS.Interfaces.UmVentaVisibleFront Then
            With Grd_Articulos.Columns.Item("ArtUMVenta")
                .Visible = True
                .DisplayIndex = IndColumna
                .Width = 80
                .HeaderText = "Und. Med."
            End With
            IndColumna = IndColumna + 1
        End If

        With Grd_Articulos.Columns.Item("PorcDescuento")
            .Visible = True
            .DisplayIndex = IndColumna
            .Width = 70
            .HeaderText = "% Desc"
        End With
        IndColumna = IndColumna + 1

        ' Each money column exists as a local/USD pair. One member is shown at the current
        ' IndColumna and the other is hidden, so the pair takes a single display slot.
        If SoloUSD Then
            Grd_Articulos.Columns.Item("PrecioUSD").Visible = True
            Grd_Articulos.Columns.Item("PrecioUSD").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("PrecioUSD").Width = 95
            Grd_Articulos.Columns.Item("PrecioUSD").MinimumWidth = 95
            Grd_Articulos.Columns.Item("PrecioUSD").HeaderText = "Precio USD"

            Grd_Articulos.Columns.Item("Precio").Visible = False
            Grd_Articulos.Columns.Item("PrecioUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            Grd_Articulos.Columns.Item("Precio").Visible = True
            Grd_Articulos.Columns.Item("Precio").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("Precio").Width = 95
            Grd_Articulos.Columns.Item("Precio").MinimumWidth = 95
            Grd_Articulos.Columns.Item("Precio").HeaderText = "Precio"

            Grd_Articulos.Columns.Item("PrecioUSD").Visible = False
            Grd_Articulos.Columns.Item("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        ' Both members of the pair get "N2" whichever one is visible, so switching the display
        ' currency later needs no new format.
        Grd_Articulos.Columns.Item("PrecioUSD").DefaultCellStyle.Format = "N2"
        Grd_Articulos.Columns.Item("Precio").DefaultCellStyle.Format = "N2"
        IndColumna = IndColumna + 1


        If SoloUSD Then
            Grd_Articulos.Columns.Item("TotalLineaUSD").Visible = True
            Grd_Articulos.Columns.Item("TotalLineaUSD").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("TotalLineaUSD").Width = 95
            Grd_Articulos.Columns.Item("TotalLineaUSD").MinimumWidth = 95
            Grd_Articulos.Columns.Item("TotalLineaUSD").HeaderText = "SubT. Linea USD"

            Grd_Articulos.Columns.Item("TotalLinea").Visible = False
            Grd_Articulos.Columns.Item("TotalLineaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            Grd_Articulos.Columns.Item("TotalLinea").Visible = True
            Grd_Articulos.Columns.Item("TotalLinea").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("TotalLinea").Width = 95
            Grd_Articulos.Columns.Item("TotalLinea").MinimumWidth = 95
            Grd_Articulos.Columns.Item("TotalLinea").HeaderText = "SubTotal Linea"

            Grd_Articulos.Columns.Item("TotalLineaUSD").Visible = False
            Grd_Articulos.Columns.Item("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        Grd_Articulos.Columns.Item("TotalLineaUSD").DefaultCellStyle.Format = "N2"
        Grd_Articulos.Columns.Item("TotalLinea").DefaultCellStyle.Format = "N2"
        IndColumna = IndColumna + 1


        'TotalLinea
        If SoloUSD Then
            Grd_Articulos.Columns.Item("IVAUSD").Visible = True
            Grd_Articulos.Columns.Item("IVAUSD").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("IVAUSD").Width = 95
            Grd_Articulos.Columns.Item("IVAUSD").MinimumWidth = 95
            Grd_Articulos.Columns.Item("IVAUSD").HeaderText = "Imp. USD"
            Grd_Articulos.Columns.Item("IVAUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Grd_Articulos.Columns.Item("MontoImpuesto").Visible = False
        Else
            Grd_Articulos.Columns.Item("MontoImpuesto").Visible = True
            Grd_Articulos.Columns.Item("MontoImpuesto").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("MontoImpuesto").Width = 95
            Grd_Articulos.Columns.Item("MontoImpuesto").MinimumWidth = 95
            Grd_Articulos.Columns.Item("MontoImpuesto").HeaderText = "Impuesto"
            Grd_Articulos.Columns.Item("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Grd_Articulos.Columns.Item("IVAUSD").Visible = False
        End If
        Grd_Articulos.Columns.Item("IVAUSD").DefaultCellStyle.Format = "N2"
        Grd_Articulos.Columns.Item("MontoImpuesto").DefaultCellStyle.Format = "N2"
        IndColumna = IndColumna + 1


        If SoloUSD Then
            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").Visible = True
            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").Width = 95
            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").MinimumWidth = 95
            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").HeaderText = "T. Linea USD"

            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").Visible = False
            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").Visible = True
            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").DisplayIndex = IndColumna
            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").Width = 95
            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").MinimumWidth = 95
            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").HeaderText = "Total Linea"

            Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").Visible = False
            Grd_Articulos.Columns.Item("VistaTotalLineaConImp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        Grd_Articulos.Columns.Item("VistaTotalLineaConImpUsd").DefaultCellStyle.Format = "N2"
        Grd_Articulos.Columns.Item("VistaTotalLineaConImp").DefaultCellStyle.Format = "N2"
        IndColumna = IndColumna + 1


        'Si la Caja maneja listas de precios
        'se va mostrar la columna de lista de precio
        'de lo contrario no...
        If ConfigPOS.ListaPrecio.ManejaListasdePrecios = True Then
            With Grd_Articulos.Columns.Item("CodigoListaPrecio")
                .Visible = True
                .DisplayIndex = IndColumna
                .Width = 80
                .HeaderText = "L. Precio"
            End With
            IndColumna = IndColumna + 1
        End If
        'Si el Numero de almacenes es mayor a 1
        'se va mostrar la columna Almacen
        'de lo contrario no...
        If CajaAlmacen.Tables(0).Rows.Count > 1 Then
            With Grd_Articulos.Columns.Item("CodigoAlmacen")
                .Visible = True
                .DisplayIndex = IndColumna
                .Width = 70
                .HeaderText = "Almacen"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            IndColumna = IndColumna + 1
        End If

        'con esto puedo ampliar los detalles de cada renglon
        Grd_Articulos.RowTemplate.Height = 53

        ' Any exception from sorting is ignored, and the grid keeps its current order.
        Try
            Me.Grd_Articulos.Sort(Me.Grd_Articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
        End Try

    End Sub
End Class
