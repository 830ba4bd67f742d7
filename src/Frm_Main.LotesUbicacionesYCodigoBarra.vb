' Manages three things for the sales screen: serial and IMEI availability for a removed invoice
' line, checks that lot and location assignments cover each line's quantity, and the barcode box
' that adds products. Pressing Enter in txt_barra tries each lookup in turn: a scale ticket, then
' a weighable code for a connected scale, then a serial/IMEI search, then a dynamic search, and
' finally a direct BuscarProducto call. The first lookup that handles the entry exits. All of
' these work on the shared DatosFactura tables LINE, SERIAL, LOTES and UBICACIONES and on
' ConfigPOS flags. Both the search button and the Leave handler also depend on the shared
' Autorizado flag.
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports MimeKit
Imports MailKit.Security
Imports MailKit
Imports MailKit.Net.Smtp
Imports TfhkaNet.IF.VE
Imports System.Numerics
Imports System.Linq
Imports System.Net.Mail

Partial Public Class Frm_Main
    Inherits Form

    ''' <summary>
    ''' Sends Estado to the web service for the serial and IMEI of the LINE row at RowIndex. It acts
    ''' only under the MIXTO or FACTURACION serialization models. With grouping on, the codes come
    ''' from the SERIAL table; without it, they come from the LINE row itself.
    ''' </summary>
    Public Sub ActualizarSerialesArtEliminadoPedidoEspera(RowIndex As Integer, Estado As Boolean)
        Dim rtn As String
        If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "FACTURACION" Then
            If ConfigPOS.AgruparArtSerializados Then
                ' Matching on both the article code and NroLineaFactura = NumLineas leaves
                ' untouched the serials of the same article that sit on other lines.
                Dim DtSerial As DataRow() = DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DatosFactura.Tables("LINE").Rows(RowIndex)("CodArticulo"), DatosFactura.Tables("LINE").Rows(RowIndex)("NumLineas")))
                Dim fila1 As DataRow
                If DtSerial.Count > 0 Then
                    For Each fila1 In DtSerial
                        If ConfigPOS.VentArticSerializado Then
                            Try
                                Dim seria As String = fila1("Serial")
                                ' Exit Try skips only the serial update for a blank serial; the
                                ' IMEI check for the same SERIAL row still runs.
                                If seria.ToString.Length = 0 Then
                                    Exit Try
                                End If
                                rtn = Ws.UpdateSerialDisponible(DatosFactura.Tables("LINE").Rows(RowIndex)("CodArticulo"), DatosFactura.Tables("LINE").Rows(RowIndex)("CodigoAlmacen"), seria, Estado)
                            Catch ex As Exception
                                ' Serial update errors are shown to the user, while the IMEI block
                                ' below catches its errors and shows nothing.
                                MsgBox(ex.Message)
                            End Try
                        End If
                        If ConfigPOS.VentArticIMEI Then
                            Try
                                Dim IMEI As String = fila1("IMEI")
                                If IMEI.ToString.Length = 0 Then
                                    Exit Try
                                End If
                                rtn = Ws.UpdateIMEIDisponible(DatosFactura.Tables("LINE").Rows(RowIndex)("CodArticulo"), DatosFactura.Tables("LINE").Rows(RowIndex)("CodigoAlmacen"), IMEI, Estado)
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                End If
            Else
                If ConfigPOS.VentArticSerializado Then
                    Try
                        ' A null or empty serial leaves the Try and falls through to the IMEI
                        ' block, so an IMEI can still be updated without a serial.
                        If IsDBNull(DatosFactura.Tables("LINE").Rows(RowIndex)("Serial")) Or DatosFactura.Tables("LINE").Rows(RowIndex)("Serial") = "" Then
                            Exit Try
                        End If
                        Dim seria As String = DatosFactura.Tables("LINE").Rows(RowIndex)("Serial")
                        If seria.ToString.Length = 0 Then
                            Exit Sub
                        End If
                        rtn = Ws.UpdateSerialDisponible(DatosFactura.Tables("LINE").Rows(RowIndex)("CodArticulo"), DatosFactura.Tables("LINE").Rows(RowIndex)("CodigoAlmacen"), seria, Estado)
                    Catch ex As Exception

                    End Try
                End If
                If ConfigPOS.VentArticIMEI Then
                    Try
                        If IsDBNull(DatosFactura.Tables("LINE").Rows(RowIndex)("Imei")) Or DatosFactura.Tables("LINE").Rows(RowIndex)("Imei") = "" Then
                            ' Exit Sub here has the same effect as leaving the block, because IMEI
                            ' handling is the last step of the method.
                            Exit Sub
                        End If
                        Dim IMEI As String = DatosFactura.Tables("LINE").Rows(RowIndex)("Imei")
                        If IMEI.ToString.Length = 0 Then
                            Exit Sub
                        End If
                        rtn = Ws.UpdateIMEIDisponible(DatosFactura.Tables("LINE").Rows(RowIndex)("CodArticulo"), DatosFactura.Tables("LINE").Rows(RowIndex)("CodigoAlmacen"), IMEI, Estado)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For every LINE row flagged ArtPorLotes, sums Cantidad over the LOTES rows with the same
    ''' NumLineas, CodArticulo and CodigoAlmacen, and requires the sum to equal the line's Cantidad.
    ''' For example, a quantity of 5 with lots of 2 and 2 sums to 4, so the check fails. It stops at
    ''' the first mismatch and returns False. A line with no lot rows sums to 0, so it passes only
    ''' if its quantity is 0.
    ''' </summary>
    Private Function ValidarLotes() As Boolean
        Try
            Dim dRowsL As DataRow()
            ' String.Format turns True into the text True, which the DataTable filter expression
            ' reads as a boolean literal.
            dRowsL = DatosFactura.Tables("LINE").Select(String.Format("ArtPorLotes = {0}", True))

            For Each row As DataRow In dRowsL
                Dim Cant As Decimal = row("Cantidad")
                Dim dr1 = (From r In DatosFactura.Tables("LOTES")
                Where r.Field(Of Integer)("NumLineas") = row("NumLineas") And
                        r.Field(Of String)("CodArticulo") = row("CodArticulo") And
                        r.Field(Of String)("CodigoAlmacen") = row("CodigoAlmacen")).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

                If Not Cant = dr1 Then
                    Dim Linea As Integer = 1
                    ' The message shows the number returned by ObtenerLineaGridInvertido, not the
                    ' internal NumLineas value.
                    Linea = ObtenerLineaGridInvertido(row("NumLineas"))
                    FrmMensaje_SoloAceptar.Show(String.Format("No se ha asignado por completo los lotes del Cod.Articulo:{0}, {1}, en la linea:{2}", row("CodArticulo"), row("Descripcion"), Linea), "Información del Sistema")
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same check as ValidarLotes, but for LINE rows flagged RequiereUbicacion, summed against the
    ''' UBICACIONES table.
    ''' </summary>
    Private Function ValidarUbicaciones() As Boolean
        Try
            Dim dRowsL As DataRow()
            dRowsL = DatosFactura.Tables("LINE").Select(String.Format("RequiereUbicacion = {0}", True))

            For Each row As DataRow In dRowsL
                Dim Cant As Decimal = row("Cantidad")
                Dim dr1 = (From r In DatosFactura.Tables("UBICACIONES")
                Where r.Field(Of Integer)("NumLineas") = row("NumLineas") And
                        r.Field(Of String)("CodArticulo") = row("CodArticulo") And
                        r.Field(Of String)("CodigoAlmacen") = row("CodigoAlmacen")).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

                If Not Cant = dr1 Then
                    Dim Linea As Integer = 1
                    Linea = ObtenerLineaGridInvertido(row("NumLineas"))
                    FrmMensaje_SoloAceptar.Show(String.Format("No se ha asignado por completo las ubicaciones del Cod.Articulo:{0}, {1}, en la linea:{2}", row("CodArticulo"), row("Descripcion"), Linea), "Información del Sistema")
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When AutBusquedaArticulos is on and the user lacks the FRONT_BuscarProductoMain permission,
    ''' the search opens only if Autorizado is True after the authorization form has run.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click
        If ConfigPOS.AutBusquedaArticulos = True Then
            Dim tienepermisoart = Ws.HasAccessFRONT(Usuario, "FRONT_BuscarProductoMain")
            If tienepermisoart Then
                'no hace nada
            Else
                Autorizado = False
                ' Only a form that has not been created yet is shown modally. An existing instance
                ' is just brought forward, and the Autorizado check then runs at once.
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "BUSCAR PRODUCTO MAIN"
                    Frm_Autorizacion.lbl_Permiso.Text = "MODULO BUSCAR PRODUCTO"
                    Frm_Autorizacion.ShowDialog()
                    ' TopMost is set only after ShowDialog returns.
                    Frm_Autorizacion.TopMost = True
                Else
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "BUSCAR PRODUCTO MAIN"
                    Frm_Autorizacion.lbl_Permiso.Text = "MODULO BUSCAR PRODUCTO"
                    Frm_Autorizacion.TopMost = True
                End If
                If Autorizado = False Then
                    Exit Sub
                End If
            End If
            ' Clearing the flag stops one authorization from carrying over to the next action that
            ' checks Autorizado.
            Autorizado = False
        End If
        Dim Buscador As New Frm_Busqueda
        Buscador.StartPosition = FormStartPosition.CenterScreen
        Buscador.Caso = "BUSCARPRODUCTO"
        Buscador.Text = "Buscar producto"
        Buscador.Lbl_Buscar.Text = "Código/Nombre"
        Buscador.txt_filtro.Focus()
        Buscador.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles the scan or typed code in txt_barra. Every path for Enter with text ends in an Exit
    ''' Sub. Any other key falls through to the Shift+Multiply shortcut at the end.
    ''' </summary>
    Public Sub Txt_barra_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_barra.KeyDown
        Dim Cod As String = ""

        If txt_barra.Text.Trim.Length > 0 Then
            e.Handled = True
            If e.KeyCode = Keys.Enter Then
                If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                    e.Handled = True
                    Exit Sub
                End If

                Try

                    ' A scale ticket is recognized by the configured prefix. Each row it returns
                    ' gives an article code and a Peso.
                    If ConfigPOS.BuscarTicketBalanza Then
                        If txt_barra.Text.Trim.StartsWith(ConfigPOS.CodInicioTicketBalanza) Then
                            Dim dtArts As New DataSet
                            dtArts = Ws.GetTicketBalanza(txt_barra.Text)
                            If (Not dtArts Is Nothing) Then
                                If dtArts.Tables.Count > 0 Then
                                    If (Not dtArts.Tables(0) Is Nothing) Then
                                        If dtArts.Tables(0).Rows.Count > 0 Then
                                            For Each r As DataRow In dtArts.Tables(0).Rows
                                                Dim Ds As New DataSet
                                                Ds = Ws.GetArticuloConsultaPrecioByListaPrecio(r("CodArticulo"), GCodListaPrecioActual)
                                                If (Not Ds Is Nothing AndAlso Ds.Tables.Count > 0 AndAlso Ds.Tables(0).Rows.Count > 0) Then
                                                    Dim row As DataRow = Ds.Tables(0).Rows(0)
                                                    ' Weighable articles are added once, with Peso as
                                                    ' their weight. For other articles Peso is a unit
                                                    ' count, and the article is added once per unit. For
                                                    ' example, Peso 3 gives three BuscarProducto calls.
                                                    ' Peso 2.5 goes through CInt's banker's rounding to
                                                    ' 2, so it gives two calls. A Peso of 1 or less
                                                    ' gives a single call.
                                                    If UCase(row("Pesable")) = "SI" Then
                                                        Dim CodArt As String = r("CodArticulo")
                                                        Dim S As String = ""
                                                        BuscarProducto(CodArt, S, False, r("Peso"))
                                                    Else
                                                        If (r("Peso") > 1) Then
                                                            For contador As Integer = 0 To CInt(r("Peso")) - 1
                                                                Dim CodArt As String = r("CodArticulo")
                                                                Dim S As String = ""
                                                                BuscarProducto(CodArt, S)
                                                            Next
                                                        Else
                                                            Dim CodArt As String = r("CodArticulo")
                                                            Dim S As String = ""
                                                            BuscarProducto(CodArt, S)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                            ' The method exits only when the ticket returned rows.
                                            ' An unknown ticket falls through to the other
                                            ' lookups.
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If


                    ' With a scale connected, codes of up to six characters are checked for being
                    ' weighable. If one is, the code is kept in CodigoProdBalanza and the weight
                    ' is requested instead of adding the product now.
                    If ConfigCaja.BalanzaConetada Then
                        If Not Len(txt_barra.Text) > 6 Then
                            Dim DsBal As New DataSet
                            DsBal = Ws.GetArticuloConsultaPrecioByListaPrecio(txt_barra.Text, GCodListaPrecioActual)
                            ' DsBal is used without a Nothing check. Any error here is swallowed
                            ' by the empty Catch below, and the later lookups still run.
                            If DsBal.Tables(0).Rows.Count > 0 Then
                                Dim RowBal As DataRow = DsBal.Tables(0).Rows(0)
                                If UCase(RowBal("Pesable")) = "SI" Then
                                    CodigoProdBalanza = txt_barra.Text
                                    txt_barra.Focus()
                                    ObtenerPesoBalanza()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try

                e.Handled = True
                If ConfigPOS.Interfaces.BuscarArtPorSerial Then
                    Dim MetodoBusqueda As String = ""
                    ' When the combo has no selection, the mode defaults to A, so the serial
                    ' search runs only when S is chosen.
                    MetodoBusqueda = If(IsNothing(Cbo_MetodoBuscador.SelectedValue), "A", Cbo_MetodoBuscador.SelectedValue)

                    If MetodoBusqueda = "S" Then
                        Dim Ds As New DataSet
                        Ds = Ws.GetArticuloConsultaBySerialOrIMEI(Trim(txt_barra.Text), Almacen.CodigoAlmacen)
                        If Ds.Tables.Count > 0 Then
                            If Ds.Tables(0).Rows.Count > 0 Then
                                ' Several articles sharing the code open the serial picker. A
                                ' single match adds the article together with its serial and IMEI.
                                ' No match falls through to the next lookup.
                                If Ds.Tables(0).Rows.Count > 1 Then
                                    Dim Buscador As New Frm_Busqueda
                                    Buscador.StartPosition = FormStartPosition.CenterScreen
                                    Buscador.Caso = "BUSCARPRODUCTO_PORSERIAL"
                                    Buscador.Text = "Buscar producto"
                                    Buscador.Lbl_Buscar.Text = "Código/Nombre"
                                    Buscador.txt_filtro.Focus()
                                    Buscador.ShowDialog()
                                    txt_barra.Text = ""
                                Else
                                    Dim CodArt As String = Ds.Tables(0).Rows(0)("CodArticulo")
                                    Dim S As String = ""

                                    BuscarProducto(CodArt, S, , , , Ds.Tables(0).Rows(0)("Serial"), Ds.Tables(0).Rows(0)("Imei"))
                                End If
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                If ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then
                    Dim ds1 As New DataSet
                    ds1 = Ws.GetArticuloTodosBusquedaByFiltro(Trim(txt_barra.Text), Almacen.CodigoAlmacen, GCodListaPrecioActual)
                    If (Not ds1 Is Nothing AndAlso ds1.Tables.Count > 0 AndAlso ds1.Tables(0).Rows.Count > 0) Then
                        Dim _Busq As Boolean = True
                        If (ds1.Tables(0).Rows.Count = 1) Then
                            ' The single result counts as exact if its article code or its barcode
                            ' equals the entered text, ignoring case.
                            If ds1.Tables(0).Rows(0)("CodArticulo").ToString.ToUpper = Trim(txt_barra.Text).ToUpper OrElse
                        ds1.Tables(0).Rows(0)("CodBarra").ToString.ToUpper = Trim(txt_barra.Text).ToUpper Then
                                _Busq = False
                            End If
                        End If

                        ' The picker opens for more than one result and for a single result that
                        ' doesn't match exactly, as _Busq is only cleared for an exact single match.
                        If _Busq = True Then
                            Dim Buscador As New Frm_Busqueda
                            Buscador.StartPosition = FormStartPosition.CenterScreen
                            Buscador.Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN"
                            Buscador.Text = "Buscar producto"
                            Buscador.Lbl_Buscar.Text = "Código/Nombre"
                            ' The picker receives a copy of the results, not ds1 itself.
                            Buscador.DatosBusqueda = ds1.Copy
                            Buscador.txt_filtro.Focus()
                            Buscador.ShowDialog()
                            txt_barra.Text = ""
                        Else
                            Dim CodArt As String = ds1.Tables(0).Rows(0)("CodArticulo")
                            Dim S As String = ""
                            BuscarProducto(CodArt, S)
                        End If

                        Exit Sub
                    End If
                End If

                ' Fallback for when no earlier lookup handled the code: a direct search using the
                ' trimmed text.
                BuscarProducto(Trim(txt_barra.Text), "")
                Exit Sub
            End If
        End If


        ' Keys.Multiply is the numeric keypad key, so Shift with keypad asterisk acts like
        ' pressing the search button.
        If e.Shift And e.KeyCode = Keys.Multiply Then
            Btn_Buscarproducto.PerformClick()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' If text is pending and Autorizado is False, focus is sent back to the box. Since Autorizado
    ''' is reset after each authorization, the pending code is normally kept for the user to finish.
    ''' </summary>
    Private Sub Txt_barra_Leave(sender As Object, e As EventArgs) Handles txt_barra.Leave
        If txt_barra.Text.Trim.Length > 0 Then
            If Autorizado = False Then
                txt_barra.Focus()
                Exit Sub
            End If
        End If

        If txt_barra.Text.Trim.Length > 0 Then
            If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                Exit Sub
            End If

            ' Runs the Enter handling with a synthetic key event, so a code left in the box is
            ' still processed when focus leaves. The text is passed as the sender, and the handler
            ' does not read the sender.
            Txt_barra_KeyDown(txt_barra.Text, New KeyEventArgs(Keys.Enter))
        End If

    End Sub

End Class
