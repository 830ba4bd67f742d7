Option Explicit On

''' <summary>
''' Applies prize draws to a paid sale: for each draw active now, it checks the conditions, creates
''' the tickets earned and prints one voucher per ticket.
''' </summary>
Public Class Sorteos
    'Propiedades
    Private DatosSorteos As New DataSet
    Private Formulario As Form
    Private FormActivo As Form
    'Metodos
    Public Sub BuscarSorteosAplicar(ByRef DatosDoc As DataSet, ByVal DatosCobro As DataSet, ByVal TotalCobrado As Decimal, ByVal FormEmisor As Form, ByVal FormularioActivo As Form)
        ' DatosDoc needs the header in Tables(0).Rows(0) and the lines in Tables(1), and
        ' DatosCobro needs payment lines in Tables(1). TotalCobrado is the amount every money rule
        ' is compared against.
        Try

            Formulario = FormEmisor
            FormActivo = FormularioActivo

            ' Active draws are fetched anew on each sale. A result without tables or rows ends the
            ' method with nothing printed.
            DatosSorteos = Ws.GetSorteosActivosSelectAll()

            If DatosSorteos.Tables.Count > 0 Then
                If DatosSorteos.Tables(0).Rows.Count > 0 Then

                    ' Server time decides the weekday and the draw window, and the same clock is
                    ' read again for the birthday checks.
                    Dim FechaActual As Date = Globales.GetServerTimeOrDefault()
                    Dim DiaActualNumero As Integer = CInt(FechaActual.DayOfWeek)
                    ' DayOfWeek runs from Sunday as 0 to Saturday as 6. The mapped name must be a
                    ' Boolean column of the draw row, and that column enables the draw on that
                    ' weekday.
                    Dim DiaActual As String = Globales.diccionarioDias.Item(DiaActualNumero)
                    '-------------------------------------------------------------
                    'Recorremos esta sorteos para buscar si cumplen con las condiciones
                    '-------------------------------------------------------------
                    For c = 0 To DatosSorteos.Tables(0).Rows.Count - 1
                        'Buscamos si el sorteo esta activo
                        'Tomamos la fecha del sistema y la comparamos con las fechas de inicio y fin del sorteo
                        Dim FechaInicio As Date = Convert.ToDateTime(DatosSorteos.Tables(0).Rows(c).Item("HoraInicio"))
                        Dim FechaFin As Date = Convert.ToDateTime(DatosSorteos.Tables(0).Rows(c).Item("HoraFin"))
                        '-------------------------------------------------------------
                        Dim ComparaInicio As Integer = 0
                        Dim ComparaFin As Integer = 0
                        Dim FechaAComparar As Date = Convert.ToDateTime(FechaActual)
                        '-------------------------------------------------------------
                        ComparaInicio = Date.Compare(FechaAComparar, FechaInicio)
                        ' Both comparisons are strict and include the time of day. The draw
                        ' applies only strictly between HoraInicio and HoraFin, so a sale at
                        ' exactly either instant does not qualify.
                        ComparaFin = Date.Compare(FechaAComparar, FechaFin)
                        '-------------------------------------------------------------
                        If DatosSorteos.Tables(0).Rows(c).Item(DiaActual) And (ComparaInicio > 0 And ComparaFin < 0) Then
                            'Buscamos las condiciones que debe cumplir el sorteo
                            Dim CantidadTicketGenerar As Integer = 0
                            ' CantidadTicketGenerar is set by reference inside the check. A True
                            ' result with a count of zero, such as a scale row with
                            ' CantidadTickets of zero, creates no ticket.
                            If CompruebaCondicines(CStr(DatosSorteos.Tables(0).Rows(c).Item("Codigo")), TotalCobrado, DatosDoc, DatosCobro, CantidadTicketGenerar) Then
                                'Paso por las codniciones del sorteo
                                'GENERAMOS EL NRO DE TICKET DEL SORTEO
                                If CantidadTicketGenerar > 0 Then
                                    For N As Integer = 0 To CantidadTicketGenerar - 1
                                        Dim NumeroTicketSorteo As String = "-1"

                                        ' Ticket creation is dated with the local machine date,
                                        ' while the draw window above was checked against server
                                        ' time. Each call creates one ticket, so a draw earning
                                        ' three tickets makes three calls and prints three
                                        ' vouchers.
                                        NumeroTicketSorteo = Ws.CreateTicketSorteoCodSorteo(CStr(DatosSorteos.Tables(0).Rows(c).Item("Codigo")), CStr(DatosDoc.Tables(0).Rows(0).Item("CodCliente")), CStr(DatosDoc.Tables(0).Rows(0).Item("NumFactura")), Date.Today)

                                        If IsNumeric(NumeroTicketSorteo) Then
                                            '//////////////////////////////////////////////////////////////////////////////////////
                                            'PASOS PARA IMPRIMIR EL VOUCHER
                                            '//////////////////////////////////////////////////////////////////////////////////////
                                            Dim DatosRecibosFidelizacion As New DataSet
                                            DatosRecibosFidelizacion.Tables.Add("DatosSorteo")
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("NroTicket", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("CodSorteo", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("NomSorteo", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("Mensaje", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("NumFactura", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("NumFacturaFiscal", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("CodCliente", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("NomCliente", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("Direccion", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("Telefono", GetType(String))
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Columns.Add("Correo", GetType(String))
                                            ' Each ticket gets its own one-row DataSet, so one
                                            ' voucher is printed per ticket.
                                            Dim DRowsFidelizacion As DataRow = DatosRecibosFidelizacion.Tables("DatosSorteo").NewRow()
                                            'RELLENAMOS EL RECIBO
                                            DRowsFidelizacion("NroTicket") = NumeroTicketSorteo
                                            DRowsFidelizacion("CodSorteo") = DatosSorteos.Tables(0).Rows(c).Item("Codigo")
                                            DRowsFidelizacion("NomSorteo") = DatosSorteos.Tables(0).Rows(c).Item("Descripcion")
                                            DRowsFidelizacion("Mensaje") = DatosSorteos.Tables(0).Rows(c).Item("Mensaje")
                                            DRowsFidelizacion("NumFactura") = DatosDoc.Tables(0).Rows(0).Item("NumFactura")
                                            DRowsFidelizacion("NumFacturaFiscal") = DatosDoc.Tables(0).Rows(0).Item("NumTicketFiscal")
                                            ' The voucher's CodCliente shows the document's Rif,
                                            ' whereas the ticket was registered above under the
                                            ' document's CodCliente.
                                            DRowsFidelizacion("CodCliente") = DatosDoc.Tables(0).Rows(0).Item("Rif")
                                            DRowsFidelizacion("NomCliente") = DatosDoc.Tables(0).Rows(0).Item("NomCliente")
                                            DRowsFidelizacion("Direccion") = DatosDoc.Tables(0).Rows(0).Item("Direccion")
                                            DRowsFidelizacion("Telefono") = DatosDoc.Tables(0).Rows(0).Item("Telefono")
                                            ' The e-mail is always read from the main form's text
                                            ' box, whichever form started the process.
                                            DRowsFidelizacion("Correo") = CType(Frm_Main.Txt_correo, TextBox).Text
                                            'AGREGAMOS EL RECIBO AL DATASET
                                            DatosRecibosFidelizacion.Tables("DatosSorteo").Rows.Add(DRowsFidelizacion)
                                            '///////////////////////////////////////////////////////////////////////////////////////
                                            'LLAMAMOS AL METODO PARA IMPRESION DEL VOUCHER
                                            ImprimirTicket(DatosRecibosFidelizacion)
                                            '//////////////////////////////////////////////////////////////////////////////////////
                                        Else
                                            ' Inside the ticket loop this Continue For moves on to
                                            ' the next ticket of the same draw, not to the next
                                            ' draw, and a ticket the service did not number gets
                                            ' no voucher.
                                            Continue For
                                        End If
                                    Next
                                End If
                                '------------------------------------
                            Else
                                'No Paso por las condiciones del sorteo
                                Continue For 'Pasamos al siguiente sorteo
                                '------------------------------------
                            End If
                        End If
                    Next
                End If
            End If
            '//////////////////////////////////////////////////////////////////////////////////////
        Catch ex As Exception
            ' Any exception from the services or the condition checks stops the search and is
            ' reported with a message. Tickets already created and printed for earlier draws stand,
            ' and later draws are not evaluated.
            FrmMensaje_SoloAceptar.Show("Error aplicando sorteos: " & ex.Message, Globales.msg_app_error)
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the draw passes every customer check and its Tipo rule, and sets how
    ''' many tickets to create. No condition tables, no condition row, or a Tipo outside 01 to 07
    ''' all return False.
    ''' </summary>
    Private Function CompruebaCondicines(ByVal CodSorteo As String, ByVal TotalCobrado As Decimal, ByVal DatosDoc As DataSet, ByVal DatosCobro As DataSet, ByRef CantidadTicketGenerar As Integer) As Boolean
        '---------------------------------------------------------------------------------------
        'Para que retorne verdadero el sorteo debe cumplir con todas las condiciones
        '---------------------------------------------------------------------------------------
        'Traemos los datos de la condicion
        Dim DatosCondiciones As New DataSet
        '-----------------------------------------------
        DatosCondiciones = Ws.GetSorteoSelectByCodigo(CodSorteo)
        '-----------------------------------------------
        If DatosCondiciones.Tables.Count > 0 Then
            If DatosCondiciones.Tables(0).Rows.Count > 0 Then
                '-----------------------------------------------
                'SI TODO FUERA CORRECTO Buscamos si el cliente debe ser fidelizado o si hay Fidelizados listados
                'Debemos verificar que tenga estas opcione marcads y tambien verificar si el cliente es fidelizado
                Dim EsClienteFidelizado As Boolean = False
                Dim DatosCliente As New DataSet
                ' Loyalty flag and customer data are loaded only when the emitting form is
                ' Frm_Main. From any other form the customer counts as not loyal and DatosCliente
                ' has no tables, so a draw with listed-loyalty, customer-type or birthday
                ' conditions is not granted.
                Dim Formname As String = Formulario.Name
                If Formname = Frm_Main.Name Then
                    '---------------------------------
                    EsClienteFidelizado = CBool(Frm_Main.DatosCliente.Tables(0).Rows(0).Item("Fidelizacion"))
                    ' A copy is taken so the checks read a snapshot of the main form's customer
                    ' data.
                    DatosCliente = Frm_Main.DatosCliente.Copy
                End If
                'Validamos si el sorteo es solo para clientes fidelizados y el cliente no es fidelizado
                If DatosCondiciones.Tables(0).Rows(0).Item("SoloClientesFidelizados") And EsClienteFidelizado = False Then Return False
                If DatosCliente.Tables.Count = 0 AndAlso (CBool(DatosCondiciones.Tables(0).Rows(0).Item("SoloFidelizacionListadas")) OrElse DatosCondiciones.Tables(0).Rows(0).Item("ListaTipoCliente") <> "" OrElse CBool(DatosCondiciones.Tables(0).Rows(0).Item("PorCumpleano"))) Then Return False
                'Validamos si el sorteo es solo para algunos fidelizados
                If CBool(DatosCondiciones.Tables(0).Rows(0).Item("SoloFidelizacionListadas")) Then
                    'Tenemos que verificar si ese cliente esta dentro de los listados
                    Dim CodClientesValidos As String = CStr(DatosCondiciones.Tables(0).Rows(0).Item("ListaCodFidelizacion"))
                    ' Codes are split on ";" and must match exactly, since spaces around
                    ' separators are not removed.
                    Dim ArrayCodClientesValidos As String() = Split(CodClientesValidos, ";")
                    'Vemos si el codigo de fidelizado esta en la lista de sorteados validos
                    If Not ArrayCodClientesValidos.Contains(CStr(DatosCliente.Tables(0).Rows(0).Item("CodFidelizacion"))) Then Return False
                End If
                'Unicamente si es requerido ser VIP y la lista esta en vacio es que debe darse esta cantidad de sorteos a todos los clientes
                If DatosCondiciones.Tables(0).Rows(0).Item("ListaTipoCliente") <> "" Then
                    'Verificamos si el tipo de cliente que esta realizando la compra es valido
                    Dim CodTipoClientesValidos As String = CStr(DatosCondiciones.Tables(0).Rows(0).Item("ListaTipoCliente"))
                    ' Reached only with a non-empty ListaTipoCliente; an empty list lets every
                    ' customer type through.
                    Dim ArrayCodTipoClientesValidos As String() = Split(CodTipoClientesValidos, ";")
                    'vemos si el el tipo de cliente esta en la lista de tipo de clientes validos
                    If Not ArrayCodTipoClientesValidos.Contains(CStr(DatosCliente.Tables(0).Rows(0).Item("TipoCliente"))) Then Return False
                End If
                'Validación para que sólo aplique a Vip--------------
                'valida por dia expirado del sistema
                If CBool(DatosCondiciones.Tables(0).Rows(0).Item("PorCumpleano")) = True Then
                    Dim FechaActual As Date = Globales.GetServerTimeOrDefault()

                    ' A null birth date cannot be cast to Date and raises an exception, which ends
                    ' the whole search in the caller.
                    Dim FechaNacimiento As Date = CType(DatosCliente.Tables(0).Rows(0).Item("FechaNacimiento"), Date)

                    Select Case UCase(DatosCondiciones.Tables(0).Rows(0).Item("PeriodoValidesCumpleano"))

                        Case "D" 'Dia
                            ' Day and month must both match, and the birth year is ignored.
                            If FechaNacimiento.Day <> FechaActual.Day OrElse FechaNacimiento.Month <> FechaActual.Month Then Return False

                        Case "S" 'Semana
                            Dim PrimerDiaSemana As DayOfWeek = DayOfWeek.Monday
                            ' Weeks run Monday to Sunday. Example: on a Sunday DayOfWeek is 0, and
                            ' 0 minus 1 is -1, plus 7 gives 6, so the week started on the Monday
                            ' six days earlier and ends today.
                            Dim DiasDesdeInicio As Integer = CInt(FechaActual.DayOfWeek) - CInt(PrimerDiaSemana)
                            If DiasDesdeInicio < 0 Then DiasDesdeInicio = DiasDesdeInicio + 7
                            Dim FechaInicioSemana As Date = FechaActual.AddDays(-DiasDesdeInicio).Date
                            Dim FechaFinSemana As Date = FechaInicioSemana.AddDays(6).Date
                            If Not Enumerable.Range(0, 7).Any(Function(d) FechaInicioSemana.AddDays(d).Month = FechaNacimiento.Month AndAlso FechaInicioSemana.AddDays(d).Day = FechaNacimiento.Day) Then Return False

                        Case "M" 'Mes
                            ' Only the month is compared, so any day of the birth month qualifies.
                            If FechaNacimiento.Month <> FechaActual.Month Then Return False

                        Case "I" 'Intervalo

                            'Valida si el cliente vip por cumpleaños se encuentra en el intervalo de dias extra antes o después
                            'Si no lo está, se salta el sorteo
                            If Not Promociones.EnIntervaloCumpleano(FechaNacimiento, FechaActual, CInt(DatosCondiciones.Tables(0).Rows(0).Item("IntervaloDiasAntesCumpleano")), CInt(DatosCondiciones.Tables(0).Rows(0).Item("IntervaloDiasDespuesCumpleano"))) Then Return False

                        Case Else
                            Return False
                    End Select
                End If

                'Buscamos si el documento cumple con la condicion requerida
                Select Case UCase(DatosCondiciones.Tables(0).Rows(0).Item("Tipo"))
                    ' Tipo decides how many tickets are earned, and a value outside 01 to 07
                    ' matches no case and returns False. Type 01 gives exactly one ticket when the
                    ' total reaches MontoMinimoCompra, the boundary included.
                    Case "01" 'Por monto general.
                        'Vemos si el monto minimo de la compra es igual o mayor al requerido
                        If Not TotalCobrado >= DatosCondiciones.Tables(0).Rows(0).Item("MontoMinimoCompra") Then
                            '---------------------------------------
                            Return False
                        Else
                            'El sorteo cumple con las condiciones y solo obtiene un boleto
                            CantidadTicketGenerar = 1
                            '-------------------------
                            Return True
                            '-------------------------
                        End If
                    Case "02" 'Por articulo(s).
                        'Verificamos si existe al menos un articulo en la validacion de sorteo y si existe buscamos si en el documento están todos los artitulos

                        'AQUI TENEMOS QUE COMPARAR LA CANTIDAD EXACTA DE CADA UNA DE LAS LINEAS
                        If DatosCondiciones.Tables(1).Rows.Count > 0 Then
                            'Verificamos si todos los articulos de la lista existen en el documento

                            ' ----------------------------------- REALIZA LA BUSQUEDA CON Y SIN LA CLOUSULA CANTIDAD, DADO QUE ES POSIBLE QUE EN DIFERNTES LINEAS EXISTA EL MISMO ARTICULO 

                            '-------------------------------------------------------------
                            'VERIFICA SI EXISTEN ARTICULOS NO OPCIONALES
                            Dim NoOpcional As Boolean = False
                            ' The filter string becomes "NoOpcional=True", which DataTable.Select
                            ' evaluates against the Boolean column.
                            Dim ArticulosListadosNoOpc() As DataRow = DatosCondiciones.Tables(1).Select(String.Format("NoOpcional={0}", True))
                            If ArticulosListadosNoOpc.Length > 0 Then

                                'Cantidad
                                Dim consulta = From Row1 In DatosDoc.Tables(1)
                                               Join Row2 In ArticulosListadosNoOpc
                                               On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                               Where Row1.Field(Of Decimal)("Cantidad") >= Row2.Field(Of Decimal)("Cantidad")
                                               Select Row1

                                ' The join yields one entry per document line that carries a
                                ' listed article with at least the listed Cantidad. The quantity
                                ' is therefore checked per line, and quantities on separate lines
                                ' of the same article are not added up.
                                Dim arrayArticulos() As DataRow = consulta.ToArray()

                                ' Distinct matching articles are counted against the distinct listed
                                ' required articles.
                                If ArticulosDistintos(arrayArticulos) < ArticulosDistintos(ArticulosListadosNoOpc) Then
                                    NoOpcional = False
                                Else
                                    NoOpcional = True
                                End If
                            End If

                            'VERIFICA SI EXISTEN ARTICULOS OPCIONALES
                            Dim ArticulosListadosOpc() As DataRow = DatosCondiciones.Tables(1).Select(String.Format("NoOpcional={0}", False))

                            If ArticulosListadosOpc.Length > 0 AndAlso ArticulosListadosNoOpc.Length = 0 Then
                                'Cantidad
                                Dim consulta As IEnumerable(Of DataRow) = From Row1 In DatosDoc.Tables(1)
                                                                          Join Row2 In ArticulosListadosOpc
                                                                          On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                                                          Where Row1.Field(Of Decimal)("Cantidad") >= Row2.Field(Of Decimal)("Cantidad")
                                                                          Select Row1


                                'LA CONDICION OPCIONAL SOLO OBLIGA A LA EXISTENCIA DEL PRODUCTO
                                Dim arrayArticulos() As DataRow = consulta.ToArray()
                                If arrayArticulos.Length > 0 Then
                                    NoOpcional = True
                                Else
                                    NoOpcional = False
                                End If

                            End If
                            'Aqui tiene cada punto extra que gana
                            'siempre un punto
                            CantidadTicketGenerar = 1
                            'Indicamos si cumple la condiciones
                            Return NoOpcional
                        Else
                            ' Type 02 without any listed article never applies.
                            Return False
                        End If
                    Case "03" 'Por cada X monto de compra.
                        'Verificamos si el total es mayor al establecido y obtenemos la cantidad de puntos
                        If TotalCobrado >= DatosCondiciones.Tables(0).Rows(0).Item("PorCadaMontoCompra") Then
                            ' Tickets are whole multiples of PorCadaMontoCompra, and fractions are
                            ' dropped. Example: a total of 250 with 100 per ticket gives 2.5,
                            ' truncated to 2 tickets.
                            Dim veces As Integer = CInt(Math.Truncate(TotalCobrado / DatosCondiciones.Tables(0).Rows(0).Item("PorCadaMontoCompra")))
                            'Las veces que puede ganar es un punto por cada que cumpla la condicion
                            CantidadTicketGenerar = veces
                            Return True
                        Else
                            Return False
                        End If
                    Case "04" 'Por monto en escala tipo imagen adjunta.
                        Dim CantTicketEncontrados As Boolean = False
                        'Se valida si existen datos en la tabla 2
                        If DatosCondiciones.Tables(2).Rows.Count > 0 Then
                            '¿Buscamos la fila donde se cumpla con la condicion del monto del total cobrado?
                            'OK ENTONCES DEBE VALIDAR PRIMERO LA ESCALA MAXIMA
                            'Recorremos los montos de la escala comparandolos con el monto cobrado
                            For N As Integer = DatosCondiciones.Tables(2).Rows.Count - 1 To 0 Step -1
                                ' Scale rows are read from last to first, and the first row whose
                                ' Monto does not exceed the total wins, so the rows must come in
                                ' ascending Monto order. Example: steps of 100 for 1, 500 for 3
                                ' and 1000 for 5 tickets, with a total of 600, give 3 tickets; a
                                ' total of 80 matches no row and the draw is skipped.
                                If TotalCobrado >= DatosCondiciones.Tables(2).Rows(N).Item("Monto") Then
                                    'Buscamos la cantidad de tickets que le corresponden
                                    CantidadTicketGenerar = CInt(DatosCondiciones.Tables(2).Rows(N).Item("CantidadTickets"))
                                    CantTicketEncontrados = True
                                    Exit For
                                Else
                                    CantTicketEncontrados = False
                                    Continue For
                                End If
                            Next
                            Return CantTicketEncontrados
                        Else
                            Return False
                        End If
                    Case "05" 'Por metodo o medio de pago. 'tipo de credito 'revisar la tabla cobro 'revisar la tabla cob 'formapagod
                        'Recorremos los recibos de pagos del documento validando si existen las formas de pagos requeridas para el sorteo
                        Dim FormasPagoDoc As String() = Split(CStr(DatosCondiciones.Tables(0).Rows(0).Item("ListaFormasDePago")), ";")
                        ' Type 05 needs just one payment line in DatosCobro.Tables(1) whose
                        ' TipoCobro is in ListaFormasDePago. It gives one ticket no matter how
                        ' many lines match.
                        If Not DatosCobro.Tables(1).AsEnumerable.Any(Function(fila) FormasPagoDoc.Contains(fila("TipoCobro").ToString())) Then
                            Return False
                        Else
                            CantidadTicketGenerar = 1
                            Return True
                        End If
                    ' Type 06 first requires MontoMinimoCompra, then applies article checks
                    ' like Type 02 and gives one ticket.
                    Case "06" 'Por monto minimo de articuos.
                        'Verificamos si el total es mayor al establecido y obtenemos la cantidad de puntos
                        If Not TotalCobrado >= DatosCondiciones.Tables(0).Rows(0).Item("MontoMinimoCompra") Then
                            Return False
                        Else
                            'VERDADERO  - SUMAR PUNTOS XQ CUMPLE CON LA CONDICION
                            'las veces que cumplió con la condicion
                            '--------------------------------------------------
                            'AQUI TENEMOS QUE COMPARAR LA CANTIDAD EXACTA DE CADA UNA DE LAS LINEAS
                            If DatosCondiciones.Tables(1).Rows.Count > 0 Then
                                'Verificamos si todos los articulos de la lista existen en el documento
                                Dim NoOpcional As Boolean = False
                                Dim ArticulosListadosNoOpc() As DataRow = DatosCondiciones.Tables(1).Select(String.Format("NoOpcional={0}", True))
                                If ArticulosListadosNoOpc.Length > 0 Then
                                    'Cantidad
                                    Dim consulta = From Row1 In DatosDoc.Tables(1)
                                                   Join Row2 In ArticulosListadosNoOpc
                                                   On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                                   Where Row1.Field(Of Decimal)("Cantidad") >= Row2.Field(Of Decimal)("Cantidad")
                                                   Select Row1

                                    Dim arrayArticulos() As DataRow = consulta.ToArray()

                                    If ArticulosDistintos(arrayArticulos) < ArticulosDistintos(ArticulosListadosNoOpc) Then
                                        NoOpcional = False
                                    Else
                                        NoOpcional = True
                                    End If
                                End If

                                'VERIFICA SI EXISTEN ARTICULOS OPCIONALES
                                Dim ArticulosListadosOpc() As DataRow = DatosCondiciones.Tables(1).Select(String.Format("NoOpcional={0}", False))

                                If ArticulosListadosOpc.Length > 0 AndAlso ArticulosListadosNoOpc.Length = 0 Then
                                    'Cantidad
                                    Dim consulta As IEnumerable(Of DataRow) = From Row1 In DatosDoc.Tables(1)
                                                                              Join Row2 In ArticulosListadosOpc
                                                                              On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                                                              Where Row1.Field(Of Decimal)("Cantidad") >= Row2.Field(Of Decimal)("Cantidad")
                                                                              Select Row1


                                    'LA CONDICION OPCIONAL SOLO OBLIGA A LA EXISTENCIA DEL PRODUCTO
                                    Dim arrayArticulos() As DataRow = consulta.ToArray()
                                    If arrayArticulos.Length > 0 Then
                                        NoOpcional = True
                                    Else
                                        NoOpcional = False
                                    End If

                                End If
                                'Aqui tiene cada punto extra que gana
                                'siempre un punto
                                CantidadTicketGenerar = 1
                                'Indicamos si cumple la condiciones
                                Return NoOpcional
                            Else
                                'EL CAMPO NO TIENE CONDICION DE ARTICULOS
                                Return False
                            End If
                        End If

                    Case "07" 'Por cantidad de articulos
                        'Verificamos si el total es mayor al establecido y obtenemos la cantidad de puntos
                        If Not TotalCobrado >= DatosCondiciones.Tables(0).Rows(0).Item("MontoMinimoCompra") Then
                            Return False
                        Else
                            'VERDADERO  - SUMAR PUNTOS XQ CUMPLE CON LA CONDICION
                            'las veces que cumplió con la condicion
                            '--------------------------------------------------
                            'AQUI TENEMOS QUE COMPARAR LA CANTIDAD EXACTA DE CADA UNA DE LAS LINEAS
                            If DatosCondiciones.Tables(1).Rows.Count > 0 Then
                                'Verificamos si todos los articulos de la lista existen en el documento
                                Dim NoOpcional As Boolean = False
                                ' Unlike Types 02 and 06, required articles here are matched by
                                ' code only, with no quantity minimum.
                                Dim ArticulosListadosNoOpc() As DataRow = DatosCondiciones.Tables(1).Select(String.Format("NoOpcional={0}", True))
                                If ArticulosListadosNoOpc.Length > 0 Then
                                    'Cantidad
                                    Dim consulta = From Row1 In DatosDoc.Tables(1)
                                                   Join Row2 In ArticulosListadosNoOpc
                                                   On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                                   Select Row1

                                    Dim arrayArticulos() As DataRow = consulta.ToArray()

                                    If ArticulosDistintos(arrayArticulos) < ArticulosDistintos(ArticulosListadosNoOpc) Then
                                        NoOpcional = False
                                    Else
                                        NoOpcional = True
                                    End If
                                End If

                                '-------------------------------------
                                Dim consulta1 = From Row1 In DatosDoc.Tables(1)
                                                Join Row2 In DatosCondiciones.Tables(1)
                                                On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                                Select Row1
                                ' Sums Cantidad over every document line whose article appears
                                ' anywhere in the condition list, optional or not. Example: a line
                                ' of A with 2 and a line of B with 3, both listed, give 5, which
                                ' is compared with CantArtMinimoCompra.
                                Dim TotalArticulos As Decimal = consulta1.Sum(Function(row1) row1.Field(Of Decimal)("Cantidad"))
                                '-------------------------------------
                                If TotalArticulos >= DatosCondiciones.Tables(0).Rows(0).Item("CantArtMinimoCompra") AndAlso (ArticulosListadosNoOpc.Length = 0 OrElse NoOpcional) Then
                                    'Tenemos que sumar 1
                                    NoOpcional = True
                                Else
                                    NoOpcional = False
                                End If
                                'Aqui tiene cada punto extra que gana
                                'siempre un punto
                                CantidadTicketGenerar = 1
                                'Indicamos si cumple la condiciones
                                Return NoOpcional
                            Else
                                'EL CAMPO NO TIENE CONDICION DE ARTICULOS
                                Return False
                            End If
                        End If
                End Select
            Else
                'No se Encontraron Condiciones para el Sorteo
                Return False
            End If
        Else
            'No se Pudo Obtener las Condiciones del Sorteo
            Return False
        End If
    End Function
    ''' <summary>
    ''' Prints one draw voucher on the device set in ConfigCaja. Failures are reported with a
    ''' message and are never thrown to the caller.
    ''' </summary>
    Public Sub ImprimirTicket(ByVal DatosTicket As DataSet)
        Try
            Dim MetodoImprimir As String = ""

            ' The setting is trimmed and upper-cased, so "1", "2" or "fiscal" select the fiscal
            ' printer and "3", "4" or "ticket" the ticket printer. Any other value prints nothing
            ' and returns without closing the splash.
            Select Case Globales.ConfigCaja.TipoImpresoraVoucher.Trim.ToUpper
                Case "1", "2", "Fiscal".ToUpper
                    MetodoImprimir = "Fiscal"
                Case "3", "4", "Ticket".ToUpper
                    MetodoImprimir = "Ticket"
                Case Else
                    Return
            End Select

            Select Case UCase(MetodoImprimir)
                Case UCase("Fiscal")
                    ' Model names are compared upper-cased, and an unknown model prints nothing.
                    Dim temModeloFiscal As String = UCase(Globales.ConfigCaja.ModeloImpresora)

                    Select Case temModeloFiscal
                        Case UCase("Factory HKA")
                            'Cierre de Puerto
                            Try
                                ' The port is closed first, ignoring errors, so opening starts
                                ' from a closed port.
                                ImpresionHKA.CerrarPuertoFHKA()
                            Catch ex As Exception
                            End Try
                            If ImpresionHKA.AbrirPuertoFHKA(Globales.ConfigCaja.PuertoImpresora) Then

                                Dim statusprinter As Integer = 0
                                Dim error_printer As Integer = 0
                                Dim msg_error As String = ""

                                Dim estado As Boolean = ImpresionHKA.ValidarStatus(statusprinter, error_printer)
                                If estado Then
                                    Dim ImprimioVoucher As Boolean = ImpresionHKA.TicketSorteo(DatosTicket)

                                    If Not ImprimioVoucher Then
                                        FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir el voucher", "Información del Sistema")
                                    End If
                                    '----------------------------------------------------------------------------------------
                                    'Cerramos el Puerto
                                    ImpresionHKA.CerrarPuertoFHKA()
                                Else 'Caso para error de impresora 
                                    ' The status and error codes given to ValidarStatus are the
                                    ' ones turned into text here.
                                    msg_error = ImpresionHKA.ErrorPrinter(statusprinter, error_printer)
                                    Try
                                        ' The splash is closed before the message box is shown,
                                        ' and both happen before the port is closed and the method
                                        ' returns.
                                        Globales.CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & ControlChars.NewLine & msg_error, "Información del sistema")
                                    ImpresionHKA.CerrarPuertoFHKA()
                                    Return
                                End If
                            Else 'Caso para error de impresora 
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", Globales.msg_app_error)
                                Return
                            End If

                        Case UCase("VMAX")
                            Try
                                ImpresionVMAX.CerrarpuertoVMAX()
                            Catch ex As Exception
                            End Try

                            ' If the VMAX port does not open, no message is shown and the voucher
                            ' is skipped.
                            If ImpresionVMAX.AbrirpuertoVMAX(Globales.ConfigCaja.PuertoImpresora) = ImpresionVMAX.statusOpen.Success Then
                                Dim EstatusVoucher As Boolean = ImpresionVMAX.TicketSorteo(DatosTicket)
                                If EstatusVoucher Then
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                Else
                                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", Globales.msg_app_error)
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                End If
                            End If

                        Case UCase("Desarrollos PNP")
                            '----------------------------------------------------------------
                            'CAMPOS PARA EL MANEJO DE CONTROLES ERRORES DE IMPRESORAS
                            '----------------------------------------------------------------

                            While ImpresionPNP.AbrirpuertoPNP(Globales.ConfigCaja.PuertoImpresora)
                                Dim EstatusVoucher As Boolean = ImpresionPNP.TicketSorteo(DatosTicket)
                                If EstatusVoucher Then
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Exit While
                                Else
                                    Dim opcionContinuar As Integer = FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL VOUCHER CORRECTAMENTE?", "Información del Sistema", "Aceptar", "Cancelar")
                                    If opcionContinuar = Windows.Forms.DialogResult.OK Then
                                        ImpresionPNP.CerrarpuertoPNP()
                                        Exit While
                                    Else
                                        ImpresionPNP.CerrarpuertoPNP()
                                        Continue While
                                    End If
                                End If
                            End While

                        ' TORBEVO prints no voucher.
                        Case UCase("TORBEVO")

                        Case UCase("BemaTech")

                            Try
                                ImpresionBemaTech.CerrarPuertoBemaTech()
                            Catch ex As Exception
                            End Try

                            If ImpresionBemaTech.AbrirPuertoBemaTech(Globales.ConfigCaja.PuertoImpresora) Then
                                Dim EstatusVoucher As Boolean = ImpresionBemaTech.TicketSorteo(DatosTicket)
                                If EstatusVoucher Then
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                Else
                                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", Globales.msg_app_error)
                                    ImpresionBemaTech.CerrarPuertoBemaTech()
                                End If
                            Else 'Caso para error de impresora 
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", Globales.msg_app_error)
                                Return
                            End If

                        Case UCase("AEG")
                            ' AEG is called without opening or closing a port here.
                            Dim EstatusVoucher As Boolean = ImpresionAEG.TicketSorteo(DatosTicket)
                            If EstatusVoucher Then
                                'INTENTA IMPRIMIR Y SI NO LOGRA IMPRIMIR SALTE DE LA IMPRESION
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                                FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", Globales.msg_app_error)
                                Return
                            End If
                    End Select

                Case UCase("Ticket")
                    Try
                        Dim FormVoucher As New Frm_PrintDocTicket
                        ' The form receives a copy of the voucher data.
                        FormVoucher.DatosImpresion = DatosTicket.Copy
                        FormVoucher.Caso = "Sorteo"
                        FormVoucher.tempMensajeVoucher = ""

                        FormVoucher.TopMost = True
                        FormVoucher.StartPosition = FormStartPosition.Manual
                        Dim TareaPantalla As Rectangle = Screen.GetWorkingArea(Frm_Main)
                        ' Places the form at the bottom-left of the working area of the screen
                        ' showing Frm_Main, 5 pixels past its left edge. ShowDialog blocks until
                        ' the form closes, so vouchers print one at a time.
                        FormVoucher.Location = New Point(TareaPantalla.Left - 5, TareaPantalla.Bottom - FormVoucher.Height)
                        FormVoucher.ShowDialog()
                    Catch ex As Exception
                        FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", Globales.msg_app_error)
                    End Try
            End Select
            '-------------------------------------------------
            'CERRAR SPLAH EN CASO DE ABRIRLO EN CASO CONTRARIO NO NO REALIZARA NADA
            Try
                ' Runs after every printer branch that did not return early, and any error closing
                ' the splash is ignored.
                Globales.CerrarSplashRobusto()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Err.Description carries the message of the caught exception.
            FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher: " & Err.Description, Globales.msg_app_error)
        End Try
    End Sub


    ''' <summary>How many different articles the rows name, whatever lines repeat one.</summary>
    Private Shared Function ArticulosDistintos(ByVal Filas As DataRow()) As Integer
        Return Filas.Select(Function(r) r.Field(Of String)("CodArticulo")).Distinct().Count()
    End Function

End Class
