' Finds the promotions that apply to a sale or to a single article. One path screens
' payment-method promotions against the document lines and the customer, asks the cashier to
' confirm, obtains authorization when needed, audits it and opens a selector form. The other path
' looks up the first qualifying promotion for one article, for a price viewer, and hands back its
' discount, message, type and price list through ByRef arguments. Both paths filter web-service
' results by server time and by a per-weekday column. They share the Formulario field and Globales
' state such as DatosPromociones and CodPromocionFormaPago.
Imports System.Windows.Forms

Partial Public Class Promociones
#Region "Variables"
#End Region

#Region "Promociones por Forma de Pago"
    ''' <summary>
    ''' Returns True only when the cashier accepts, authorization succeeds and the selector form
    ''' leaves a non-empty Globales.CodPromocionFormaPago; every other path, including any
    ''' exception, returns False. DatosDoc is expected to hold a "LINE" table.
    ''' </summary>
    Public Function BuscarPromocionFormaPagoAplicar(ByRef DatosDoc As DataSet, ByVal FormEmisor As Form, ByVal FormularioActivo As Form) As Boolean
        ' The global selection is reset first so that a payment promotion from an earlier document
        ' cannot carry over; only the selector form opened below fills these values again.
        Globales.CodPromocionFormaPago = ""
        Globales.G_PorcDescPromocionFormaPago = 0
        Globales.GListaFormaPagoPromocion.Clear()

        Try
            ' CompruebaCondicinesPromocionFormaPago reads Formulario to decide where customer data
            ' comes from, so it must be assigned before the filtering loop runs.
            Formulario = FormEmisor
            FormActivo = FormularioActivo
            Globales.DatosPromociones = Globales.Ws.GetPromocionPorFormaDePagoActivas

            Dim DtTablePromo As New DataTable
            Dim DtTablePromoAuxFiltro As New DataTable
            Dim HoyMismoHora As DateTime
            Dim NombreDia As String
            Dim EsValido As Boolean

            ' The copy is the table that gets scanned. The clone has the same columns but no rows,
            ' and it collects only the promotions that pass, which are later handed to the
            ' selector.
            DtTablePromo = Globales.DatosPromociones.Tables(0).Copy
            DtTablePromo.TableName = "PromoFormaPago"
            DtTablePromoAuxFiltro = DtTablePromo.Clone

            If DtTablePromo.Rows.Count > 0 Then
                HoyMismoHora = Globales.GetServerTimeOrDefault
                Dim DiaSemana As Integer = CInt(HoyMismoHora.DayOfWeek)
                ' DayOfWeek is numbered with Sunday as 0, and the dictionary turns that number
                ' into the name of a column in each promotion row whose value says whether the
                ' promotion runs on that weekday.
                NombreDia = Globales.diccionarioDias.Item(DiaSemana)
                Dim RowPromo As DataRow
                EsValido = False

                'Hacemos filtrado de Hora porque no se filtra en el web service
                For i As Integer = 0 To DtTablePromo.Rows.Count - 1

                    Dim HoraInicio As DateTime = Convert.ToDateTime(DtTablePromo.Rows(i)("HoraInicio"))
                    Dim HoraFin As DateTime = Convert.ToDateTime(DtTablePromo.Rows(i)("HoraFin"))
                    Dim ValidaHoraInicio As Integer = 0
                    Dim ValidaHoraFin As Integer = 0

                    Dim RangoInicial As DateTime = Convert.ToDateTime(HoyMismoHora)
                    ' Compare returns a positive value when the server time is later. Both bounds
                    ' are exclusive, so a promotion starting at 08:00 is not yet valid at exactly
                    ' 08:00. Whole DateTime values are compared as converted, not just the time of
                    ' day.
                    ValidaHoraInicio = DateTime.Compare(RangoInicial, HoraInicio)
                    ValidaHoraFin = DateTime.Compare(RangoInicial, HoraFin)

                    If DtTablePromo.Rows(i)(NombreDia) And (ValidaHoraInicio > 0 And ValidaHoraFin < 0) Then

                        RowPromo = DtTablePromo.Rows(i)

                        ' Only rows that pass the weekday and time test reach the condition check,
                        ' which makes a web-service call for each row.
                        If CompruebaCondicinesPromocionFormaPago(RowPromo, DatosDoc.Tables("LINE")) Then
                            EsValido = True
                            DtTablePromoAuxFiltro.ImportRow(DtTablePromo.Rows(i))
                        End If

                    End If
                Next

                ' EsValido becomes True as soon as one promotion passes, and the cashier is asked
                ' a single time however many promotions qualified.
                If EsValido Then
                    Dim Result As Integer = FrmMensaje_AceptarCancelar.Show("Es posible aplicar promoción de descuento por forma de pago. ¿Desea aplicar la promoción?", "Información del Sistema", "Aceptar", "Cancelar")

                    If Result = DialogResult.OK Then

                        ' Users holding the permission skip the authorization form and are
                        ' recorded under their own user and cashier name. Other users go through
                        ' Frm_Autorizacion, unless Globales.Autenticado is already set.
                        If Not Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_AutorizaPromoFormaPago") Then
                            If Not Globales.Autenticado Then
                                Dim N As Boolean = True
                                ' The authorization form is shown again for as long as
                                ' Globales.Autoriz stays False after it closes; declining the
                                ' retry message leaves the method with False.
                                While Not Globales.Autoriz And N
                                    If Not Frm_Autorizacion.Created Then

                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.Caso = "AUTORIZAR PROMOCION FORMA PAGO"
                                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR PROMOCION FORMA PAGO"
                                        Frm_Autorizacion.ShowDialog()
                                        Frm_Autorizacion.TopMost = True
                                    Else
                                        Frm_Autorizacion.Caso = "AUTORIZAR PROMOCION FORMA PAGO"
                                        'colocar para cambiar el titulo del mensaje
                                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR PROMOCION FORMA PAGO"
                                        Frm_Autorizacion.BringToFront()
                                        Frm_Autorizacion.TopMost = True
                                    End If

                                    If Globales.Autoriz = False Then
                                        Result = FrmMensaje_AceptarCancelar.Show("Usuario no autorizado. ¿Desea aplicar la promoción?", "Información del Sistema", "Aceptar", "Cancelar")
                                        If Result = DialogResult.OK Then
                                            N = True
                                        Else
                                            Return False
                                        End If
                                    End If
                                End While
                            End If
                        Else
                            Globales.NombreAutorizado = String.Format("{0}/{1}", Globales.Usuario, Globales.Nom_Cajero)
                        End If

                        ' Autoriz is cleared so that the next authorization starts from
                        ' unauthorized, and Autenticado is set so that later calls skip the form
                        ' through the check above.
                        Globales.Autoriz = False
                        Globales.Autenticado = True
                        Dim desc As String = String.Format("Autorizo Promoción por Forma de pago: {0}", Globales.ConfigCaja.NomCaja)
                        ' The audit entry uses the local clock (DateTime.Now), unlike the server
                        ' time used for the filtering.
                        Globales.CreateAuditoria(Globales.Usuario, "Factura de clientes", desc, DateTime.Now, "Promociones", Globales.NombreAutorizado)

                        'Abrimos el formulario de búsqueda de artículos
                        Frm_SelectorPromoFormaPago.DatosBusqueda = DtTablePromoAuxFiltro.Copy
                        ' The selector receives a copy of the filtered promotions; its choice
                        ' comes back only through Globales.CodPromocionFormaPago, which is tested
                        ' below.
                        Frm_SelectorPromoFormaPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_SelectorPromoFormaPago.Text = "Buscar"
                        Frm_SelectorPromoFormaPago.Lbl_Buscar.Text = "Código/Forma de Pago"
                        Frm_SelectorPromoFormaPago.txt_filtro.Focus()
                        Frm_SelectorPromoFormaPago.ShowDialog()

                        Return Globales.CodPromocionFormaPago <> ""
                    End If

                End If
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any rule that fails returns False at once. True needs four things: an article in the lines
    ''' that appears in the promotion's article list, the customer rules, at least one line inside
    ''' the price range when EntrePrecios is set, and every line price list being allowed when
    ''' SoloaListasPrecio is set.
    ''' </summary>
    Private Function CompruebaCondicinesPromocionFormaPago(ByVal DR As DataRow, ByRef DatosDocLine As DataTable) As Boolean

        Dim EsValido As Boolean = False
        Dim EsValidoListaPrecio As Boolean = True
        Dim PoseeArticulosListadosEnPromo As Boolean = False

        Dim DatosListaArticulosPromo As New DataSet
        DatosListaArticulosPromo = Globales.Ws.GetListaArticuloContenidoPorPromocion(DR("Codigo"), DR("CodGrupoPromo"))

        'Verificamos si la promoción cuenta con articulos listados
        If DatosListaArticulosPromo.Tables.Count > 0 Then
            If DatosListaArticulosPromo.Tables(0).Rows.Count > 0 Then

                ' The join keeps document lines whose CodArticulo is in the promotion list. For
                ' example, lines A1 and B2 against the list B2 and C3 yield one row, and that is
                ' enough to continue.
                Dim RowQuery = From art_in_Factura In DatosDocLine Join art_in_listadoPromo In DatosListaArticulosPromo.Tables(0)
                               On art_in_Factura.Field(Of String)("CodArticulo") Equals art_in_listadoPromo.Field(Of String)("CodArticulo")
                               Select art_in_Factura

                Dim RowsArtEnFactura() As DataRow = RowQuery.ToArray

                If RowsArtEnFactura.Length > 0 Then
                    PoseeArticulosListadosEnPromo = True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If

        Dim EsClienteFidelizado As Boolean = False
        Dim DataCliente As New DataSet

        ' Customer data is read only when the calling form's Name matches Frm_Main. For any other
        ' form, DataCliente stays an empty DataSet and EsClienteFidelizado stays False.
        Select Case Formulario.Name
            Case Frm_Main.Name
                EsClienteFidelizado = Frm_Main.DatosCliente.Tables(0).Rows(0)("Fidelizacion")
                DataCliente = Frm_Main.DatosCliente.Copy

        End Select

        If DR("SoloClientesFidelizados") And Not EsClienteFidelizado Then Return False
        ' Without customer tables, every rule that needs customer fields fails here, before those
        ' fields are indexed further down.
        If DataCliente.Tables.Count = 0 AndAlso (CBool(DR("SoloFidelizacionListadas")) OrElse DR("ListaTipoCliente") <> "" OrElse CBool(DR("PorCumpleano"))) Then Return False

        'Validamos si la promoción aplica para un código de fidelizacion en especifico
        If DR("SoloFidelizacionListadas") Then
            ' The code list is separated by semicolons, so "A;B" becomes {"A","B"}, and the
            ' customer's code must match one entry exactly.
            Dim ListaCodFideliz() As String = Split(DR("ListaCodFidelizacion"), ";")
            If Not ListaCodFideliz.Contains(DataCliente.Tables(0).Rows(0)("CodFidelizacion")) Then
                Return False
            End If
        End If

        'Validamos si la promoción aplica para un código de tipo de cliente en especifico
        If DR("ListaTipoCliente") <> "" Then
            Dim ListaTiposClientes() As String = Split(DR("ListaTipoCliente"), ";")
            If Not ListaTiposClientes.Contains(DataCliente.Tables(0).Rows(0)("TipoCliente")) Then
                Return False
            End If
        End If

        'Evaluamos si la promoción aplica por cumpleaños
        If DR("PorCumpleano") Then
            Dim HoyMismoHora As DateTime = Globales.GetServerTimeOrDefault
            Dim CumpleanosCliente As Date = CDate(DataCliente.Tables(0).Rows(0)("FechaNacimiento"))

            Select Case UCase(DR("PeriodoValidesCumpleano"))
                Case "D"
                    If CumpleanosCliente.Day <> HoyMismoHora.Day Or CumpleanosCliente.Month <> HoyMismoHora.Month Then Return False
                Case "S"
                    Dim InicioSemana As DayOfWeek = DayOfWeek.Monday
                    ' This counts the days back to Monday. On Wednesday it gives 3 - 1 = 2. On
                    ' Sunday it gives 0 - 1 = -1, which becomes 6, so the week starts six days
                    ' earlier.
                    Dim DiasDesdeInicio As Integer = CInt(HoyMismoHora.DayOfWeek) - CInt(InicioSemana)
                    If DiasDesdeInicio < 0 Then DiasDesdeInicio += 7
                    Dim startDate As DateTime = HoyMismoHora.AddDays(-DiasDesdeInicio).Date
                    Dim EndDate As DateTime = startDate.AddDays(6).Date
                    ' Only month and day are compared, so the birth year does not matter; a week
                    ' from Monday 29 December to Sunday 4 January accepts a birthday on 2 January.
                    If Not Enumerable.Range(0, 7).Any(Function(d) startDate.AddDays(d).Month = CumpleanosCliente.Month AndAlso startDate.AddDays(d).Day = CumpleanosCliente.Day) Then Return False
                Case "M"
                    If Not CumpleanosCliente.Month = HoyMismoHora.Month Then Return False
                Case "I"
                    If Not EnIntervaloCumpleano(CumpleanosCliente, HoyMismoHora, CInt(DR("IntervaloDiasAntesCumpleano")), CInt(DR("IntervaloDiasDespuesCumpleano"))) Then Return False
                Case Else
                    Return False
            End Select
        End If

        ' A single line with PrecioUsd in the half-open range [PrecioMin, PrecioMax) is enough,
        ' and lines whose price does not parse are skipped. With a minimum of 10 and a maximum of
        ' 20, a price of 10 passes and 20 does not.
        If DR("EntrePrecios") Then
            Dim PrecioActualFilaArt As Decimal

            For Each RowArt As DataRow In DatosDocLine.Rows
                If Decimal.TryParse(RowArt("PrecioUsd").ToString, PrecioActualFilaArt) Then
                    If PrecioActualFilaArt >= DR("PrecioMin") AndAlso PrecioActualFilaArt < DR("PrecioMax") Then EsValido = True
                End If
            Next
        Else
            EsValido = True
        End If


        'Verificamos que si la promoción es exclusiva para algunas listas de precio entonces verificamos que la factura solo posea articulos cuyos precios estan en la lista de precios de la promoción
        If DR("SoloaListasPrecio") Then

            ' The distinct price list codes are taken from every line, including lines whose
            ' articles are not in the promotion.
            Dim queryListaCod = From row In DatosDocLine Select row.Field(Of String)("CodigoListaPrecio") Distinct

            Dim DoclistaPrecio As List(Of String) = queryListaCod.ToList

            Dim ListaPrecioEnBD() As String = Split(DR("ListasPrecios"), ";") 'Lista de códigos de listas de precio almacenados en la BD

            For Each ListaEnDocumento As String In DoclistaPrecio

                ' A single document price list that is missing from ListasPrecios rejects the
                ' promotion; codes must match exactly.
                If Array.IndexOf(ListaPrecioEnBD, ListaEnDocumento) < 0 Then
                    EsValidoListaPrecio = False
                End If
            Next
        End If


        If PoseeArticulosListadosEnPromo Then
            If EsValido And EsValidoListaPrecio Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' Results come back only through the ByRef arguments, and exceptions are swallowed. When no
    ''' row qualifies, PoseePromo, PorcDesc and MsgPromo keep whatever values the caller passed in.
    ''' </summary>
    Public Sub BuscarPromoVisorPrecio(ByRef PorcDesc As Decimal, ByRef MsgPromo As String, ByRef PoseePromo As Boolean, ByRef TipoPromocion As String, ByRef ListaPromocion As String, ByVal DatosArticulo As DataSet, ByVal FormEmisor As Form)
        Try
            Formulario = FormEmisor
            ' This copy is the one CompruebaCondicinesPromocion receives for each candidate row.
            DatosArticulos = DatosArticulo.Copy

            'Verificamos si el artículo puede estar en promoción
            Dim VerifcacionArtPromocion As Boolean = Globales.Ws.GetVerificacionArticuloEnPromocion(DatosArticulo.Tables(0).Rows(0)("CodArticulo"))
            If Not VerifcacionArtPromocion Then
                PoseePromo = False
                Exit Sub
            End If

            ' If reading the parameter fails, G_OrdenTomarPromo keeps its previous value and the
            ' search carries on.
            Try
                Dim DatosParametroPromocion As New DataSet
                DatosParametroPromocion = Globales.Ws.GetParametrizacionPromociones

                If DatosParametroPromocion.Tables.Count > 0 Then
                    If DatosParametroPromocion.Tables(0).Rows.Count > 0 Then
                        Globales.G_OrdenTomarPromo = DatosParametroPromocion.Tables(0).Rows(0)("OrdenTomarPromo")
                    End If
                End If
            Catch ex As Exception

            End Try

            'Buscamos promociones
            Globales.DatosPromociones = Globales.Ws.GetPromocionesActivasByArticulo(DatosArticulo.Tables(0).Rows(0)("CodArticulo"))

            If Globales.DatosPromociones.Tables.Count > 0 Then
                If Globales.DatosPromociones.Tables(0).Rows.Count > 0 Then
                    Dim DtTablePromo As DataTable
                    'Filtro por hora y dia de la semana
                    Dim HoyMismoHora As DateTime = Globales.GetServerTimeOrDefault
                    Dim DiaSemana As Integer = CInt(HoyMismoHora.DayOfWeek)
                    Dim NombreDia As String = Globales.diccionarioDias.Item(DiaSemana)
                    Dim PromocionValida As Boolean = False
                    Dim row As DataRow = Nothing

                    DtTablePromo = Globales.DatosPromociones.Tables(0)
                    Dim indexes = Enumerable.Range(0, DtTablePromo.Rows.Count)
                    ' The "MN" setting reverses the scan order; with three rows the order becomes
                    ' 2, 1, 0. The first row that passes wins because of Exit For.
                    If Globales.G_OrdenTomarPromo.ToUpper = "MN" Then
                        indexes = indexes.Reverse()
                    End If

                    For Each i In indexes
                        Dim rowActual = DtTablePromo.Rows(i)
                        'Validamos que la promocion no sea por forma de pago
                        If TipoPromoFormaPago.Contains(rowActual("CodTipoPromo").ToString) Then
                            Continue For
                        End If

                        Dim HoraInicio As DateTime = Convert.ToDateTime(HoyMismoHora)
                        Dim HoraIni As DateTime = Convert.ToDateTime(rowActual("HoraInicio"))
                        Dim HoraFi As DateTime = Convert.ToDateTime(rowActual("HoraFin"))

                        ' The weekday column and the exclusive time bounds match the
                        ' payment-method path.
                        If rowActual(NombreDia) AndAlso (HoraInicio > HoraIni AndAlso HoraInicio < HoraFi) Then
                            If CompruebaCondicinesPromocion(rowActual, DatosArticulos) Then
                                PromocionValida = True
                                row = rowActual
                                Exit For
                            End If
                        End If
                    Next

                    If PromocionValida Then

                        'Obtenemos el tipo de promoción
                        TipoPromocion = UCase(row("CodTipoPromo"))

                        'Buscamos el detalle de la promoción
                        Dim Dtdetalle As New DataSet
                        ' Types 02 to 04 read PorcDescuento from these detail rows, and 02 and 03
                        ' use only the first row.
                        Dtdetalle = Globales.Ws.GetPromocionLineDetalleByCodigo(row("Codigo"))
                        'Armamos mensaje promoción
                        If UCase(row("CodTipoPromo")) = "01" Then
                            PorcDesc = 0
                            MsgPromo = row("MensajePromo")
                            PoseePromo = True
                        End If

                        If UCase(row("CodTipoPromo")) = "02" Then
                            PorcDesc = CDec(Dtdetalle.Tables(0).Rows(0)("PorcDescuento"))
                            MsgPromo = row("MensajePromo")
                            PoseePromo = True
                        End If

                        If UCase(row("CodTipoPromo")) = "03" Then
                            PorcDesc = CDec(Dtdetalle.Tables(0).Rows(0)("PorcDescuento"))
                            MsgPromo = row("MensajePromo")
                            PoseePromo = True
                        End If

                        If UCase(row("CodTipoPromo")) = "04" Then

                            ' The message is appended once per detail row, with line breaks
                            ' between copies, after whatever the caller passed in. Because the
                            ' loop runs downward, PorcDesc ends with row 0's value; three rows
                            ' give three copies and two breaks.
                            For j As Integer = Dtdetalle.Tables(0).Rows.Count - 1 To 0 Step -1

                                MsgPromo = MsgPromo & row("MensajePromo")
                                PorcDesc = CDec(Dtdetalle.Tables(0).Rows(j)("PorcDescuento"))
                                If j > 0 Then
                                    MsgPromo &= vbNewLine
                                End If
                            Next
                            PoseePromo = True
                        End If

                        If UCase(row("CodTipoPromo")) = "05" Then
                            PorcDesc = 0

                            For j As Integer = Dtdetalle.Tables(0).Rows.Count - 1 To 0 Step -1
                                MsgPromo = row("MensajePromo")
                            Next
                            PoseePromo = True
                        End If

                        ' Type 07 returns the promotion's price list code instead of a percentage,
                        ' and PorcDesc keeps the caller's value.
                        If UCase(row("CodTipoPromo")) = "07" Then
                            PoseePromo = True
                            ListaPromocion = row("CodigoListaPrecio")
                            MsgPromo = row("MensajePromo")
                        End If
                    End If

                Else
                    PoseePromo = False
                End If
            Else
                PoseePromo = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The filter text becomes, for example, "NroLineaFactura = 5". The matching rows are gathered
    ''' into an array first and only then removed. DatosDocumento must contain all three tables.
    ''' </summary>
    Private Sub EliminarLineasRelacionadas(ByVal numLinea As Integer)
        'Elimina las líneas relacionadas a la línea eliminada(seriales, lotes, etc)
        Dim tablas() As String = {"SERIAL", "LOTES", "UBICACIONES"}
        For Each tabla In tablas
            Dim rows() As DataRow = DatosDocumento.Tables(tabla).Select(String.Format("NroLineaFactura = {0}", numLinea))
            For Each row In rows
                DatosDocumento.Tables(tabla).Rows.Remove(row)
            Next
        Next
    End Sub

    ''' <summary>
    ''' True when Hoy falls from DiasAntes days before to DiasDespues days after the birthday, both
    ''' ends included: a birthday on 10 March with 3 days before and 2 after accepts 7 to 12 March.
    ''' The birthdays of the previous, current and next year are tried, so a window that crosses
    ''' the year change counts; a 29 February birthday falls on 28 February in other years.
    ''' </summary>
    Friend Shared Function EnIntervaloCumpleano(ByVal Nacimiento As Date, ByVal Hoy As Date, ByVal DiasAntes As Integer, ByVal DiasDespues As Integer) As Boolean
        For Anio As Integer = Hoy.Year - 1 To Hoy.Year + 1
            ' AddYears moves the birth date by the year difference. For someone born on 30
            ' December 2000, with Hoy on 2 January 2025, the year 2024 gives 30 December 2024, and
            ' 5 days after it covers 2 January.
            Dim Cumpleano As Date = Nacimiento.Date.AddYears(Anio - Nacimiento.Year)
            If Hoy.Date >= Cumpleano.AddDays(-DiasAntes) AndAlso Hoy.Date <= Cumpleano.AddDays(DiasDespues) Then Return True
        Next
        Return False
    End Function

End Class
