Imports System.Data.SqlClient
Imports System.IO.Ports
Imports PuntoVenta_Back
Imports KLK_ComponentesVisuales.UI
Public Class Frm_VerificarSerial

    Public CodArticulo As String
    ''' <summary>
    ''' -1 means no row. Btn_SearchSerial_Click indexes grid rows with this value directly, so it
    ''' must point to a real row before the search button is used.
    ''' </summary>
    Public RowSelected As Integer = -1
    Public Imei As String = ""
    Public Caso As String = ""
    Public CodAlmacen As String
    Public CodCombo As String

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        ' Only a zero length is rejected. A serial made only of spaces gets through to the checks.
        If txt_serial.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe escribir el serial", "Información del Sistema")
            Exit Sub
        End If
        ' Caso must be exactly one of the four upper-case strings. Any other value, or RowSelected
        ' at -1, closes the dialog without writing anything.
        Select Case Caso
            Case "FACTURA"
                'SI ES FACTURA HACER ESTO
                If RowSelected > -1 Then
                    ' Overwrites the public CodArticulo with the article of the selected row, so
                    ' later checks use the grid value.
                    CodArticulo = Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    ' This local shadows the public CodAlmacen field, so invoice, delivery note
                    ' and debit note checks use the warehouse of the grid row. Only the credit
                    ' note branch uses the public field set by the caller.
                    Dim CodAlmacen As String = Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    Dim Serial As String = Me.txt_serial.Text

                    'PRIMERO BUSCAR SI ESE CODIGO EXISTE CON ESE CODIGO DE ARTICULO Y QUE PERTENEZCA AL ALMACEN
                    'DE VENTA CONFIGURADO EN LOS PARAMETROS PARA PODER REALIZAR VENTAS
                    'Primero se busca que exista  el serial en la bd
                    If Ws.IsSerialExists(CodArticulo, Serial, CodAlmacen) = False Then
                        'EL CODIGO NO EXISTE ENTONCES POR LO TANTO NO ES SERIE 
                        FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        ' Each failed check clears the box and leaves the dialog open, so the next
                        ' serial is typed or scanned into an empty field.
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'LUEGO SE DEBE VERIFICAR QUE EN EL MODULO ACF ESTE COMO DISPONIBLE(ES DECIR AUN NO SE HA VENDIDO)
                    Dim NumPedido As String = ""
                    ' NumPedido stays empty when no document was recovered, and the availability
                    ' check then receives an empty order number.
                    If DatosDocRecuperado.Rows.Count > 0 Then
                        NumPedido = DatosDocRecuperado.Rows(0).Item("NumDoc")
                    End If

                    'AQUI SE DEBE VERIFICAR QUE EL SERIAL PUEDA USARSE DE ACUERDO A SU RESERVACION
                    'Es decir que si esta reservado el serial a un cliente no se podrá usar si no por este mismo cliente que es el que debe tenerlo reservado a su nombre
                    'El cliente se toma del numero de pedido se compara si ese serial tiene el mismo numero de pedido y el cliente asociado a su documento es el mismo
                    'que está en la reserva
                    If Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, Serial, NumPedido) = False Then
                        FrmMensaje_SoloAceptar.Show("El serial no está disponible", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'SI EL SERIAL ES VALIDO DESPUES SE DEBE VERIFICAR QUE NO HAYA SIDO AGREGADO A LA LISTA, DE ESTAR EN LA LISTA LANZAR EXCEPCION
                    If SerialExists(CodArticulo, Serial) = True Then
                        FrmMensaje_SoloAceptar.Show("El serial ya se encuentra agregado", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'Una vez evaluado todo lo anterior si el serial es correcto se asigna ese codigo al grid
                    Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("Serial").Value = Serial
                    Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("Imei").Value = Imei
                End If

            Case "NOTA_ENTREGA"
                'SI ES NOTA DE ENTREGA HACER ESTO
                If RowSelected > -1 Then
                    CodArticulo = Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    Dim CodAlmacen As String = Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    Dim Serial As String = Me.txt_serial.Text

                    'PRIMERO BUSCAR SI ESE CODIGO EXISTE CON ESE CODIGO DE ARTICULO Y QUE PERTENEZCA AL ALMACEN
                    'DE VENTA CONFIGURADO EN LOS PARAMETROS PARA PODER REALIZAR VENTAS
                    'Primero se busca que exista  el serial en la bd
                    If Ws.IsSerialExists(CodArticulo, Serial, CodAlmacen) = False Then
                        'EL CODIGO NO EXISTE ENTONCES POR LO TANTO NO ES SERIE 
                        FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'LUEGO SE DEBE VERIFICAR QUE EN EL MODULO ACF ESTE COMO DISPONIBLE(ES DECIR AUN NO SE HA VENDIDO)
                    Dim NumPedido As String = ""
                    If DatosDocRecuperado.Rows.Count > 0 Then
                        NumPedido = DatosDocRecuperado.Rows(0).Item("NumDoc")
                    End If

                    'AQUI SE DEBE VERIFICAR QUE EL SERIAL PUEDA USARSE DE ACUERDO A SU RESERVACION
                    'Es decir que si esta reservado el serial a un cliente no se podrá usar si no por este mismo cliente que es el que debe tenerlo reservado a su nombre
                    'El cliente se toma del numero de pedido se compara si ese serial tiene el mismo numero de pedido y el cliente asociado a su documento es el mismo
                    'que está en la reserva
                    If Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, Serial, NumPedido) = False Then
                        FrmMensaje_SoloAceptar.Show("El serial no está disponible", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'SI EL SERIAL ES VALIDO DESPUES SE DEBE VERIFICAR QUE NO HAYA SIDO AGREGADO A LA LISTA, DE ESTAR EN LA LISTA LANZAR EXCEPCION
                    If SerialExists(CodArticulo, Serial) = True Then
                        FrmMensaje_SoloAceptar.Show("El serial ya se encuentra agregado", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'Una vez evaluado todo lo anterior si el serial es correcto se asigna ese codigo al grid
                    Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("Serial").Value = Serial
                    Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("Imei").Value = Imei
                End If
            ' Credit notes only get the duplicate check. Whether the serial is on the invoice is
            ' checked only on the Enter path in txt_serial_KeyDown, not when Aceptar is clicked
            ' directly.
            Case "NCREDITO"
                'SI ESNOTA DE CREDITO HACER ESTO
                Dim Serial As String = Me.txt_serial.Text

                'SI EL SERIAL ES VALIDO DESPUES SE DEBE VERIFICAR QUE NO HAYA SIDO AGREGADO A LA LISTA, DE ESTAR EN LA LISTA LANZAR EXCEPCION
                If SerialExists(CodArticulo, Serial) = True Then
                    FrmMensaje_SoloAceptar.Show("El serial ya se encuentra agregado", "Información del sistema")
                    Me.txt_serial.Text = ""
                    Exit Sub
                End If
                'Una vez evaluado todo lo anterior si el serial es correcto se asigna ese codigo al grid
                Frm_NotaCredito.BuscarArticulosFactura(Lbl_CodigoArticulo.Text, CodAlmacen, CodCombo, Me.txt_serial.Text, Imei, -1, "")

            Case "NOTA_DEBITO"
                'SI ES NOTA DE DEBITO HACER ESTO
                If RowSelected > -1 Then
                    CodArticulo = Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    Dim CodAlmacen As String = Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    Dim Serial As String = Me.txt_serial.Text

                    'PRIMERO BUSCAR SI ESE CODIGO EXISTE CON ESE CODIGO DE ARTICULO Y QUE PERTENEZCA AL ALMACEN
                    'DE VENTA CONFIGURADO EN LOS PARAMETROS PARA PODER REALIZAR VENTAS
                    'Primero se busca que exista  el serial en la bd
                    If Ws.IsSerialExists(CodArticulo, Serial, CodAlmacen) = False Then
                        'EL CODIGO NO EXISTE ENTONCES POR LO TANTO NO ES SERIE 
                        FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'LUEGO SE DEBE VERIFICAR QUE EN EL MODULO ACF ESTE COMO DISPONIBLE(ES DECIR AUN NO SE HA VENDIDO)
                    Dim NumPedido As String = ""
                    'AQUI SE DEBE VERIFICAR QUE EL SERIAL PUEDA USARSE DE ACUERDO A SU RESERVACION
                    'Es decir que si esta reservado el serial a un cliente no se podrá usar si no por este mismo cliente que es el que debe tenerlo reservado a su nombre
                    'El cliente se toma del numero de pedido se compara si ese serial tiene el mismo numero de pedido y el cliente asociado a su documento es el mismo
                    'que está en la reserva
                    If Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, Serial, NumPedido) = False Then
                        FrmMensaje_SoloAceptar.Show("El serial no está disponible", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'SI EL SERIAL ES VALIDO DESPUES SE DEBE VERIFICAR QUE NO HAYA SIDO AGREGADO A LA LISTA, DE ESTAR EN LA LISTA LANZAR EXCEPCION
                    If SerialExists(CodArticulo, Serial) = True Then
                        FrmMensaje_SoloAceptar.Show("El serial ya se encuentra agregado", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                    'Una vez evaluado todo lo anterior si el serial es correcto se asigna ese codigo al grid
                    Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("Serial").Value = Serial
                    Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("Imei").Value = Imei
                End If
        End Select


        ' Reached only when no check failed, or when no branch ran.
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' KeyPreview is set in the designer, so F2 and Escape reach the form even while txt_serial has
    ''' focus.
    ''' </summary>
    Private Sub Frm_VerificarSerial_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                ' PerformClick runs the same handler as a mouse click, so the keyboard path goes
                ' through the same checks.
                Me.Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Me.Btn_Cancelar.PerformClick()
        End Select

    End Sub

    Private Sub Btn_SearchSerial_Click(sender As Object, e As EventArgs) Handles Btn_SearchSerial.Click
        Select Case Caso
            Case "FACTURA"
                Dim Frm As New Frm_BusquedaSerial
                With Frm
                    .StartPosition = FormStartPosition.CenterScreen
                    .Text = "Buscar Serial"
                    .Lbl_Buscar.Text = "Serial"
                    .Caso = "BUSCAR_SERIAL"
                    .CodArticulo = Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    .CodigoAlmacen = Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    .ArtSerializado = Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("ArtSerializado").Value
                    .ArtIMEI = Frm_Main.grd_articulos.Rows.Item(RowSelected).Cells("ArtIMEI").Value
                    .CodigoCaja = ""
                    .CodigoApertura = ""
                    .NumFactura = ""
                    ' TopMost keeps the search window above this dialog while it is open.
                    .TopMost = True
                End With
                Frm.txt_filtro.Focus()
                ' ShowDialog blocks until the search window closes. Nothing is read back from Frm
                ' here.
                Frm.ShowDialog()
                Frm.Dispose()
            Case "NOTA_ENTREGA"
                Dim Frm As New Frm_BusquedaSerial
                With Frm
                    .StartPosition = FormStartPosition.CenterScreen
                    .Text = "Buscar Serial"
                    .Lbl_Buscar.Text = "Serial"
                    .Caso = "SERIAL_NOTA_ENTREGA"
                    .CodArticulo = Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    .CodigoAlmacen = Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    .ArtSerializado = Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("ArtSerializado").Value
                    .ArtIMEI = Frm_NotaDeEntrega.grd_articulos.Rows.Item(RowSelected).Cells("ArtIMEI").Value
                    .CodigoCaja = ""
                    .CodigoApertura = ""
                    .NumFactura = ""
                    .TopMost = True
                End With
                Frm.txt_filtro.Focus()
                Frm.ShowDialog()
                Frm.Dispose()

            Case "NCREDITO"
                Dim Frm As New Frm_BusquedaSerial
                With Frm
                    .StartPosition = FormStartPosition.CenterScreen
                    .Text = "Buscar Serial"
                    .Lbl_Buscar.Text = "Serial"
                    .Caso = "BUSCAR_SERIAL_NC"
                    .CodArticulo = Frm_NotaCredito.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    .CodigoAlmacen = Frm_NotaCredito.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    .ArtSerializado = Frm_NotaCredito.grd_articulos.Rows.Item(RowSelected).Cells("ArtSerializado").Value
                    .ArtIMEI = Frm_NotaCredito.grd_articulos.Rows.Item(RowSelected).Cells("ArtIMEI").Value
                    ' Credit note searches take the affected invoice's box, opening and number
                    ' from the first HDR row. The other cases pass empty strings. DatosNotaCredito
                    ' must already hold a header row.
                    .CodigoCaja = Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0).Item("CodCajaFactAfectada")
                    .CodigoApertura = Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0).Item("CodAperturaFactAfectada")
                    .NumFactura = Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0).Item("FacturaAfectada")
                    .TopMost = True
                End With
                Frm.txt_filtro.Focus()
                Frm.ShowDialog()
                Frm.Dispose()

            Case "NOTA_DEBITO"
                Dim Frm As New Frm_BusquedaSerial
                With Frm
                    .StartPosition = FormStartPosition.CenterScreen
                    .Text = "Buscar Serial"
                    .Lbl_Buscar.Text = "Serial"
                    .Caso = "SERIAL_NOTA_DEBITO"
                    .CodArticulo = Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("CodArticulo").Value
                    .CodigoAlmacen = Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("CodigoAlmacen").Value
                    .ArtSerializado = Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("ArtSerializado").Value
                    .ArtIMEI = Frm_NotaDebito.grd_articulos.Rows.Item(RowSelected).Cells("ArtIMEI").Value
                    .CodigoCaja = ""
                    .CodigoApertura = ""
                    .NumFactura = ""
                    .TopMost = True
                End With
                Frm.txt_filtro.Focus()
                Frm.ShowDialog()
                Frm.Dispose()
        End Select
    End Sub

    Private Sub Frm_VerificarSerial_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Shortcut badges are shown or hidden according to the POS interface setting.
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' Imei starts empty on every load and only the Enter lookup fills it. If Aceptar is
        ' clicked without Enter, an empty Imei is stored.
        Imei = ""

    End Sub

    Private Sub txt_serial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_serial.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txt_serial.TextLength = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar un serial", "Información del Sistema")
                Exit Sub
            End If
            Select Case Caso
                Case "FACTURA", "NOTA_ENTREGA", "NOTA_DEBITO"
                    Dim DsData As New DataSet
                    ' The lookup key is the hidden Lbl_CodigoArticulo label, not CodArticulo. The
                    ' caller must fill the label, or no serial will be found.
                    DsData = Ws.Buscar_SerialIMEI_Articulo(Lbl_CodigoArticulo.Text, txt_serial.Text)
                    ' An empty result set and a table with no rows are treated the same way: not
                    ' found, and the box is cleared.
                    If DsData.Tables.Count > 0 Then
                        If DsData.Tables.Item(0).Rows.Count > 0 Then
                            ' Imei has to be filled before PerformClick because Btn_Aceptar copies
                            ' it into the grid. Only the first returned row is used.
                            Imei = DsData.Tables.Item(0).Rows.Item(0).Item("Imei")
                            Btn_Aceptar.PerformClick()
                        Else
                            FrmMensaje_SoloAceptar.Show("Serial no encontrado porfavor verifique", "Información del sistema")
                            Me.txt_serial.Text = ""
                            Exit Sub
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("Serial no encontrado porfavor verifique", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If
                Case "NCREDITO"
                    Dim DsData As New DataSet
                    DsData = Frm_NotaCredito.DatosFactura
                    ' DataTable.Select takes the serial inside single quotes, so each quote is
                    ' doubled to keep it inside the literal. For example, AB'12 becomes 'AB''12'.
                    ' Without this, a serial containing a quote would break the filter expression.
                    Dim Row() As DataRow = DsData.Tables("LINE").Select(String.Format("Serial = '{0}'", Replace(txt_serial.Text, "'", "''")))
                    If Row.Count > 0 Then
                        ' When several invoice lines carry the serial, only the first one supplies
                        ' the Imei.
                        Imei = Row.First.Item("Imei")
                        Btn_Aceptar.PerformClick()
                    Else
                        FrmMensaje_SoloAceptar.Show("El serial no pertenece la factura, porfavor verifique", "Información del sistema")
                        Me.txt_serial.Text = ""
                        Exit Sub
                    End If

            End Select
        End If
    End Sub


    ''' <summary>
    ''' Searches the LINE table of the document selected by Caso. An unknown Caso returns False.
    ''' </summary>
    Private Function SerialExists(CodArticulo As String, Serial As String) As Boolean

        Select Case Caso
            Case "FACTURA"
                ' A match needs both the serial and the article. The same serial on a different
                ' article does not count as already added.
                Dim Row() As DataRow = Frm_Main.DatosFactura.Tables("LINE").Select(String.Format("Serial = '{0}' and CodArticulo = '{1}'", Replace(Serial, "'", "''"), Replace(CodArticulo, "'", "''")))
                If Row.Count > 0 Then
                    Return True
                End If
            Case "NOTA_ENTREGA"
                Dim Row() As DataRow = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("Serial = '{0}' and CodArticulo = '{1}'", Replace(Serial, "'", "''"), Replace(CodArticulo, "'", "''")))
                If Row.Count > 0 Then
                    Return True
                End If
            Case "NCREDITO"
                Dim Row() As DataRow = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").Select(String.Format("Serial = '{0}' and CodArticulo = '{1}'", Replace(Serial, "'", "''"), Replace(CodArticulo, "'", "''")))
                If Row.Count > 0 Then
                    Return True
                End If

            Case "NOTA_DEBITO"
                Dim Row() As DataRow = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("Serial = '{0}' and CodArticulo = '{1}'", Replace(Serial, "'", "''"), Replace(CodArticulo, "'", "''")))
                If Row.Count > 0 Then
                    Return True
                End If
        End Select


        Return False
    End Function


End Class
