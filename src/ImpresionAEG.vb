' Drives a fiscal printer that takes arrays of JSON commands. It prints invoices, credit and debit
' notes, non-fiscal vouchers and tickets, and X and Z reports, and it can query or program the
' device. Each print method fills a List or JArray with small private Ojt objects, each
' serializing to a "cmd" and a "data" field, in the order the printer must receive them: header,
' items, subtotal, payments, footer and closing command. The whole array is sent at once through
' EnviarAImpresoraPorRed or EnviarAImpresoraPorUSB, chosen by Globales.ConfigCaja.ImpresoraPorRed,
' and both return an empty JArray on timeout or failure. The reply array goes to one of the
' Procesar or Extraer helpers, which turn the first non-zero code into a string starting with
' "ERROR:" that callers test for, while the serial path shares one port and one reply buffer
' between the sending thread and the DataReceived handler.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO.Ports
Imports System.IO
Imports MimeKit.Encodings

''' <summary>
''' Every member is Shared, so there is no per-instance state; the only mutable state kept here is
''' the serial port, its reply buffer and the reception flag, while settings and counters live in
''' Globales.
''' </summary>
Public Class ImpresionAEG
#Region "Enumeracion"
    ''' <summary>
    ''' Each member selects the status code that OjtExtraerInformacion.DataExtraccion puts in a
    ''' StaInf request; the enum values start at 0 and are never sent themselves, only the mapped
    ''' string reaches the printer.
    ''' </summary>
    Enum TipoInfoExtraccion
        FechaHora
        SerialImpresora
        RifImpresora
        UltimoNroFactura
        UltimoNroNotaCredito
        UltimoNroNotaDebito
        UltimoReporteZ
        ULtimoReporteX
        UltimoNroDocNoFiscal
        SubTotalVentasDia
        CantidadFacturasDia
        TiempoPrimeraFacturaDia
        UltimoComandoEnviado
        EstatusImpresora      '0,1,2,3,4,5
        MemoriaFiscalDisponible
        MemoriaAuditoriaDisponible
        MediosDePagoDelDia ' "Efectivo", "Cheque", "Tarjeta", "Transferencia" y "Divisas
        ImpuestosAcumuladosDelDia ' jArray de IVA, impuestos
        EncabezadosFijos
        PiesDePaginaFijos
    End Enum
    ''' <summary>
    ''' Selects the tipoRe string of a reimRep request; as with TipoInfoExtraccion, the numeric
    ''' value of the member is never serialized.
    ''' </summary>
    Enum TipoReimpresion
        Factura
        Nota_Credito
        Nota_Debito
        Documento_No_Fiscal
        Reporte_Z
        Reporte_X
    End Enum
    ''' <summary>
    ''' Numbered from 1 because the value itself is serialized as the subtotal command's data, and
    ''' OjtSubTotal rejects anything outside 1 to 4. The print methods here use only 1, plain
    ''' totalling, and 3, a percentage discount on the whole document.
    ''' </summary>
    Enum TipoOperacionSubtotal
        TotalizarSegunImpuesto = 1 'Totaliza el ticket en cada impuesto
        AnulacionFactura
        DescuentoTotalPorcentaje
        RecargoTotalPorcentaje
    End Enum
    ''' <summary>
    ''' Serialized as the imp number of an item line, 1 to 5. The print methods pick General,
    ''' Reducido or Adicional by comparing a line's PorcImpuesto with the configured rates and fall
    ''' back to Exento, so Percibido is never chosen by them.
    ''' </summary>
    Enum TipoImpuesto
        Exento = 1
        General
        Reducido
        Adicional
        Percibido
    End Enum
    ''' <summary>
    ''' The numbers 1 to 16 are the payment slots sent as tipo in fpa commands, and
    ''' ProgramarMediosDePago names the slots in this same order. Counting from Efectivo = 1, Cheque
    ''' is 5 (the literal 5 used in ImprimirFacturaAEG), OtrasFormasDePago 9, Retencion 10,
    ''' TransferenciaInterNacional 14 and Divisas5 15.
    ''' </summary>
    Enum TipoFormaPago
        Efectivo = 1
        TarjetaCreditoDebito
        TransferencioPagoMovil
        PagoNC_Anticipo
        Cheque
        GiftCard
        Wallet
        BioPago
        OtrasFormasDePago
        Retencion
        Dolares
        Euros
        PesosColombianos
        TransferenciaInterNacional
        Divisas5
        Divisas6
    End Enum
    ''' <summary>
    ''' Position of the readable text of a barcode, serialized as 1 to 3 and range-checked by the
    ''' leyen setter of DataCodBarra.
    ''' </summary>
    Enum TipoLeyenda
        Sin_Leyenda = 1
        Leyenda_Superior
        Leyenda_Inferior
    End Enum
    ''' <summary>
    ''' Chooses the text command of a non-fiscal line; OjtTextoDocNoFiscal maps each of the twelve
    ''' members to its own command name, so the enum's numeric value never reaches the printer.
    ''' </summary>
    Enum TipoFormatoDNF
        Normal_Izquierda
        Normal_Centro
        Negrita_Izquierda
        Negrita_Centro
        Normal_DobleAncho_Izquierda
        Normal_DobleAncho_Centro
        Normal_DobleAlto_Izquierda
        Normal_DobleAlto_Centro
        Negrita_DobleAncho_Izquierda
        Negrita_DobleAncho_Centro
        Negrita_DobleAlto_Izquierda
        Negrita_DobleAlto_Centro
    End Enum
#End Region
    ''' <summary>
    ''' Gives the meaning of a reply's code field, where 0 is success. The keys are not contiguous
    ''' (0 to 6, 16 to 28, 32 to 42, then 48, 69 and 80), so every parser tests ContainsKey first
    ''' and reports a code that is not listed as undocumented.
    ''' </summary>
    Public Shared ReadOnly ErroresFiscales As New Dictionary(Of Integer, String) From {
        {0, "Comando Recibido Sin Errores"},
        {1, "Error en la Trama: JSON Incompleto (falta {} o [])"},
        {2, "Error en el JSON: Dato incompleto o no adecuado (ej. falta comillas)"},
        {3, "Error en el JSON: JSON vacío o valor de campo vacío"},
        {4, "Error interno: Memoria Insuficiente (JSON muy grande)"},
        {5, "Error: Comando desconocido (cmd no reconocido)"},
        {6, "Error Desconocido"},
        {16, "Error de Lógica: No se encontró 'cmd' en el JSON"},
        {17, "Error de Lógica: Comando fuera de secuencia"},
        {18, "Comando Rx incompleto"},
        {19, "Error: Se recibió la palabra prohibida TOTAL o FACTURA"},
        {20, "Error: Datos vacíos o no válidos (faltantes o en blanco)"},
        {21, "Error: Dato inválido (fuera de rango o no es un número)"},
        {22, "Error: Faltan campos obligatorios (ej. Impuestos)"},
        {23, "Error: Overflow en multiplicación de Producto x Cantidad"},
        {24, "Error: Overflow por Total de Factura"},
        {25, "Error: Total de factura igual a 0"},
        {26, "Tasa de Impuesto Inválida (fuera de rango)"},
        {27, "No se aceptan más formas de pago"},
        {28, "Forma de pago incompleta"},
        {32, "Error en la Memoria Fiscal"},
        {33, "Error en la Memoria de Auditoría"},
        {34, "Error de RTC del módulo Fiscal (Reloj tiempo real)"},
        {35, "Error de Memoria de Trabajo"},
        {36, "Error de Memoria RAM Interna"},
        {37, "Error de Configuración (ej. falta configurar impuestos o pagos)"},
        {38, "Memoria Fiscal próxima a agotarse"},
        {39, "Memoria de Auditoría próxima a agotarse"},
        {40, "Memoria Fiscal Agotada"},
        {41, "Memoria de Auditoría Agotada"},
        {42, "Fecha Inválida (fecha retrasada a la permitida)"},
        {48, "Índice de reimpresión de documentos no válido"},
        {69, "Impresora Bloqueada por Fecha de Corte de Pago (Diríjase al Distribuidor)"},
        {80, "Error: Falta papel o tapa abierta"}
     }

    ''' <summary>
    ''' Maps the value returned for a StaPtr query to a message. ValidarStatus accepts only 1 and
    ''' shows the text for the others; a value absent from this table, such as 7, makes its lookup
    ''' throw, so ValidarStatus returns False without showing anything.
    ''' </summary>
    Public Shared ReadOnly EstatusImpresora As New Dictionary(Of Integer, String) From {
        {1, "Impresora Desocupada"},
        {2, "Impresora Procesando Factura Fiscal"},
        {3, "Impresora Procesando Nota Credito"},
        {4, "Impresora Procesando Nota Debito"},
        {5, "Impresora Procesando Reporte Z"},
        {6, "Impresora Procesando Documento No Fiscal"},
        {8, "Impresora Apagada"}
     }
#Region "ObjetoJson"
    ''' <summary>
    ''' Header block of a fiscal invoice, serialized by Json.NET as
    ''' {"cmd":"cliF","data":{"rifCI":...,"razSoc":[...],"LineAd":[...]}}. Property names are sent
    ''' exactly as written, so renaming a property changes the wire format the printer parses;
    ''' razSoc carries the name lines and LineAd the extra header lines.
    ''' </summary>
    Private Class OjtCliente
        Public ReadOnly Property cmd As String = "cliF"
        Public Property data() As New DataCliente
        Public Class DataCliente
            Public Property rifCI As String
            Public Property razSoc As List(Of String)
            Public Property LineAd As List(Of String)
            Public Sub New()
                rifCI = ""
                razSoc = New List(Of String)
                LineAd = New List(Of String)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Number of the invoice a credit or debit note refers to. Only "ND", in any case, gives the
    ''' debit command; every other type, including "F", produces nroFacNC.
    ''' </summary>
    Private Class OjtNumFactAfectada
        Public ReadOnly Property cmd As String
        Public Property data As Integer = 0
        Public Sub New(Optional tipoDoc As String = "NC")
            Select Case tipoDoc.ToUpper
                Case "ND" : cmd = "nroFacND"
                Case Else : cmd = "nroFacNC"
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' Date of the referenced invoice sent as text; the note printers fill it in dd/MM/yyyy form,
    ''' with the same ND-or-else-NC choice of command.
    ''' </summary>
    Private Class OjtFechaFactAfectada
        Public ReadOnly Property cmd As String
        Public Property data As String = ""
        Public Sub New(Optional tipoDoc As String = "NC")
            Select Case tipoDoc.ToUpper
                Case "ND" : cmd = "fechFacND"
                Case Else : cmd = "fechFacNC"
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' Serial of the fiscal printer that issued the referenced document, with the same
    ''' ND-or-else-NC choice of command as the other reference commands.
    ''' </summary>
    Private Class OjtSerialImpresoraFactAfectada
        Public ReadOnly Property cmd As String
        Public Property data As String = ""
        Public Sub New(Optional tipoDoc As String = "NC")
            Select Case tipoDoc.ToUpper
                Case "ND" : cmd = "conSerND"
                Case Else : cmd = "conSerNC"
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' Customer tax id of the referenced document. The parameterless constructor leaves cmd as
    ''' Nothing, so the note printers pass the document type to reach the second constructor and get
    ''' rifCiNC or rifCiND.
    ''' </summary>
    Private Class OjtRifFactAfectada
        Public ReadOnly Property cmd As String
        Public Property data As String = ""
        Public Sub New()
        End Sub
        Public Sub New(Optional tipoDoc As String = "NC")
            Select Case tipoDoc.ToUpper
                Case "ND" : cmd = "rifCiND"
                Case Else : cmd = "rifCiNC"
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Name and extra lines of a note's customer block. Unlike OjtCliente, its data has no rifCI,
    ''' because the notes send the tax id in its own rifCi command just before this one.
    ''' </summary>
    Private Class OjtRazonSocialFactAfectada
        Public ReadOnly Property cmd As String
        Public Property data() As DataCliente
        Public Sub New(Optional tipoDoc As String = "NC")
            Select Case tipoDoc.ToUpper
                Case "ND" : cmd = "razSocND"
                Case Else : cmd = "razSocNC"
            End Select
            data = New DataCliente
        End Sub
        Public Class DataCliente
            Public Property razSoc As List(Of String)
            Public Property LineAd As List(Of String)
            Public Sub New()
                razSoc = New List(Of String)
                LineAd = New List(Of String)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' One sale line of a document. "NC" and "ND" pick the note commands, and any other type,
    ''' including the default "F", gives proF.
    ''' </summary>
    Private Class OjtArticulo
        Public ReadOnly Property cmd As String
        Public Property data As DataArticulo
        Public Sub New(Optional tipoDoc As String = "F")
            Select Case tipoDoc.ToUpper
                Case "NC" : cmd = "prodNC"
                Case "ND" : cmd = "prodND"
                Case Else : cmd = "proF"
            End Select
            data = New DataArticulo
        End Sub
        ''' <summary>
        ''' pre and cant are fixed-point integers: callers scale the price by 100 and the quantity
        ''' by 1000 through FormatearAEnteroFiscal, so the defaults 100 and 1000 stand for a price
        ''' of 1.00 and a quantity of 1.000. des01 to des03 are the up to three text lines printed
        ''' for the item.
        ''' </summary>
        Public Class DataArticulo
            Private _imp As TipoImpuesto = TipoImpuesto.General
            Public Property imp() As TipoImpuesto
                Get
                    Return _imp
                End Get
                Set(value As TipoImpuesto)
                    ' Checking in the setter makes a bad tax type fail while the object is being
                    ' built, before anything is sent; in the print methods that exception is
                    ' caught and the document returns False with nothing printed.
                    If value < TipoImpuesto.Exento OrElse value > TipoImpuesto.Percibido Then
                        Throw New ArgumentOutOfRangeException("imp", "El valor debe estar entre 1 y 5 según la documentación fiscal.")
                    End If
                    _imp = value
                End Set
            End Property
            Public Property pre As Integer = 100 'p1
            Public Property cant As Integer = 1000 'p2
            Public Property des01 As String = ""
            Public Property des02 As String = ""
            Public Property des03 As String = ""
        End Class
    End Class
    ''' <summary>
    ''' Carries the same fields and tax check as OjtArticulo, under the anuPoF, anuPoNC or anuPoND
    ''' command chosen by document type.
    ''' </summary>
    Private Class OjtAnulacionArticulo
        Public ReadOnly Property cmd As String
        Public Property data() As DataArticulo
        Public Sub New(Optional tipoDoc As String = "F")
            Select Case tipoDoc.ToUpper
                Case "NC" : cmd = "anuPoNC"
                Case "ND" : cmd = "anuPoND"
                Case Else : cmd = "anuPoF"
            End Select
            data = New DataArticulo
        End Sub
        Public Class DataArticulo
            Private _imp As TipoImpuesto = TipoImpuesto.General
            Public Property imp() As TipoImpuesto
                Get
                    Return _imp
                End Get
                Set(value As TipoImpuesto)
                    If value < TipoImpuesto.Exento OrElse value > TipoImpuesto.Percibido Then
                        Throw New ArgumentOutOfRangeException("imp", "El valor debe estar entre 1 y 5 según la documentación fiscal.")
                    End If
                    _imp = value
                End Set
            End Property
            Public Property pre As Integer = 100 'p1
            Public Property cant As Integer = 1000 'p2
            Public Property des01 As String = ""
            Public Property des02 As String = ""
            Public Property des03 As String = ""
        End Class

    End Class

    ''' <summary>
    ''' The callers send it right after the item line it belongs to. The command is built from a
    ''' prefix and a suffix: desPo for a percentage or desMo for an amount, then NC, ND or F, so
    ''' (False, "nc") yields desMoNC and (False) alone yields desMoF.
    ''' </summary>
    Private Class OjtDescuentoArt
        Public ReadOnly Property cmd As String
        Public Property data As Integer = 0
        Public Sub New(esPorcentaje As Boolean, Optional tipoDoc As String = "F")
            Dim sufijo As String = If(tipoDoc.ToUpper = "NC", "NC", If(tipoDoc.ToUpper = "ND", "ND", "F"))
            cmd = If(esPorcentaje, "desPo", "desMo") & sufijo
        End Sub
    End Class
    ''' <summary>
    ''' Same construction as OjtDescuentoArt with the prefixes RecPo and RecMo; the capital R is
    ''' part of the command names, so (True, "ND") gives RecPoND.
    ''' </summary>
    Private Class OjtRecargoArt
        Public ReadOnly Property cmd As String
        Public Property data As Integer = 0
        Public Sub New(esPorcentaje As Boolean, Optional tipoDoc As String = "F")
            Dim sufijo As String = If(tipoDoc.ToUpper = "NC", "NC", If(tipoDoc.ToUpper = "ND", "ND", "F"))
            cmd = If(esPorcentaje, "RecPo", "RecMo") & sufijo
        End Sub
    End Class
    ''' <summary>
    ''' Free-text lines printed inside the item section. The print methods use it for an item's
    ''' serial right after that item, and for the fidelity and payment-method discount notes right
    ''' before the subtotal.
    ''' </summary>
    Private Class OjtComentarioArt
        Public ReadOnly Property cmd As String
        Public Property data As New List(Of String)
        Public Sub New(Optional tipoDoc As String = "F")
            Dim sufijo As String = If(tipoDoc.ToUpper = "NC", "NC", If(tipoDoc.ToUpper = "ND", "ND", "F"))
            cmd = "comPo" & sufijo
            data = New List(Of String)
        End Sub
    End Class

    ''' <summary>
    ''' The invoice uses subToF while the notes use endPoNC and endPoND; those note commands begin
    ''' with "end", which matters to ProcesarRespuestaDocmento. data is the operation from
    ''' TipoOperacionSubtotal and valor its scaled argument, a percentage times 100 in the discount
    ''' case.
    ''' </summary>
    Private Class OjtSubTotal
        Public ReadOnly Property cmd As String
        Private _data As TipoOperacionSubtotal = TipoOperacionSubtotal.TotalizarSegunImpuesto
        Public Property data() As TipoOperacionSubtotal
            Get
                Return _data
            End Get
            Set(value As TipoOperacionSubtotal)
                If value < TipoOperacionSubtotal.TotalizarSegunImpuesto OrElse value > TipoOperacionSubtotal.RecargoTotalPorcentaje Then
                    Throw New ArgumentOutOfRangeException("data")
                End If
                _data = value
            End Set
        End Property

        Public Property valor As Integer = 0
        Public Sub New(Optional tipoDoc As String = "F")
            cmd = If(tipoDoc.ToUpper = "NC", "endPoNC", If(tipoDoc.ToUpper = "ND", "endPoND", "subToF"))
        End Sub
    End Class
    ''' <summary>
    ''' A payment line: tipo is the slot from TipoFormaPago, range-checked 1 to 16, and monto the
    ''' amount times 100. tasaConv is never set by the callers in this class, so it always goes out
    ''' as 0.
    ''' </summary>
    Private Class OjtFormaPago
        Public ReadOnly Property cmd As String
        Public Property data As DataFormaPago
        Public Sub New(Optional tipoDoc As String = "F")
            cmd = If(tipoDoc.ToUpper = "NC", "fpaNC", If(tipoDoc.ToUpper = "ND", "fpaND", "fpaF"))
            data = New DataFormaPago
        End Sub

        Public Class DataFormaPago
            Private _tipo As TipoFormaPago = TipoFormaPago.Efectivo
            Public Property tipo() As TipoFormaPago
                Get
                    Return _tipo
                End Get
                Set(value As TipoFormaPago)
                    If value < TipoFormaPago.Efectivo OrElse value > TipoFormaPago.Divisas6 Then
                        Throw New ArgumentOutOfRangeException("tipo")
                    End If
                    _tipo = value
                End Set
            End Property
            Public Property monto As Integer = 0
            Public Property tasaConv As Integer = 0
        End Class
    End Class
    ''' <summary>
    ''' Footer lines of a document, sent after the payments; the invoice sends this command only
    ''' when at least one configured footer line is non-empty after processing.
    ''' </summary>
    Private Class OjtComentariosPie
        Public ReadOnly Property cmd As String
        Public Property data As List(Of String)
        Public Sub New(Optional tipoDoc As String = "F")
            cmd = If(tipoDoc.ToUpper = "NC", "pieTiNC", If(tipoDoc.ToUpper = "ND", "pieTiND", "pieTiF"))
            data = New List(Of String)
        End Sub
    End Class
    ''' <summary>
    ''' Barcode printed right before the closing command; the invoice fills data with the POS
    ''' invoice number and the debit note with the POS note number.
    ''' </summary>
    Private Class OjtCodBarra
        Public ReadOnly Property cmd As String
        Public Property data As New DataCodBarra

        Public Sub New(Optional tipoDoc As String = "F")
            cmd = If(tipoDoc.ToUpper = "NC", "codBarNC", If(tipoDoc.ToUpper = "ND", "codBarND", "codBarF"))
            data = New DataCodBarra
        End Sub
        Public Class DataCodBarra
            Private Shared ReadOnly TiposPermitidos As String() = {
            "UPCA", "EAN13", "EAN8", "CODE39", "ITF25", "CODABAR", "CODE93"}

            Private _type As String = "CODABAR"
            Public Property type() As String
                Get
                    Return _type
                End Get
                Set(value As String)
                    ' The value is trimmed and upper-cased before the check, so " ean13 " is
                    ' stored as "EAN13"; a Nothing value throws NullReferenceException here rather
                    ' than the ArgumentException below.
                    Dim typeNormalizado As String = value.ToUpper().Trim()
                    If Array.IndexOf(TiposPermitidos, typeNormalizado) < 0 Then
                        Throw New ArgumentException($"El tipo '{value}' no es un formato de código de barras válido.")
                    End If
                    _type = typeNormalizado
                End Set
            End Property
            Private _leyen As TipoLeyenda = TipoLeyenda.Leyenda_Inferior
            Public Property leyen() As TipoLeyenda
                Get
                    Return _leyen
                End Get
                Set(value As TipoLeyenda)
                    If value < TipoLeyenda.Sin_Leyenda OrElse value > TipoLeyenda.Leyenda_Inferior Then
                        Throw New ArgumentOutOfRangeException("leyen", "El valor de la leyenda debe estar entre 1 y 3.")
                    End If
                    _leyen = value
                End Set
            End Property
            Public Property data As String = ""
        End Class
    End Class

    ''' <summary>
    ''' Closing command of a fiscal document with data fixed at 1; its reply is the one
    ''' ProcesarRespuestaDocmento looks for to confirm the document and return its dataD.
    ''' </summary>
    Private Class OjtCierreDocumento
        Public ReadOnly Property cmd As String
        Public ReadOnly Property data As Integer = 1
        Public Sub New(Optional tipoDoc As String = "F")
            cmd = If(tipoDoc.ToUpper = "NC", "endNC", If(tipoDoc.ToUpper = "ND", "endND", "endFac"))
        End Sub
    End Class
    ''' <summary>
    ''' Reprint request. nroReg is a list of document numbers, and each reprint method adds exactly
    ''' one; an enum value outside the six cases leaves tipoRe as an empty string.
    ''' </summary>
    Private Class OjtReimpresion
        Public ReadOnly Property cmd As String
        Public Property data As DataReimpresion
        Public Sub New(tipoDoc As TipoReimpresion)
            cmd = "reimRep"
            data = New DataReimpresion(tipoDoc)
        End Sub
        Public Class DataReimpresion
            Public Property tipoRe As String = ""
            Public Property nroReg As List(Of Integer)
            Public Sub New(tipoDoc As TipoReimpresion)
                Select Case tipoDoc
                    Case TipoReimpresion.Factura : tipoRe = "rFactura"
                    Case TipoReimpresion.Nota_Credito : tipoRe = "rNotCre"
                    Case TipoReimpresion.Nota_Debito : tipoRe = "rNotdeb"
                    Case TipoReimpresion.Documento_No_Fiscal : tipoRe = "rDoNFis"
                    Case TipoReimpresion.Reporte_Z : tipoRe = "rReporZ"
                    Case TipoReimpresion.Reporte_X : tipoRe = "rReporX"
                End Select
                nroReg = New List(Of Integer)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Opens a non-fiscal document; the optional text travels in data, which EgresoAEG,
    ''' TicketDonacionAEG and TicketCashBack use to carry the amount line.
    ''' </summary>
    Private Class OjtAperturaDocNoFiscal
        Public ReadOnly Property cmd As String = "aperDNF"
        Public Property data As String = ""
        Public Sub New(Optional texto As String = "")
            data = texto
        End Sub
    End Class
    ''' <summary>
    ''' One line of a non-fiscal document. cmd is read-only over a private backing field, so the
    ''' format of a line can only be chosen when it is constructed.
    ''' </summary>
    Private Class OjtTextoDocNoFiscal
        Private _cmd As String
        Public ReadOnly Property cmd As String
            Get
                Return _cmd
            End Get
        End Property

        Public Property data As String = ""
        Public Sub New(texto As String, Optional formato As TipoFormatoDNF = TipoFormatoDNF.Normal_Izquierda)
            ' Preset so that an enum value outside the twelve cases still sends plain left-aligned
            ' text; a listed value overwrites it, for example Negrita_Centro ends as efeNegJuCeDNF
            ' and Normal_DobleAlto_Centro as efeNoDAlJuCeDNF.
            _cmd = "efeNorJuIzDNF"
            data = texto
            Select Case formato
                Case TipoFormatoDNF.Normal_Izquierda : _cmd = "efeNorJuIzDNF"
                Case TipoFormatoDNF.Normal_Centro : _cmd = "efeNorJuCeDNF"
                Case TipoFormatoDNF.Negrita_Izquierda : _cmd = "efeNegJuIzDNF"
                Case TipoFormatoDNF.Negrita_Centro : _cmd = "efeNegJuCeDNF"
                Case TipoFormatoDNF.Normal_DobleAncho_Izquierda : _cmd = "efeNoDAnJuIzDNF"
                Case TipoFormatoDNF.Normal_DobleAncho_Centro : _cmd = "efeNoDAnJuCeDNF"
                Case TipoFormatoDNF.Normal_DobleAlto_Izquierda : _cmd = "efeNoDAlJuIzDNF"
                Case TipoFormatoDNF.Normal_DobleAlto_Centro : _cmd = "efeNoDAlJuCeDNF"
                Case TipoFormatoDNF.Negrita_DobleAncho_Izquierda : _cmd = "efeNeDAnJuIzDNF"
                Case TipoFormatoDNF.Negrita_DobleAncho_Centro : _cmd = "efeNeDAnJuCeDNF"
                Case TipoFormatoDNF.Negrita_DobleAlto_Izquierda : _cmd = "efeNeDAlJuIzDNF"
                Case TipoFormatoDNF.Negrita_DobleAlto_Centro : _cmd = "efeNeDAlJuCeDNF"
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Closes a non-fiscal document. Its command endDNF starts with "end", which is how
    ''' ProcesarRespuestaDocmento finds the confirming reply for vouchers and tickets.
    ''' </summary>
    Private Class OjtCierreDocNoFiscal
        Public ReadOnly Property cmd As String = "endDNF"
        Public Property data As String = ""
        Public Sub New(Optional texto As String = "")
            data = texto
        End Sub
    End Class
    ''' <summary>
    ''' X report request with fixed data 1; CorteX_AEG sends it as the only element of the array.
    ''' </summary>
    Private Class OjtCorteX
        Public ReadOnly Property cmd As String = "impRepX"
        Public ReadOnly Property data As Integer = 1
    End Class

    ''' <summary>
    ''' Z report request with fixed data 1; CorteZ_AEG sends it alone, and ObtenerCorrelativoFiscal
    ''' later reads the last Z number with a separate query.
    ''' </summary>
    Private Class OjtCorteZ
        Public ReadOnly Property cmd As String = "genImpRepZ"
        Public ReadOnly Property data As Integer = 1
    End Class

    ''' <summary>
    ''' Asks for the stored content of one Z report; data defaults to -1 and ExtraerDocumentoZ sets
    ''' the report number wanted.
    ''' </summary>
    Private Class OjtExtraccionCorteZ
        Public ReadOnly Property cmd As String = "getRepZ"
        Public Property data As Integer = -1
    End Class

    ''' <summary>
    ''' Opens the cash drawer. The constructor overwrites the initializer, so only the argument
    ''' decides: True gives openCash and False gives openCashSinDNF.
    ''' </summary>
    Private Class OjtAperturaGaveta
        Public ReadOnly Property cmd As String = "openCashSinDNF"
        Public ReadOnly Property data As Integer = 1
        Public Sub New(Optional ImprimirTicket As Boolean = False)
            cmd = If(ImprimirTicket, "openCash", "openCashSinDNF")
        End Sub
    End Class
    ''' <summary>
    ''' Cancels the document currently open on the printer; data is fixed at 1.
    ''' </summary>
    Private Class OjtCancelarDocumento
        Public ReadOnly Property cmd As String = "cancDoc"
        Public ReadOnly Property data As Integer = 1
    End Class
    ''' <summary>
    ''' Status query sent as {"cmd":"StaInf","data":{"status":code}}, where the code comes from
    ''' TipoInfoExtraccion. The callers here read the reply value by key, dataD for numbers and
    ''' dataS for text.
    ''' </summary>
    Private Class OjtExtraerInformacion
        Public ReadOnly Property cmd As String = "StaInf"
        Public Property data As DataExtraccion
        Public Sub New(tipoDoc As TipoInfoExtraccion)
            data = New DataExtraccion(tipoDoc)
        End Sub

        Public Class DataExtraccion
            Public Property status As String = "StaPtr"
            Public Sub New(tipoDoc As TipoInfoExtraccion)
                ' The constructor writes the backing field _status directly; the "StaPtr"
                ' initializer survives only for a value outside the listed members.
                Select Case tipoDoc
                    Case TipoInfoExtraccion.FechaHora
                        _status = "verFecHor"
                    Case TipoInfoExtraccion.SerialImpresora
                        _status = "NroRegMa"
                    Case TipoInfoExtraccion.RifImpresora
                        _status = "RifEmp"
                    Case TipoInfoExtraccion.UltimoNroFactura
                        _status = "NroUltFac"
                    Case TipoInfoExtraccion.UltimoNroNotaCredito
                        _status = "NroUltNC"
                    Case TipoInfoExtraccion.UltimoNroNotaDebito
                        _status = "NroUltND"
                    Case TipoInfoExtraccion.UltimoReporteZ
                        _status = "NroUltZ"
                    Case TipoInfoExtraccion.ULtimoReporteX
                        _status = "NroUltX"
                    Case TipoInfoExtraccion.UltimoNroDocNoFiscal
                        _status = "NroUltDNF"
                    Case TipoInfoExtraccion.SubTotalVentasDia
                        _status = "SubTotVen"
                    Case TipoInfoExtraccion.CantidadFacturasDia
                        _status = "CanFacDia"
                    Case TipoInfoExtraccion.TiempoPrimeraFacturaDia
                        _status = "TimRepZ"
                    Case TipoInfoExtraccion.UltimoComandoEnviado
                        _status = "UltCmd"
                    Case TipoInfoExtraccion.EstatusImpresora
                        _status = "StaPtr"
                    Case TipoInfoExtraccion.MemoriaFiscalDisponible
                        _status = "MemFis"
                    Case TipoInfoExtraccion.MemoriaAuditoriaDisponible
                        _status = "MemAud"
                    Case TipoInfoExtraccion.MediosDePagoDelDia
                        _status = "MediosPagos"
                    Case TipoInfoExtraccion.ImpuestosAcumuladosDelDia
                        _status = "BI_Imp"
                    Case TipoInfoExtraccion.EncabezadosFijos
                        _status = "staEncFij"
                    Case TipoInfoExtraccion.PiesDePaginaFijos
                        _status = "staPieFij"
                End Select
            End Sub
        End Class
    End Class
    ''' <summary>
    ''' SetTime request carrying the clock as Unix seconds in data.epoch.
    ''' </summary>
    Private Class OjtProgamarFechaHora
        Public ReadOnly Property cmd As String = "SetTime"
        Public Property data As DataFechaHora
        Public Sub New(FechaHora As DateTime)
            data = New DataFechaHora(FechaHora)
        End Sub
        Public Class DataFechaHora
            Public Property epoch As Long
            Public Sub New(FechaHora As DateTime)
                ' DateTimeOffset takes the machine's local offset for a Local or Unspecified
                ' DateTime and zero for a Utc one, so the epoch depends on the Kind of the value
                ' passed in. 14400 seconds are then taken off: a time whose Unix value is
                ' 1,000,000 is sent as 985,600.
                Dim dto = New DateTimeOffset(FechaHora)
                Dim epochLocal As Long = dto.ToUnixTimeSeconds()
                epochLocal -= 14400
                epoch = epochLocal
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Names one payment slot, with nroFP as the slot number and descripcion as its text;
    ''' ProgramarMediosDePago sends several of these in a single array.
    ''' </summary>
    Private Class OjtProgamarFormaPago
        Public ReadOnly Property cmd As String = "descFP"
        Public Property data As DataFormaPago
        Public Sub New(Id As Integer, Descripcion As String)
            data = New DataFormaPago(Id, Descripcion)
        End Sub
        Public Class DataFormaPago
            Public Property nroFP As Integer = 1
            Public Property descripcion As String = ""
            Public Sub New(Id As Integer, Descripcion As String)
                _nroFP = Id
                _descripcion = Descripcion
            End Sub
        End Class
    End Class







#End Region
#Region "Impresion"
    ''' <summary>
    ''' Sends a complete fiscal invoice in one array: the cliF header, then per item a proF line
    ''' with an optional serial comment and amount discount, then the subtotal, grouped payments,
    ''' footer, optional barcode and endFac. DatosDoc needs tables HDR, whose first row is read, and
    ''' LINE; DatosPago needs LINE with the tender rows. It returns True when no reply element has a
    ''' non-zero code and one reply command starts with "end"; any exception, such as a missing
    ''' column, gives False.
    ''' </summary>
    Public Shared Function ImprimirFacturaAEG(ByVal DatosDoc As DataSet, ByVal DatosPago As DataSet) As Boolean
        ' Read before the Try, so an empty DT_ComentariosImpresora throws to the caller instead of
        ' returning False. The values of this row fill the {n} placeholders of the header and
        ' footer lines.
        Dim temp_DT_ComentarioImpreso As Object() = Globales.DT_ComentariosImpresora.Rows(0).ItemArray
        Try
            'Inicialization
            Dim TipoDoc As String = "F"
            ' List(Of Object) keeps the Ojt objects in send order, and the printer receives them
            ' exactly as they are added here.
            Dim funcImp As New List(Of Object)
            'Comentario cabecera fiscal
            Dim OjtClienteFiscal As New OjtCliente() With {.data = New OjtCliente.DataCliente() With {.rifCI = DatosDoc.Tables("HDR").Rows(0).Item("CodCliente")}}
            ' A name over 49 characters goes on two razSoc lines, the second capped at 64
            ' characters; a name of 49 or fewer stays on a single line.
            If DatosDoc.Tables("HDR").Rows(0).Item("NomCliente").ToString.Length > 49 Then
                OjtClienteFiscal.data.razSoc.Add(Mid(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"), 1, 49))
                OjtClienteFiscal.data.razSoc.Add(Mid(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"), 49, 64))
            Else
                OjtClienteFiscal.data.razSoc.Add(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"))
            End If
            ' The LineAd lines print in the order added: POS document number, then address, then
            ' the configured header comments.
            OjtClienteFiscal.data.LineAd.Add(String.Format("Nro Doc POS: {0}", DatosDoc.Tables("HDR").Rows(0).Item("NumFactura")))
            ' An address over 64 characters continues on a second line of up to 64 characters
            ' without the "Direccion:" label; any characters beyond that are not printed.
            If Len(DatosDoc.Tables("HDR").Rows(0).Item("Direccion")) > 64 Then
                OjtClienteFiscal.data.LineAd.Add(String.Format("Direccion: {0}", Mid(DatosDoc.Tables("HDR").Rows(0).Item("Direccion"), 1, 64)))
                OjtClienteFiscal.data.LineAd.Add(String.Format("{0}", Mid(DatosDoc.Tables("HDR").Rows(0).Item("Direccion"), 64, 64)))
            Else
                OjtClienteFiscal.data.LineAd.Add(String.Format("Direccion: {0}", DatosDoc.Tables("HDR").Rows(0).Item("Direccion")))
            End If
            Dim CmtCabecera() As String = {Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera1,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera2,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera3,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera4,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera5,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera6,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera7,
                                           Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera8}
            ' Blank or Nothing entries are skipped; each remaining one goes through
            ' ObtenerLineaProcesada to fill its placeholders from the comments row and is then cut
            ' to 64 characters.
            For Each cmt As String In CmtCabecera
                Dim cmtClean As String = If(cmt?.ToString.Trim(), "")
                If cmtClean.Length > 0 Then
                    Dim processedText As String = ObtenerLineaProcesada(cmtClean, temp_DT_ComentarioImpreso)
                    OjtClienteFiscal.data.LineAd.Add($"{Mid(processedText, 1, 64)}")
                End If
            Next
            funcImp.Add(OjtClienteFiscal)
            'Hago copia del detalle de la factura y lo ordeno alfabeticamente
            Dim DT_Detalle As New DataTable
            If Globales.ConfigPOS.OrdenAlfabeticoImpDoc Then
                ' CopyToDataTable throws when the query has no rows, so with sorting on, an
                ' invoice without lines fails here and the method returns False.
                DT_Detalle = (From row In DatosDoc.Tables("LINE").Copy Order By row.Field(Of String)("Descripcion")).CopyToDataTable
                DT_Detalle.TableName = "LINE"
            Else
                DT_Detalle = DatosDoc.Tables("LINE").Copy
            End If
            'Recorro los articulos de la factura
            For n = 0 To DT_Detalle.Rows.Count - 1
                'No imprime las donaciones
                If CBool(DT_Detalle.Rows(n).Item("Donativo")) Then
                    ' A donation line is dropped only when its campaign is found and
                    ' IncluirEnFactura is false; if the web service returns no tables or an empty
                    ' HDR, the line prints like any other.
                    Dim DatosCamp As DataSet = Globales.Ws.GetCampaniaDonacionSelectByCodigo(DT_Detalle.Rows(n).Item("CodDonativo"))
                    If DatosCamp.Tables.Count > 0 Then
                        If DatosCamp.Tables("HDR").Rows.Count > 0 Then
                            If Not DatosCamp.Tables("HDR").Rows(0).Item("IncluirEnFactura") Then
                                Continue For
                            End If
                        End If
                    End If
                End If
                Dim OjtDet As New OjtArticulo(TipoDoc)
                ' The rate is compared with the configured general, reduced and additional rates
                ' in that order; a rate matching none, including 0, is sent as Exento, and if two
                ' configured rates are equal the first match wins.
                If DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    OjtDet.data.imp = TipoImpuesto.General
                ElseIf DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    OjtDet.data.imp = TipoImpuesto.Reducido
                ElseIf DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    OjtDet.data.imp = TipoImpuesto.Adicional
                Else
                    OjtDet.data.imp = TipoImpuesto.Exento
                End If
                'Añado 1 articulo por cada unidad de cantidad (es para los articulos con decimales)
                Dim cantArt As Decimal = DT_Detalle.Rows(n).Item("Cantidad")
                ' A quantity of 0 or below sends no line for that row. Larger quantities are cut
                ' into pieces of at most 999, each sent as its own item with the same price: 2500
                ' becomes 999, 999 and 502, while 2.5 stays one piece sent as cant 2500.
                Do Until cantArt <= 0
                    Dim cantAdd As Decimal
                    If cantArt > 999 Then
                        cantAdd = 999
                    Else
                        cantAdd = cantArt
                    End If
                    Dim codArt As String = ""
                    Dim Descripcion As String = ""
                    'Compongo el Codigo
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt Then codArt &= DT_Detalle.Rows(n).Item("CodArticulo")
                    ' The barcode is added after a slash, giving "A1/7701234", only when it
                    ' differs from the article code ignoring case and surrounding spaces; with
                    ' ImpCodArt off, the barcode alone becomes the code line.
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                        'Imprime el codigo de barra solo si es diferente al codigo de articulo
                        If UCase(Trim(DT_Detalle.Rows(n).Item("CodArticulo"))) <> UCase(Trim(DT_Detalle.Rows(n).Item("CodBarra"))) Then
                            codArt &= (If(Len(codArt) > 0, "/", "") & DT_Detalle.Rows(n).Item("CodBarra"))
                        End If
                    End If
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpDescArt Then Descripcion &= DT_Detalle.Rows(n).Item("Descripcion")
                    ' Non-service articles get a "UM: unit " prefix, which also makes Descripcion
                    ' non-empty, so the fallback to the article code below then never applies to
                    ' them.
                    If Globales.ConfigPOS.VentaPorUndMed AndAlso Not CBool(DT_Detalle.Rows(n).Item("ArtServicio")) Then
                        Descripcion = String.Format("UM: {0} ", DT_Detalle.Rows(n).Item("ArtUMVenta")) + Descripcion
                    End If
                    ' When configuration leaves both the code and the description empty, the
                    ' article code is used so that des01 is never blank.
                    If Len(Trim(codArt)) = 0 And Len(Trim(Descripcion)) = 0 Then
                        codArt &= DT_Detalle.Rows(n).Item("CodArticulo")
                    End If
                    ' With a code, des01 holds it and the description takes des02 and des03;
                    ' without one, the description fills all three lines in pieces of up to 60
                    ' characters starting at positions 1, 60 and 120.
                    If Len(codArt) > 0 Then
                        ' Quantity goes with three decimals and price with two: a piece of 2.5
                        ' units at 12.345 is sent as cant 2500 and pre 1235.
                        OjtDet.data.cant = FormatearAEnteroFiscal(cantAdd, 3)
                        OjtDet.data.pre = FormatearAEnteroFiscal(DT_Detalle.Rows(n).Item("Precio"), 2)
                        OjtDet.data.des01 = Mid(codArt, 1, 60)
                        If Descripcion.Length > 0 Then
                            ' Linea 2
                            OjtDet.data.des02 = Mid(Descripcion, 1, 60)
                            ' Linea 3
                            If Descripcion.Length > 60 Then OjtDet.data.des03 = Mid(Descripcion, 60, 60)
                        End If
                    Else
                        'imprimimos solo la descripcion del articulo
                        OjtDet.data.cant = FormatearAEnteroFiscal(cantAdd, 3)
                        OjtDet.data.pre = FormatearAEnteroFiscal(DT_Detalle.Rows(n).Item("Precio"), 2)
                        OjtDet.data.des01 = Mid(Descripcion, 1, 60)
                        If Descripcion.Length > 60 Then
                            OjtDet.data.des02 = Mid(Descripcion, 60, 60)
                            If Descripcion.Length > 120 Then OjtDet.data.des03 = Mid(Descripcion, 120, 60)
                        End If
                    End If
                    funcImp.Add(OjtDet)
                    'Agrego el serial si hay
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpSerialArt Then
                        Dim OjtCmtArt_Serial As New OjtComentarioArt(TipoDoc)
                        Dim SerialCompleto As String
                        If IsDBNull(DT_Detalle.Rows(n).Item("Serial")) OrElse IsNothing(DT_Detalle.Rows(n).Item("Serial")) OrElse DT_Detalle.Rows(n).Item("Serial") = "" Then
                            SerialCompleto = ""
                        Else
                            'Solo se imprimen los ultimos 20 caracteres del serial
                            If Len(DT_Detalle.Rows(n).Item("Serial")) > 20 Then
                                Dim LargoSerial As Integer = Len(DT_Detalle.Rows(n).Item("Serial"))
                                Dim Serial As String = DT_Detalle.Rows(n).Item("Serial")
                                SerialCompleto = Serial.Substring(LargoSerial - 20, 20)
                            Else
                                SerialCompleto = DT_Detalle.Rows(n).Item("Serial")
                            End If
                        End If
                        If SerialCompleto <> "" Then
                            OjtCmtArt_Serial.data.Add($"{SerialCompleto}")
                            funcImp.Add(OjtCmtArt_Serial)
                        End If
                    End If
                    'Agrego el descuento por linea
                    If DT_Detalle.Rows(n).Item("MontoDescuento") > 0 Then
                        Dim OjtDescArt As New OjtDescuentoArt(False)
                        Dim montoDesc As Decimal = DT_Detalle.Rows(n).Item("MontoDescuento") / DT_Detalle.Rows(n).Item("Cantidad")
                        Dim descAdd As Decimal = montoDesc * cantAdd
                        OjtDescArt.data = FormatearAEnteroFiscal(descAdd, 2)
                        funcImp.Add(OjtDescArt)
                    End If
                    '--------------------------------------
                    cantArt -= cantAdd
                Loop
            Next
            'Totaliza el documento
            Dim OjtSubT As New OjtSubTotal(TipoDoc)
            ' Fidelity and payment-method discounts are listed as a comment and then applied as
            ' one percentage on the subtotal left after the line discounts, which they were taken
            ' from. A discount of 10 on a SubTotal of 220 with MontoDescuentoLinea 20 gives 5,
            ' sent as 500. A SubTotal equal to MontoDescuentoLinea raises DivideByZeroException
            ' and the document returns False.
            If DatosDoc.Tables("HDR").Rows(0).Item("PorcDescFormPago") > 0 Or DatosDoc.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") > 0 Then
                ' Only the discounts whose percentage is positive get a text line, each showing
                ' its amount with two decimals, and both lines travel in one comPoF command placed
                ' before the subtotal.
                Dim CommentArt As New OjtComentarioArt(TipoDoc)
                If DatosDoc.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") > 0 Then
                    CommentArt.data.Add($"Descuento de Fidelización: {FormatNumber(DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFidel"), 2)}")
                End If
                If DatosDoc.Tables("HDR").Rows(0).Item("PorcDescFormPago") > 0 Then
                    CommentArt.data.Add($"Descuento FP: {FormatNumber(DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago"), 2)}")
                End If
                funcImp.Add(CommentArt)
                Dim MontoDescuento As Decimal = DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")
                Dim PorcDesc As Decimal = (MontoDescuento * 100) / (DatosDoc.Tables("HDR").Rows(0).Item("SubTotal") - DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoLinea"))
                ' The cap keeps valor at 10000 or below even when the header discounts exceed the
                ' subtotal left after line discounts.
                If PorcDesc > 100 Then PorcDesc = 100
                OjtSubT.data = TipoOperacionSubtotal.DescuentoTotalPorcentaje
                OjtSubT.valor = FormatearAEnteroFiscal(PorcDesc, 2)
                funcImp.Add(OjtSubT)
            Else
                ' Without header discounts the subtotal goes as operation 1 with valor 0.
                OjtSubT.data = TipoOperacionSubtotal.TotalizarSegunImpuesto
                funcImp.Add(OjtSubT)
            End If
            'IGTF
            Dim MontoIGTF As Decimal = 0
            Dim BaseIGTF As Decimal = 0
            MontoIGTF = DatosDoc.Tables("HDR").Rows(0).Item("MontoIGTF")
            BaseIGTF = DatosDoc.Tables("HDR").Rows(0).Item("BaseIGTF")

            'OjtFormaPago
            Dim OjtFP As New OjtFormaPago(TipoDoc)
            ' Tender rows are first summed here per slot, and for Efectivo OM per slot and
            ' currency, so the printer gets one fpaF per group instead of one per tender row.
            Dim _dt As New DataTable
            _dt.Columns.Add("TipoPago", GetType(Integer)) ' Forma de pago
            _dt.Columns.Add("Moneda", GetType(String))
            _dt.Columns.Add("Monto", GetType(Decimal))
            For Each row As DataRow In DatosPago.Tables("LINE").Rows
                OjtFP = New OjtFormaPago(TipoDoc)
                Dim idtipo As Integer = 1
                Dim tipocobro As String = row("TipoCobro").ToString.ToUpper
                ' A blank ComentarioUSD means bolivars and is recorded as "BS". CStr throws on a
                ' DBNull value, so that column must hold a string in every row or the invoice
                ' returns False.
                Dim moneda As String = If(String.IsNullOrWhiteSpace(CStr(row("ComentarioUSD"))), "Bs", row("ComentarioUSD")).ToString.ToUpper
                Dim montoMonedaOriginal As Decimal = CDec(row("Monto"))
                ' A row whose TipoCobro is IGTF is classified by its TipoCobroIGTF value instead,
                ' so it joins the slot of that underlying method.
                If UCase(tipocobro) = UCase("IGTF") Then tipocobro = row("TipoCobroIGTF").ToString.ToUpper
                ' Each test compares with an upper-cased literal because tipocobro was
                ' upper-cased, but accents must still match: "TARJETA DEBITO" without the accent
                ' falls through to OtrasFormasDePago.
                If tipocobro = UCase("EFECTIVO") Then
                    idtipo = TipoFormaPago.Efectivo
                ElseIf tipocobro = UCase("Tarjeta débito") _
                    OrElse tipocobro = UCase("Tarjeta crédito") _
                    OrElse tipocobro = UCase("Tarjeta alimentación") _
                    OrElse tipocobro = UCase("Merchant") _
                    OrElse tipocobro = UCase("Tarjeta OM") Then
                    idtipo = TipoFormaPago.TarjetaCreditoDebito
                ElseIf tipocobro = UCase("Transferencia") OrElse tipocobro = UCase("Pago móvil") Then
                    idtipo = TipoFormaPago.TransferencioPagoMovil
                ElseIf tipocobro = UCase("Transferencia Merchant") Then
                    ' Si la moneda es "BS" lo tomamos como Pago Movil de lo contrario
                    ' Generamos un pago con divisas sea en dolares, Euros o la moneda que haya empleado el cliente.
                    If moneda = "BS" Then
                        idtipo = TipoFormaPago.TransferencioPagoMovil
                    ElseIf BaseIGTF > 0 Then
                        idtipo = TipoFormaPago.TransferenciaInterNacional
                    Else
                        idtipo = 5
                    End If
                ElseIf tipocobro = UCase("Pago Nota de crédito") OrElse tipocobro = UCase("Anticipo Cliente") Then
                    idtipo = TipoFormaPago.PagoNC_Anticipo
                ElseIf tipocobro = UCase("Efectivo OM") Then
                    ' With BaseIGTF above zero, Efectivo OM picks Euros for "EUROS",
                    ' PesosColombianos for "PESOS" and Dolares for any other currency text; with
                    ' BaseIGTF 0 every currency goes to slot 5.
                    If BaseIGTF > 0 Then
                        If moneda = "EUROS" Then
                            idtipo = TipoFormaPago.Euros
                        ElseIf moneda = "PESOS" Then
                            idtipo = TipoFormaPago.PesosColombianos
                        Else
                            idtipo = TipoFormaPago.Dolares
                        End If
                    Else
                        idtipo = 5
                    End If
                ElseIf tipocobro = UCase("Transferencia OM") Then
                    If BaseIGTF > 0 Then
                        idtipo = TipoFormaPago.TransferenciaInterNacional
                    Else
                        idtipo = 5
                    End If
                ElseIf tipocobro = UCase("Gift Card") Then
                    idtipo = TipoFormaPago.GiftCard
                ElseIf tipocobro = UCase("Wallet") Then
                    idtipo = TipoFormaPago.Wallet
                ElseIf tipocobro = UCase("BioPago") Then
                    idtipo = TipoFormaPago.BioPago
                Else
                    idtipo = TipoFormaPago.OtrasFormasDePago
                End If
                'Agrego los otros metodos de pago
                Dim filas() As DataRow
                ' Only Efectivo OM is also grouped by currency, so with BaseIGTF 0 a USD and a EUR
                ' cash payment stay as two separate slot-5 rows instead of being added together.
                If UCase(tipocobro) = UCase("Efectivo OM") Then
                    ' Busca si ya existe una fila con el mismo tipo de pago y moneda
                    filas = _dt.Select($"TipoPago = {idtipo} and Moneda = '{moneda.Replace("'", "''")}'")
                Else
                    ' Para otros tipos, por ahora sigue sumando solo por Tipo de Pago
                    filas = _dt.Select($"TipoPago = {idtipo}")
                End If
                ' Amounts are added exactly as given in Monto for each row; no currency conversion
                ' happens here, so a group's total mixes whatever its rows contain.
                If filas.Length > 0 Then
                    Dim fila As DataRow = filas.First()
                    With fila
                        Dim valorActualUSD As Decimal = .Item("Monto")
                        .Item("Monto") = valorActualUSD + montoMonedaOriginal
                        _dt.AcceptChanges()
                    End With
                Else
                    ' Si no existe ninguna fila con ese criterio, añadimos una nueva con el monto original y moneda correcta.
                    _dt.Rows.Add(idtipo, moneda, montoMonedaOriginal)
                End If
            Next
            'Retencion
            If DatosDoc.Tables("HDR").Rows(0).Item("TotalRetenciones") > 0 And Not Globales.ConfigPOS.SumaRetencionEnPago Then
                _dt.Rows.Add(TipoFormaPago.Retencion, "Bs", DatosDoc.Tables("HDR").Rows(0).Item("TotalRetenciones")) ' Agrega una fila con valores
            End If
            'Carga de credito
            If DatosDoc.Tables("HDR").Rows(0).Item("FacturaACredito") Then
                _dt.Rows.Add(TipoFormaPago.OtrasFormasDePago, "Bs", DatosDoc.Tables("HDR").Rows(0).Item("MontoSinAplicar"))
            End If

            ' Each grouped row becomes one fpaF with its amount times 100, so 80.5 is sent as
            ' 8050; the tipo setter range-checks the slot.
            For Each row As DataRow In _dt.Rows
                OjtFP = New OjtFormaPago(TipoDoc)
                OjtFP.data.tipo = row.Item("TipoPago")
                OjtFP.data.monto = FormatearAEnteroFiscal(row.Item("Monto"), 2)
                funcImp.Add(OjtFP)
            Next
            ''---Comentarios pie de pagina---
            Dim OjtCmt As New OjtComentariosPie(TipoDoc)
            Dim CmtPie() As String = {Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie1,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie2,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie3,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie4,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie5,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie6,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie7,
                                      Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie8}

            For Each cmt As String In CmtPie
                Dim cmtClean As String = If(cmt?.ToString.Trim(), "")
                If cmtClean.Length > 0 Then
                    Dim processedText As String = ObtenerLineaProcesada(cmtClean, temp_DT_ComentarioImpreso)
                    OjtCmt.data.Add(Mid(processedText, 1, 64))
                End If
            Next
            ' Sent only when at least one footer line survived processing, so a blank footer
            ' configuration adds no command.
            If OjtCmt.data.Count > 0 Then funcImp.Add(OjtCmt)
            '----Fin

            If Globales.ConfigPOS.ImpresoraFiscal.PrintCodBarra = True Then
                Dim OjtCodBar As New OjtCodBarra(TipoDoc)
                OjtCodBar.data.data = DatosDoc.Tables("HDR").Rows(0).Item("NumFactura")
                OjtCodBar.data.type = "CODABAR" 'CODABAR
                OjtCodBar.data.leyen = TipoLeyenda.Leyenda_Inferior
                funcImp.Add(OjtCodBar)
            End If
            ' endFac is the last command sent; its reply's dataD is what ProcesarRespuestaDocmento
            ' returns on success.
            Dim OjtCierre As New OjtCierreDocumento(TipoDoc)
            funcImp.Add(OjtCierre)
            'Se Envia a la impresora el Json
            Dim Respuesta As JArray
            Dim rta As String
            If Globales.ConfigCaja.ImpresoraPorRed Then
                ' JArray.FromObject serializes the whole list in one go, so every Ojt object must
                ' be fully set before this point; later changes would not be sent.
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            rta = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reprints one stored invoice by number. NDocumento is converted to Integer when added to
    ''' nroReg, so non-numeric text throws and gives False; success needs only a non-empty reply
    ''' without a non-zero code.
    ''' </summary>
    Public Shared Function ReImprimirFacturaAEG(ByVal NDocumento As String) As Boolean
        Try
            Dim funcImp As New JArray
            'Reimpresion de documento
            Dim OjtReImp As New OjtReimpresion(TipoReimpresion.Factura)
            OjtReImp.data.nroReg.Add(NDocumento)
            funcImp.Add(JObject.FromObject(OjtReImp))
            Dim Respuesta As JArray
            Dim rta As String
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            rta = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends a fiscal credit note: five commands describing the referenced invoice and customer,
    ''' then the item lines, subtotal, payments and endNC. Unlike the invoice it takes no payment
    ''' DataSet, never joins barcodes to article codes, and sends no footer or closing barcode;
    ''' success follows the same True/False rule.
    ''' </summary>
    Public Shared Function ImprimirNotaCreditoAEG(ByVal DatosDoc As DataSet) As Boolean
        Try
            'Inicialization
            Dim TipoDoc As String = "NC"
            Dim funcImp As New List(Of Object)
            ' NumFactFiscalAfectada is converted to Integer for data, and FechaFactura must be
            ' convertible with CDate; it is then sent in dd/MM/yyyy form.
            Dim OjtNumFact As New OjtNumFactAfectada(TipoDoc) With {.data = DatosDoc.Tables("HDR").Rows(0).Item("NumFactFiscalAfectada")}
            funcImp.Add(OjtNumFact)
            Dim OjtFechaFactAfec As New OjtFechaFactAfectada(TipoDoc) With {.data = CDate(DatosDoc.Tables("HDR").Rows(0).Item("FechaFactura")).ToString("dd/MM/yyyy")}
            funcImp.Add(OjtFechaFactAfec)
            Dim OjtSerial As New OjtSerialImpresoraFactAfectada(TipoDoc) With {.data = DatosDoc.Tables("HDR").Rows(0).Item("SerialImpresoraFiscalAfectada").ToString}
            funcImp.Add(OjtSerial)
            Dim OjtRifAfec As New OjtRifFactAfectada(TipoDoc) With {.data = DatosDoc.Tables("HDR").Rows(0).Item("CodCliente").ToString}
            funcImp.Add(OjtRifAfec)
            Dim OjtRazLineAd As New OjtRazonSocialFactAfectada(TipoDoc)
            If DatosDoc.Tables("HDR").Rows(0).Item("NomCliente").ToString.Length > 49 Then
                OjtRazLineAd.data.razSoc.Add(Mid(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"), 1, 49))
                OjtRazLineAd.data.razSoc.Add(Mid(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"), 49, 64))
            Else
                OjtRazLineAd.data.razSoc.Add(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"))
            End If
            If Len(DatosDoc.Tables("HDR").Rows(0).Item("Direccion")) > 64 Then
                OjtRazLineAd.data.LineAd.Add(String.Format("Direccion: {0}", Mid(DatosDoc.Tables("HDR").Rows(0).Item("Direccion"), 1, 64)))
                OjtRazLineAd.data.LineAd.Add(String.Format("{0}", Mid(DatosDoc.Tables("HDR").Rows(0).Item("Direccion"), 64, 64)))
            Else
                OjtRazLineAd.data.LineAd.Add(String.Format("Direccion: {0}", (DatosDoc.Tables("HDR").Rows(0).Item("Direccion"))))
            End If
            ' Cashier name and POS note number follow the address in the customer lines of the
            ' note.
            OjtRazLineAd.data.LineAd.Add(String.Format("Cajero: {0}", (DatosDoc.Tables("HDR").Rows(0).Item("NombreVendedorPOS"))))
            OjtRazLineAd.data.LineAd.Add(String.Format("Nro Doc POS: {0}", (DatosDoc.Tables("HDR").Rows(0).Item("NumNota"))))
            funcImp.Add(OjtRazLineAd)
            'Aqui el detalle
            'Hago copia del detalle de la factura y lo ordeno alfabeticamente
            Dim DT_Detalle As New DataTable
            If Globales.ConfigPOS.OrdenAlfabeticoImpDoc Then
                DT_Detalle = (From row In DatosDoc.Tables("LINE").Copy Order By row.Field(Of String)("Descripcion")).CopyToDataTable
                DT_Detalle.TableName = "LINE"
            Else
                DT_Detalle = DatosDoc.Tables("LINE").Copy
            End If
            'Recorro los articulos de la factura
            For n = 0 To DT_Detalle.Rows.Count - 1
                'No imprime las donaciones
                If CBool(DT_Detalle.Rows(n).Item("Donativo")) Then
                    Dim DatosCamp As DataSet = Globales.Ws.GetCampaniaDonacionSelectByCodigo(DT_Detalle.Rows(n).Item("CodDonativo"))
                    If DatosCamp.Tables.Count > 0 Then
                        If DatosCamp.Tables("HDR").Rows.Count > 0 Then
                            If Not DatosCamp.Tables("HDR").Rows(0).Item("IncluirEnFactura") Then
                                Continue For
                            End If
                        End If
                    End If
                End If
                Dim OjtDet As New OjtArticulo(TipoDoc)
                If DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    OjtDet.data.imp = TipoImpuesto.General
                ElseIf DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    OjtDet.data.imp = TipoImpuesto.Reducido
                ElseIf DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    OjtDet.data.imp = TipoImpuesto.Adicional
                Else
                    OjtDet.data.imp = TipoImpuesto.Exento
                End If
                'Añado 1 articulo por cada unidad de cantidad (es para los articulos con decimales)
                Dim cantArt As Decimal = DT_Detalle.Rows(n).Item("Cantidad")
                ' Same split as the invoice: pieces of at most 999, and a quantity of 0 or less
                ' prints nothing for that row.
                Do Until cantArt <= 0
                    Dim cantAdd As Decimal
                    If cantArt > 999 Then
                        cantAdd = 999
                    Else
                        cantAdd = cantArt
                    End If
                    Dim codArt As String = ""
                    Dim Descripcion As String = ""
                    'Compongo el Codigo
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt Then codArt &= DT_Detalle.Rows(n).Item("CodArticulo")
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpDescArt Then Descripcion &= DT_Detalle.Rows(n).Item("Descripcion")
                    If Globales.ConfigPOS.VentaPorUndMed AndAlso Not CBool(DT_Detalle.Rows(n).Item("ArtServicio")) Then
                        Descripcion = String.Format("UM: {0} ", DT_Detalle.Rows(n).Item("ArtUMVenta")) + Descripcion
                    End If
                    If Len(Trim(codArt)) = 0 And Len(Trim(Descripcion)) = 0 Then
                        codArt &= DT_Detalle.Rows(n).Item("CodArticulo")
                    End If
                    If Len(codArt) > 0 Then
                        OjtDet.data.cant = FormatearAEnteroFiscal(cantAdd, 3)
                        OjtDet.data.pre = FormatearAEnteroFiscal(DT_Detalle.Rows(n).Item("Precio"), 2)
                        OjtDet.data.des01 = Mid(codArt, 1, 60)
                        If Descripcion.Length > 0 Then
                            ' Linea 2
                            OjtDet.data.des02 = Mid(Descripcion, 1, 60)
                            ' Linea 3
                            If Descripcion.Length > 60 Then OjtDet.data.des03 = Mid(Descripcion, 60, 60)
                        End If
                    Else
                        'imprimimos solo la descripcion del articulo
                        OjtDet.data.cant = FormatearAEnteroFiscal(cantAdd, 3)
                        OjtDet.data.pre = FormatearAEnteroFiscal(DT_Detalle.Rows(n).Item("Precio"), 2)
                        OjtDet.data.des01 = Mid(Descripcion, 1, 60)
                        If Descripcion.Length > 60 Then
                            OjtDet.data.des02 = Mid(Descripcion, 60, 60)
                            If Descripcion.Length > 120 Then OjtDet.data.des03 = Mid(Descripcion, 120, 60)
                        End If
                    End If
                    funcImp.Add(OjtDet)
                    'Agrego el serial si hay
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpSerialArt Then
                        Dim OjtCmtArt_Serial As New OjtComentarioArt(TipoDoc)
                        Dim SerialCompleto As String
                        If IsDBNull(DT_Detalle.Rows(n).Item("Serial")) OrElse IsNothing(DT_Detalle.Rows(n).Item("Serial")) OrElse DT_Detalle.Rows(n).Item("Serial") = "" Then
                            SerialCompleto = ""
                        Else
                            'Solo se imprimen los ultimos 20 caracteres del serial
                            If Len(DT_Detalle.Rows(n).Item("Serial")) > 20 Then
                                Dim LargoSerial As Integer = Len(DT_Detalle.Rows(n).Item("Serial"))
                                Dim Serial As String = DT_Detalle.Rows(n).Item("Serial")
                                SerialCompleto = Serial.Substring(LargoSerial - 20, 20)
                            Else
                                SerialCompleto = DT_Detalle.Rows(n).Item("Serial")
                            End If
                        End If
                        If SerialCompleto <> "" Then
                            OjtCmtArt_Serial.data.Add($"{SerialCompleto}")
                            funcImp.Add(OjtCmtArt_Serial)
                        End If
                    End If
                    'Agrego el descuento por linea
                    If DT_Detalle.Rows(n).Item("MontoDescuento") > 0 Then
                        ' Line discounts go as desMoNC, an amount, spread over the pieces in
                        ' proportion to their quantity as in the invoice.
                        Dim OjtDescArt As New OjtDescuentoArt(False, TipoDoc)
                        Dim montoDesc As Decimal = DT_Detalle.Rows(n).Item("MontoDescuento") / DT_Detalle.Rows(n).Item("Cantidad")
                        Dim descAdd As Decimal = montoDesc * cantAdd
                        OjtDescArt.data = FormatearAEnteroFiscal(descAdd, 2)
                        funcImp.Add(OjtDescArt)
                    End If
                    '--------------------------------------
                    cantArt -= cantAdd
                Loop
            Next
            'Totaliza el documento
            Dim OjtSubT As New OjtSubTotal(TipoDoc)
            ' Discount handling matches the invoice: one comPoNC with the discount texts, then
            ' endPoNC with operation 3 and the capped percentage times 100; without header
            ' discounts, endPoNC with operation 1.
            If DatosDoc.Tables("HDR").Rows(0).Item("PorcDescFormPago") > 0 Or DatosDoc.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") > 0 Then
                Dim CommentArt As New OjtComentarioArt(TipoDoc)
                If DatosDoc.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") > 0 Then
                    CommentArt.data.Add($"Descuento de Fidelización: {FormatNumber(DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFidel"), 2)}")
                End If
                If DatosDoc.Tables("HDR").Rows(0).Item("PorcDescFormPago") > 0 Then
                    CommentArt.data.Add($"Descuento FP: {FormatNumber(DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago"), 2)}")
                End If
                funcImp.Add(CommentArt)
                Dim MontoDescuento As Decimal = DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")
                Dim PorcDesc As Decimal = (MontoDescuento * 100) / (DatosDoc.Tables("HDR").Rows(0).Item("SubTotal") - DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoLinea"))
                If PorcDesc > 100 Then PorcDesc = 100
                OjtSubT.data = TipoOperacionSubtotal.DescuentoTotalPorcentaje
                OjtSubT.valor = FormatearAEnteroFiscal(PorcDesc, 2)
                funcImp.Add(OjtSubT)
            Else
                OjtSubT.data = TipoOperacionSubtotal.TotalizarSegunImpuesto
                funcImp.Add(OjtSubT)
            End If
            'OjtFormaPago
            Dim OjtFP As New OjtFormaPago(TipoDoc)
            'Retencion
            Dim MontoIGTF As Decimal = 0
            Dim BaseIGTF As Decimal = 0
            MontoIGTF = DatosDoc.Tables("HDR").Rows(0).Item("MontoIGTF")
            BaseIGTF = DatosDoc.Tables("HDR").Rows(0).Item("BaseIGTF")
            ' Retention is sent first, as slot 10 with its amount times 100, unless
            ' SumaRetencionEnPago is set.
            If DatosDoc.Tables("HDR").Rows(0).Item("TotalRetenciones") > 0 And Not Globales.ConfigPOS.SumaRetencionEnPago Then
                OjtFP = New OjtFormaPago(TipoDoc)
                OjtFP.data.tipo = TipoFormaPago.Retencion
                OjtFP.data.monto = FormatearAEnteroFiscal(DatosDoc.Tables("HDR").Rows(0).Item("TotalRetenciones"), 2)
                funcImp.Add(OjtFP)
            End If
            ' With IGTF on the note, the part of Total above BaseIGTF goes to slot 4 with its
            ' amount, and the last payment is Divisas5 with -1 as its amount; without IGTF the
            ' only remaining payment is slot 4 with -1. Total 150 with BaseIGTF 100 gives slot 4
            ' for 5000, then Divisas5 with -1.
            If MontoIGTF > 0 Then
                Dim monto As Decimal = DatosDoc.Tables("HDR").Rows(0).Item("Total") - BaseIGTF
                If monto > 0 Then
                    OjtFP = New OjtFormaPago(TipoDoc)
                    OjtFP.data.tipo = TipoFormaPago.PagoNC_Anticipo
                    OjtFP.data.monto = FormatearAEnteroFiscal(monto, 2)
                    funcImp.Add(OjtFP)
                End If
                OjtFP = New OjtFormaPago(TipoDoc)
                OjtFP.data.tipo = TipoFormaPago.Divisas5
                OjtFP.data.monto = -1
                funcImp.Add(OjtFP)
            Else
                OjtFP = New OjtFormaPago(TipoDoc)
                OjtFP.data.tipo = TipoFormaPago.PagoNC_Anticipo
                OjtFP.data.monto = -1
                funcImp.Add(OjtFP)
            End If
            Dim OjtCierre As New OjtCierreDocumento(TipoDoc)
            funcImp.Add(OjtCierre)
            'Se Envia a la impresora el Json
            Dim Respuesta As JArray
            Dim rta As String
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            rta = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same as the invoice reprint with tipoRe rNotCre; a non-numeric NDocumento also ends in
    ''' False.
    ''' </summary>
    Public Shared Function ReImprimirNotaCreditoAEG(ByVal NDocumento As String) As Boolean
        Try
            Dim funcImp As New JArray
            'Reimpresion de documento
            Dim OjtReImp As New OjtReimpresion(TipoReimpresion.Nota_Credito)
            OjtReImp.data.nroReg.Add(NDocumento)
            funcImp.Add(JObject.FromObject(OjtReImp))
            Dim Respuesta As JArray
            Dim rta As String
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            rta = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Debit-note counterpart of the credit note, referencing the document through
    ''' NumTicketFiscalBase, FechaDocBase and SerialImpresoraDocBase. It can join barcodes to
    ''' article codes, ends its payments with a slot-9 line of -1, and may print a NumNota barcode
    ''' before endND.
    ''' </summary>
    Public Shared Function ImprimirNotaDebitoAEG(ByVal DatosDoc As DataSet) As Boolean
        Try
            'Inicialization
            Dim TipoDoc As String = "ND"
            Dim funcImp As New List(Of Object)
            Dim OjtNumFact As New OjtNumFactAfectada(TipoDoc) With {.data = DatosDoc.Tables("HDR").Rows(0).Item("NumTicketFiscalBase")}
            funcImp.Add(OjtNumFact)
            Dim OjtFechaFactAfec As New OjtFechaFactAfectada(TipoDoc) With {.data = CDate(DatosDoc.Tables("HDR").Rows(0).Item("FechaDocBase")).ToString("dd/MM/yyyy")}
            funcImp.Add(OjtFechaFactAfec)
            Dim OjtSerial As New OjtSerialImpresoraFactAfectada(TipoDoc) With {.data = DatosDoc.Tables("HDR").Rows(0).Item("SerialImpresoraDocBase").ToString}
            funcImp.Add(OjtSerial)
            Dim OjtRifAfec As New OjtRifFactAfectada(TipoDoc) With {.data = DatosDoc.Tables("HDR").Rows(0).Item("CodCliente").ToString}
            funcImp.Add(OjtRifAfec)
            Dim OjtRazLineAd As New OjtRazonSocialFactAfectada(TipoDoc)
            If DatosDoc.Tables("HDR").Rows(0).Item("NomCliente").ToString.Length > 49 Then
                OjtRazLineAd.data.razSoc.Add(Mid(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"), 1, 49))
                OjtRazLineAd.data.razSoc.Add(Mid(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"), 49, 64))
            Else
                OjtRazLineAd.data.razSoc.Add(DatosDoc.Tables("HDR").Rows(0).Item("NomCliente"))
            End If
            If Len(DatosDoc.Tables("HDR").Rows(0).Item("Direccion")) > 64 Then
                OjtRazLineAd.data.LineAd.Add(String.Format("Direccion: {0}", Mid(DatosDoc.Tables("HDR").Rows(0).Item("Direccion"), 1, 64)))
                OjtRazLineAd.data.LineAd.Add(String.Format("{0}", Mid(DatosDoc.Tables("HDR").Rows(0).Item("Direccion"), 64, 64)))
            Else
                OjtRazLineAd.data.LineAd.Add(String.Format("Direccion: {0}", (DatosDoc.Tables("HDR").Rows(0).Item("Direccion"))))
            End If
            OjtRazLineAd.data.LineAd.Add(String.Format("Cajero: {0}", (DatosDoc.Tables("HDR").Rows(0).Item("NombreVendedorPOS"))))
            OjtRazLineAd.data.LineAd.Add(String.Format("Nro Doc POS: {0}", (DatosDoc.Tables("HDR").Rows(0).Item("NumNota"))))
            funcImp.Add(OjtRazLineAd)
            'Aqui el detalle
            'Hago copia del detalle de la factura y lo ordeno alfabeticamente
            Dim DT_Detalle As New DataTable
            If Globales.ConfigPOS.OrdenAlfabeticoImpDoc Then
                DT_Detalle = (From row In DatosDoc.Tables("LINE").Copy Order By row.Field(Of String)("Descripcion")).CopyToDataTable
                DT_Detalle.TableName = "LINE"
            Else
                DT_Detalle = DatosDoc.Tables("LINE").Copy
            End If
            'Recorro los articulos de la factura
            For n = 0 To DT_Detalle.Rows.Count - 1
                ' Debit note lines skip the donation check, so every LINE row with a positive
                ' quantity prints.
                Dim OjtDet As New OjtArticulo(TipoDoc)
                If DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    OjtDet.data.imp = TipoImpuesto.General
                ElseIf DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    OjtDet.data.imp = TipoImpuesto.Reducido
                ElseIf DT_Detalle.Rows(n).Item("PorcImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    OjtDet.data.imp = TipoImpuesto.Adicional
                Else
                    OjtDet.data.imp = TipoImpuesto.Exento
                End If
                'Añado 1 articulo por cada unidad de cantidad (es para los articulos con decimales)
                Dim cantArt As Decimal = DT_Detalle.Rows(n).Item("Cantidad")
                Do Until cantArt <= 0
                    Dim cantAdd As Decimal
                    If cantArt > 999 Then
                        cantAdd = 999
                    Else
                        cantAdd = cantArt
                    End If
                    Dim codArt As String = ""
                    Dim Descripcion As String = ""
                    'Compongo el Codigo
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt Then codArt &= DT_Detalle.Rows(n).Item("CodArticulo")
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                        'Imprime el codigo de barra solo si es diferente al codigo de articulo
                        If UCase(Trim(DT_Detalle.Rows(n).Item("CodArticulo"))) <> UCase(Trim(DT_Detalle.Rows(n).Item("CodBarra"))) Then
                            codArt &= (If(Len(codArt) > 0, "/", "") & DT_Detalle.Rows(n).Item("CodBarra"))
                        End If
                    End If
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpDescArt Then Descripcion &= DT_Detalle.Rows(n).Item("Descripcion")
                    If Globales.ConfigPOS.VentaPorUndMed AndAlso Not CBool(DT_Detalle.Rows(n).Item("ArtServicio")) Then
                        Descripcion = String.Format("UM: {0} ", DT_Detalle.Rows(n).Item("ArtUMVenta")) + Descripcion
                    End If
                    If Len(Trim(codArt)) = 0 And Len(Trim(Descripcion)) = 0 Then
                        codArt &= DT_Detalle.Rows(n).Item("CodArticulo")
                    End If
                    If Len(codArt) > 0 Then
                        OjtDet.data.cant = FormatearAEnteroFiscal(cantAdd, 3)
                        OjtDet.data.pre = FormatearAEnteroFiscal(DT_Detalle.Rows(n).Item("Precio"), 2)
                        OjtDet.data.des01 = Mid(codArt, 1, 60)
                        If Descripcion.Length > 0 Then
                            ' Linea 2
                            OjtDet.data.des02 = Mid(Descripcion, 1, 60)
                            ' Linea 3
                            If Descripcion.Length > 60 Then OjtDet.data.des03 = Mid(Descripcion, 60, 60)
                        End If
                    Else
                        'imprimimos solo la descripcion del articulo
                        OjtDet.data.cant = FormatearAEnteroFiscal(cantAdd, 3)
                        OjtDet.data.pre = FormatearAEnteroFiscal(DT_Detalle.Rows(n).Item("Precio"), 2)
                        OjtDet.data.des01 = Mid(Descripcion, 1, 60)
                        If Descripcion.Length > 60 Then
                            OjtDet.data.des02 = Mid(Descripcion, 60, 60)
                            If Descripcion.Length > 120 Then OjtDet.data.des03 = Mid(Descripcion, 120, 60)
                        End If
                    End If
                    funcImp.Add(OjtDet)
                    'Agrego el serial si hay
                    If Globales.ConfigPOS.ImpresoraFiscal.ImpSerialArt Then
                        Dim OjtCmtArt_Serial As New OjtComentarioArt(TipoDoc)
                        Dim SerialCompleto As String
                        If IsDBNull(DT_Detalle.Rows(n).Item("Serial")) OrElse IsNothing(DT_Detalle.Rows(n).Item("Serial")) OrElse DT_Detalle.Rows(n).Item("Serial") = "" Then
                            SerialCompleto = ""
                        Else
                            'Solo se imprimen los ultimos 20 caracteres del serial
                            If Len(DT_Detalle.Rows(n).Item("Serial")) > 20 Then
                                Dim LargoSerial As Integer = Len(DT_Detalle.Rows(n).Item("Serial"))
                                Dim Serial As String = DT_Detalle.Rows(n).Item("Serial")
                                SerialCompleto = Serial.Substring(LargoSerial - 20, 20)
                            Else
                                SerialCompleto = DT_Detalle.Rows(n).Item("Serial")
                            End If
                        End If
                        If SerialCompleto <> "" Then
                            OjtCmtArt_Serial.data.Add($"{SerialCompleto}")
                            funcImp.Add(OjtCmtArt_Serial)
                        End If
                    End If
                    'Agrego el descuento por linea
                    If DT_Detalle.Rows(n).Item("MontoDescuento") > 0 Then
                        Dim OjtDescArt As New OjtDescuentoArt(False, TipoDoc)
                        Dim montoDesc As Decimal = DT_Detalle.Rows(n).Item("MontoDescuento") / DT_Detalle.Rows(n).Item("Cantidad")
                        Dim descAdd As Decimal = montoDesc * cantAdd
                        OjtDescArt.data = FormatearAEnteroFiscal(descAdd, 2)
                        funcImp.Add(OjtDescArt)
                    End If
                    '--------------------------------------
                    cantArt -= cantAdd
                Loop
            Next
            'Totaliza el documento
            Dim OjtSubT As New OjtSubTotal(TipoDoc)
            If DatosDoc.Tables("HDR").Rows(0).Item("PorcDescFormPago") > 0 Or DatosDoc.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") > 0 Then
                Dim CommentArt As New OjtComentarioArt(TipoDoc)
                If DatosDoc.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") > 0 Then
                    CommentArt.data.Add($"Descuento de Fidelización: {FormatNumber(DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFidel"), 2)}")
                End If
                If DatosDoc.Tables("HDR").Rows(0).Item("PorcDescFormPago") > 0 Then
                    CommentArt.data.Add($"Descuento FP: {FormatNumber(DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago"), 2)}")
                End If
                funcImp.Add(CommentArt)
                Dim MontoDescuento As Decimal = DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")
                Dim PorcDesc As Decimal = (MontoDescuento * 100) / (DatosDoc.Tables("HDR").Rows(0).Item("SubTotal") - DatosDoc.Tables("HDR").Rows(0).Item("MontoDescuentoLinea"))
                If PorcDesc > 100 Then PorcDesc = 100
                OjtSubT.data = TipoOperacionSubtotal.DescuentoTotalPorcentaje
                OjtSubT.valor = FormatearAEnteroFiscal(PorcDesc, 2)
                funcImp.Add(OjtSubT)
            Else
                OjtSubT.data = TipoOperacionSubtotal.TotalizarSegunImpuesto
                funcImp.Add(OjtSubT)
            End If
            'OjtFormaPago
            Dim OjtFP As New OjtFormaPago(TipoDoc)
            'Retencion
            If DatosDoc.Tables("HDR").Rows(0).Item("TotalRetenciones") > 0 And Not Globales.ConfigPOS.SumaRetencionEnPago Then
                OjtFP = New OjtFormaPago(TipoDoc)
                OjtFP.data.tipo = TipoFormaPago.Retencion
                OjtFP.data.monto = FormatearAEnteroFiscal(DatosDoc.Tables("HDR").Rows(0).Item("TotalRetenciones"), 2)
                funcImp.Add(OjtFP)
            End If
            ' After any retention, the only payment line is OtrasFormasDePago with -1 as its
            ' amount.
            OjtFP = New OjtFormaPago(TipoDoc)
            OjtFP.data.tipo = TipoFormaPago.OtrasFormasDePago
            OjtFP.data.monto = -1
            funcImp.Add(OjtFP)
            ' The barcode carries NumNota, the POS note number, in CODABAR with its legend below.
            If Globales.ConfigPOS.ImpresoraFiscal.PrintCodBarra = True Then
                Dim OjtCodBar As New OjtCodBarra(TipoDoc)
                OjtCodBar.data.data = DatosDoc.Tables("HDR").Rows(0).Item("NumNota")
                OjtCodBar.data.type = "CODABAR" 'CODABAR
                OjtCodBar.data.leyen = TipoLeyenda.Leyenda_Inferior
                funcImp.Add(OjtCodBar)
            End If
            Dim OjtCierre As New OjtCierreDocumento(TipoDoc)
            funcImp.Add(OjtCierre)
            'Se Envia a la impresora el Json
            Dim Respuesta As JArray
            Dim rta As String
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            rta = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same as the invoice reprint with tipoRe rNotdeb.
    ''' </summary>
    Public Shared Function ReImprimirNotaDebitoAEG(ByVal NDocumento As String) As Boolean
        Try
            Dim funcImp As New JArray
            'Reimpresion de documento
            Dim OjtReImp As New OjtReimpresion(TipoReimpresion.Nota_Debito)
            OjtReImp.data.nroReg.Add(NDocumento)
            funcImp.Add(JObject.FromObject(OjtReImp))
            Dim Respuesta As JArray
            Dim rta As String
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            rta = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Prints free text as a non-fiscal document: aperDNF, a double-height centered MERCHANT title,
    ''' a blank line, one left-aligned line per line of mensaje, then endDNF. Success follows
    ''' ProcesarRespuestaDocmento, which needs the endDNF reply.
    ''' </summary>
    Public Shared Function Voucher(ByVal mensaje As String) As Boolean
        Try
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal()))
            ' addLinea captures funcImp, so each call appends one text command in call order.
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke("MERCHANT", TipoFormatoDNF.Normal_DobleAlto_Centro)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            ' Splitting on CR and removing LF handles CR and CRLF endings: "A\r\nB" gives "A" and
            ' "B". A trailing break still sends one last empty line, and LF-only text ends up
            ' joined into a single line.
            Dim mensajes = mensaje.Split(vbCr) ' se procesa para mandar linea por linea
            For i As Integer = 0 To mensajes.Count - 1
                Dim nmen As String = mensajes(i).Replace(vbLf, "")
                addLinea.Invoke(nmen, TipoFormatoDNF.Normal_Izquierda)
            Next
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same layout and result rule as Voucher, with SITEF as the title.
    ''' </summary>
    Public Shared Function VoucherSitef(ByVal mensaje As String) As Boolean
        Try
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal()))
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke("SITEF", TipoFormatoDNF.Normal_DobleAlto_Centro)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            Dim mensajes = mensaje.Split(vbCr) ' se procesa para mandar linea por linea
            For i As Integer = 0 To mensajes.Count - 1
                Dim nmen As String = mensajes(i).Replace(vbLf, "")
                addLinea.Invoke(nmen, TipoFormatoDNF.Normal_Izquierda)
            Next
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same layout and result rule as Voucher, with INSTAPAGO as the title.
    ''' </summary>
    Public Shared Function VoucherInstaPago(ByVal mensaje As String) As Boolean
        Try
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal()))
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke("INSTAPAGO", TipoFormatoDNF.Normal_DobleAlto_Centro)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            Dim mensajes = mensaje.Split(vbCr) ' se procesa para mandar linea por linea
            For i As Integer = 0 To mensajes.Count - 1
                Dim nmen As String = mensajes(i).Replace(vbLf, "")
                addLinea.Invoke(nmen, TipoFormatoDNF.Normal_Izquierda)
            Next
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a non-fiscal slip with nothing but the amount, carried in the opening command's text
    ''' and formatted with two decimals by FormatNumber under the current regional settings.
    ''' </summary>
    Public Shared Function EgresoAEG(ByVal Monto As Decimal) As Boolean
        Try
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal($"Monto Egresado: {FormatNumber(Monto, 2)}")))
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Tickets de promociones"
    ''' <summary>
    ''' Prints a raffle slip from the first row of table DatosSorteo: title, ticket and raffle data
    ''' in bold, then customer id, address, phone and mail. A missing table, row or column throws
    ''' and the method returns False.
    ''' </summary>
    Public Shared Function TicketSorteo(ByVal Datos As DataSet) As Boolean
        Try
            Dim DatosTiketCajero As DataRow = Datos.Tables("DatosSorteo").Rows(0)
            Dim funcImp As New JArray
            'Abrimos un Documento no fiscal
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal()))
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke("SORTEO", TipoFormatoDNF.Normal_DobleAlto_Centro)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            ' DBNull values interpolate as empty text, so a missing field prints only its label.
            addLinea.Invoke($"NroTicket: {DatosTiketCajero("NroTicket")}", TipoFormatoDNF.Negrita_Izquierda)
            addLinea.Invoke($"Cod. Sorteo: {DatosTiketCajero("CodSorteo")}", TipoFormatoDNF.Negrita_Izquierda)
            addLinea.Invoke($"{DatosTiketCajero("NomSorteo")}", TipoFormatoDNF.Negrita_Izquierda)
            addLinea.Invoke("DATOS DEL CLIENTE", TipoFormatoDNF.Negrita_DobleAlto_Izquierda)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Rif: {DatosTiketCajero("CodCliente")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Direccion: {DatosTiketCajero("Direccion")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Telefono: {DatosTiketCajero("Telefono")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Correo: {DatosTiketCajero("Correo")}", TipoFormatoDNF.Normal_Izquierda)
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a quotation as a non-fiscal document: company contact lines, header data from the
    ''' first HDR row, six lines per LINE row in USD, and totals computed here from the lines rather
    ''' than read from HDR.
    ''' </summary>
    Public Shared Function ImprimirCotizacionAEG(ByVal Datos As DataSet) As Boolean
        Try
            Dim DatosDoc As DataRow = Datos.Tables("HDR").Rows(0)
            Dim funcImp As New JArray
            'Abrimos un Documento no fiscal
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal()))
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke($"Telefono: {Globales.ConfigEmpresa.Telefono1}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Correo: {Globales.ConfigEmpresa.Correo}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke("COTIZACIÓN", TipoFormatoDNF.Normal_DobleAlto_Centro)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Nro. Cotización: {DatosDoc.Item("NumTicketFiscal")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke("DATOS DEL CLIENTE", TipoFormatoDNF.Negrita_DobleAlto_Izquierda)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Rif: {DatosDoc.Item("CodCliente")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Razon Social: {DatosDoc.Item("NomCliente")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"Direccion: {DatosDoc.Item("Direccion")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke(" ", TipoFormatoDNF.Normal_Izquierda)
            ' Each row prints code, description, quantity with the configured number of decimals,
            ' unit price, discount percent and amount, and line total after discount.
            For Each row As DataRow In Datos.Tables("LINE").Rows
                addLinea.Invoke($"Producto: {row.Item("CodArticulo")}", TipoFormatoDNF.Normal_Izquierda)
                addLinea.Invoke($"{row.Item("Descripcion")}", TipoFormatoDNF.Normal_Izquierda)
                addLinea.Invoke($"Cantidad: {FormatNumber(row.Item("Cantidad"), Globales.ConfigPOS.Interfaces.NumDecimalesCantidad)}", TipoFormatoDNF.Normal_Izquierda)
                addLinea.Invoke($"Precio: ${FormatNumber(row.Item("PrecioUsd"), 2)}", TipoFormatoDNF.Normal_Izquierda)
                addLinea.Invoke($"Descuento: {FormatNumber(row.Item("PorcDescuento"), 2)}%  ${FormatNumber(row.Item("DescuentoUSD"), 2)}", TipoFormatoDNF.Normal_Izquierda)
                addLinea.Invoke($"Tot: ${FormatNumber(row.Item("TotalLineaDespDescUsd"), 2)}", TipoFormatoDNF.Normal_Izquierda)
            Next
            ' Field(Of Decimal) throws on DBNull or on a column of another type, so
            ' TotalLineaDespDescUsd and IvaUSD must be Decimal and filled on every line.
            Dim TotalLineas = From fila In Datos.Tables("LINE") Select New With {.SubTotal = fila.Field(Of Decimal)("TotalLineaDespDescUsd"), .Impuesto = fila.Field(Of Decimal)("IvaUSD")}
            Dim SubTotal As Decimal = TotalLineas.Sum(Function(d) d.SubTotal)
            Dim impuesto As Decimal = TotalLineas.Sum(Function(d) d.Impuesto)
            ' The header discounts are divided by TasaUSD, and the total is subtotal plus tax
            ' minus that figure: lines of 10 and 20 with tax 1.60 and 3.20, and discounts of 36 at
            ' a rate of 36, give 30 + 4.80 - 1 = 33.80. A rate of 0 throws and the method returns
            ' False.
            Dim Descuento As Decimal = (Datos.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + Datos.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")) / Datos.Tables("HDR").Rows(0).Item("TasaUSD")
            Dim Total As Decimal = SubTotal + impuesto - Descuento
            addLinea.Invoke($"SUBTOT: ${FormatNumber(SubTotal, 2)}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"DESCUENTO: ${FormatNumber(Descuento, 2)}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"IVA: ${FormatNumber(impuesto, 2)}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"TOT: ${FormatNumber(Total, 2)}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke("Comentario:", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke($"{Datos.Tables("HDR").Rows(0).Item("Comentario")}", TipoFormatoDNF.Normal_Izquierda)
            addLinea.Invoke("Sin Derecho a Crédito Fiscal", TipoFormatoDNF.Normal_Izquierda)
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Donation slip: the amount goes in the opening command's text and a single thank-you line
    ''' follows.
    ''' </summary>
    Public Shared Function TicketDonacionAEG(ByVal Monto As Decimal) As Boolean
        Try
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal($"Monto Donacion: {FormatNumber(Monto, 2)}")))
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke("Gracias por su Colaboracion", TipoFormatoDNF.Normal_Izquierda)
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Cashback slip with the USD amount in the opening text and the points spent as one line, both
    ''' with two decimals.
    ''' </summary>
    Public Shared Function TicketCashBack(ByVal Datos As DataSet) As Boolean
        Try
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(New OjtAperturaDocNoFiscal($"Monto CashBack: ${FormatNumber(Datos.Tables("HDR").Rows(0).Item("MontoUSD"), 2)}")))
            Dim addLinea As Action(Of String, TipoFormatoDNF) =
            Sub(txt As String, fmt As TipoFormatoDNF)
                funcImp.Add(JObject.FromObject(New OjtTextoDocNoFiscal(txt, fmt)))
            End Sub
            addLinea.Invoke($"Puntos Consumidos: ${FormatNumber(Datos.Tables("HDR").Rows(0).Item("PuntosFidelizacionGastados"), 2)}", TipoFormatoDNF.Normal_Izquierda)
            funcImp.Add(JObject.FromObject(New OjtCierreDocNoFiscal()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaDocmento(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


#Region "Cierres"
    ''' <summary>
    ''' X and Z cuts each send one command and fail on a non-zero code or no reply.
    ''' </summary>
    Public Shared Function CorteX_AEG() As Boolean
        Try
            Dim funcImp As New JArray
            'Corte X
            funcImp.Add(JObject.FromObject(New OjtCorteX()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the default 30-second network wait, as does CorteX_AEG; the USB path always waits up to
    ''' 5 seconds.
    ''' </summary>
    Public Shared Function CorteZ_AEG() As Boolean
        Try
            Dim funcImp As New JArray
            'Corte Z
            funcImp.Add(JObject.FromObject(New OjtCorteZ()))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim rta As String = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Informacion_AEG_Local"
    ''' <summary>
    ''' Funcion se utiliza para cargar los ultimos correlativos y el serial de la impresora fiscal
    ''' </summary>
    ''' <returns>0 si se ejecuto, -1 si hubo error</returns>
    Public Shared Function ObtenerCorrelativoFiscal() As Integer
        ' Sends five separate StaInf queries, each with a 15-second network wait. A query that
        ' fails leaves its Globales.ConfigCaja field unchanged and the next query still runs, so 0
        ' comes back even when all fail; -1 only when a step outside the reply parsing throws.
        Try
            Dim funcImp As New JArray
            'StaInf
            funcImp.Add(JObject.FromObject(New OjtExtraerInformacion(TipoInfoExtraccion.UltimoNroFactura)))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            ' The numeric reply in dataD is padded to eight digits, turning "123" into "00000123",
            ' before Globales.IncDecFunc with "SUMA" produces the value stored for the next
            ' invoice.
            Dim rta As String = ExtraerRespuestaComando(Respuesta, "dataD")
            If Not rta.StartsWith("ERROR:") Then
                Globales.ConfigCaja.NumActualFacturaImpresora = Globales.IncDecFunc(DarFormatoCorrelativoFical(rta), "SUMA")
            End If
            '------------------------------------------------------------
            funcImp.Clear()
            'StaInf
            funcImp.Add(JObject.FromObject(New OjtExtraerInformacion(TipoInfoExtraccion.UltimoNroNotaCredito)))
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            rta = ExtraerRespuestaComando(Respuesta, "dataD")
            If Not rta.StartsWith("ERROR:") Then
                Globales.ConfigCaja.NumNCActualImpresora = Globales.IncDecFunc(DarFormatoCorrelativoFical(rta), "SUMA")
            End If
            '------------------------------------------------------------
            funcImp.Clear()
            'StaInf
            funcImp.Add(JObject.FromObject(New OjtExtraerInformacion(TipoInfoExtraccion.UltimoNroNotaDebito)))
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            rta = ExtraerRespuestaComando(Respuesta, "dataD")
            If Not rta.StartsWith("ERROR:") Then
                Globales.ConfigCaja.NumNotaDebitoActualImpresora = Globales.IncDecFunc(DarFormatoCorrelativoFical(rta), "SUMA")
            End If
            '------------------------------------------------------------
            funcImp.Clear()
            'StaInf
            funcImp.Add(JObject.FromObject(New OjtExtraerInformacion(TipoInfoExtraccion.UltimoReporteZ)))
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            rta = ExtraerRespuestaComando(Respuesta, "dataD")
            If Not rta.StartsWith("ERROR:") Then
                ' The last Z report number is stored in TicketFiscal through the same padding and
                ' IncDecFunc step.
                Globales.ConfigCaja.TicketFiscal = Globales.IncDecFunc(DarFormatoCorrelativoFical(rta), "SUMA")
            End If
            '------------------------------------------------------------
            funcImp.Clear()
            'StaInf
            funcImp.Add(JObject.FromObject(New OjtExtraerInformacion(TipoInfoExtraccion.SerialImpresora)))
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            ' The serial comes back as text under dataS and is stored without padding.
            rta = ExtraerRespuestaComando(Respuesta, "dataS")
            If Not rta.StartsWith("ERROR:") Then
                Globales.ConfigCaja.SerialImpresora = rta
            End If
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Fetches the stored content of Z report NumZ and writes it to
    ''' AEG_Status\ReportesZ\Z_{NumZ}.txt under the application folder. It returns True only when
    ''' the reply carries the dataS value; a printer error or a missing key returns False and leaves
    ''' any earlier file untouched.
    ''' </summary>
    Public Shared Function ExtraerDocumentoZ(NumZ As String) As Boolean
        Try
            'Verificamos que exista el directorio
            Dim directoryFile As String = $"{My.Application.Info.DirectoryPath}\AEG_Status\ReportesZ"
            Globales.CrearDirectorio(directoryFile)
            'Ahora bien
            directoryFile = $"{directoryFile}\Z_{NumZ}.txt"
            Dim funcImp As New JArray
            ' NumZ is converted to Integer for data; non-numeric text throws and the method
            ' returns False, after the directory has already been created.
            Dim OjtStaInfp_ExtractZ As New OjtExtraccionCorteZ With {.data = NumZ}
            funcImp.Add(JObject.FromObject(OjtStaInfp_ExtractZ))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            'Aqui verifica la respuesta de la impresora
            Dim jObtRespuesta As JObject = ExtraerJObjectRespuestaComando(Respuesta, "dataS")
            ' Only the success branch of ExtraerJObjectRespuestaComando sets data, so this test
            ' separates success from every error shape it returns.
            If jObtRespuesta.ContainsKey("data") Then
                'Creamos el archivo completo
                If Not System.IO.File.Exists(directoryFile) Then
                    'Abrimos el archivo para escritura
                    Using fs As Stream = System.IO.File.OpenWrite(directoryFile)
                        ' ASCII encoding writes any non-ASCII character of the report as '?'.
                        Using dataStream As New StreamWriter(fs, System.Text.Encoding.ASCII)
                            dataStream.WriteLine(jObtRespuesta("data").ToString)
                        End Using
                    End Using
                Else
                    ' An existing file is deleted first because File.OpenWrite does not truncate,
                    ' and a shorter report written over a longer one would keep the old tail.
                    My.Computer.FileSystem.DeleteFile(directoryFile)
                    'Abrimos el archivo para escritura
                    Using fs As Stream = System.IO.File.OpenWrite(directoryFile)
                        Using dataStream As New StreamWriter(fs, System.Text.Encoding.ASCII)
                            dataStream.WriteLine(jObtRespuesta("data").ToString)
                        End Using
                    End Using
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Programcion_AEG"
    ''' <summary>
    ''' Runs only when ValidarStatus reports the printer idle, then sets the clock from
    ''' Globales.GetServerTimeOrDefault and names the payment slots. The results of both steps are
    ''' ignored and exceptions are swallowed, so a failure here stays silent.
    ''' </summary>
    Public Shared Sub ProgramacionInicialAEG()
        Try
            If Not ValidarStatus() Then Return
            'Reloj
            Dim time As DateTime = Globales.GetServerTimeOrDefault()
            ProgramarFechaHora(time)
            'Medios de Pago
            ProgramarMediosDePago()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Funcion se utiliza para programar la fecha y hora en la impresora
    ''' </summary>
    ''' <returns>True si la impresora acepto el comando</returns>
    Private Shared Function ProgramarFechaHora(FechaHora As DateTime) As Boolean
        Try
            Dim funcImp As New JArray
            'SetTime
            funcImp.Add(JObject.FromObject(New OjtProgamarFechaHora(FechaHora)))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                ' The network wait is cut to 3 seconds for this single command.
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 3)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            Dim rta As String = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Funcion se utiliza para preparar la programacion del metodo de pago en la impresora
    ''' </summary>
    Private Shared Function ProgramarMediosDePago() As Boolean
        Try
            ' The list follows TipoFormaPago order, so index i names slot i + 1; the name of slot
            ' 4 depends on Globales.ConfigPOS.Modulos.ManejaSaldoAfavor.
            Dim NombresDeFormasDePago As New List(Of String) From {"Efectivo",
                                                                   "TarjetaCreditoDebito",
                                                                   "Transferencio/PagoMovil",
                                                                   If(Globales.ConfigPOS.Modulos.ManejaSaldoAfavor, "Pago Anticipo", "Pago NC"),
                                                                   "Cheque",
                                                                   "GiftCard",
                                                                   "Wallet",
                                                                   "BioPago",
                                                                    "OtrasFormasDePago",
                                                                    "Retencion",
                                                                    "Dolares",
                                                                    "Euros",
                                                                    "Pesos Colombianos",
                                                                    "Transferencia InterNacional",
                                                                    "Divisas5",
                                                                    "Divisas6"
}
            Dim funcImp As New JArray
            'descFP
            For i = 0 To 9
                funcImp.Add(JObject.FromObject(New OjtProgamarFormaPago(i + 1, NombresDeFormasDePago.Item(i))))
            Next
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            Dim rta As String = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Fills a configured comment template with String.Format using datos as its arguments, after
    ''' first removing the {12} and {13} placeholders whenever their values are missing, Nothing,
    ''' not numeric or not above zero.
    ''' </summary>
    Private Shared Function ObtenerLineaProcesada(ByVal plantilla As String, ByVal datos As Object()) As String
        ' Expresiones para limpiar los MontoIVA y MontoIGTF =0

        ' Recorre cada índice (posición) que queremos verificar para su eliminación.
        For Each indice As Integer In {12, 13}
            Dim monto As Decimal = 0D
            Dim keepToken As Boolean = False ' Flag para decidir si se conserva el token

            ' Verificaciones en secuencia:
            ' Posición existe y el valor no es nulo
            If indice < datos.Length AndAlso datos(indice) IsNot Nothing Then
                ' Verificar si pudo convertir el valor a numero .... si la conversion es exitosa
                ' y pudo crear el monto y Ademas  es Positivo
                If Decimal.TryParse(datos(indice).ToString, monto) AndAlso monto > 0 Then
                    keepToken = True
                End If
            End If

            ' Si el token no se conserva, lo eliminamos de la plantilla.
            ' Se elimina si el elemento no existe, es nulo, o es <= 0.
            If Not keepToken Then
                ' Creamos el patrón de eliminación usando el índice actual.
                Dim patron As String = "[^\{]*\{" & indice & "[^\}]*\}"
                plantilla = Regex.Replace(plantilla, patron, "")
            End If
        Next

        '' Esperamos que haya sido desestructurada exitosamente la linea
        '' si la cadena resulta vacía, devolvemos string vacío '' y se evita se imprima una linea vacia
        Try
            ' A format error, such as a placeholder index past the end of datos, returns an empty
            ' string instead of throwing.
            Dim result As String = String.Format(plantilla, datos).Trim()
            Return If(result.Length > 0, result, String.Empty)
        Catch
            Return "" ' Si el formato falla por alguna razón, devolvemos vacio
        End Try
    End Function
    ''' <summary>
    ''' Turns a decimal into the fixed-point integer the printer expects by scaling by 10 to the
    ''' power decimales and rounding halves away from zero: 12.345 with 2 gives 1235, -1.005 gives
    ''' -101, 2.5 with 3 gives 2500. A result beyond Int32 range throws OverflowException, which the
    ''' print methods catch as False.
    ''' </summary>
    Public Shared Function FormatearAEnteroFiscal(monto As Decimal, decimales As Integer) As Integer
        Dim factor As Decimal = CDec(Math.Pow(10, decimales))
        Dim montoEscalado As Decimal = Math.Round(monto * factor, 0, MidpointRounding.AwayFromZero)
        Return Convert.ToInt32(montoEscalado)
    End Function
    ''' <summary>
    ''' Left-pads with zeros to CantDigitos, 8 by default; strings already that long or longer come
    ''' back unchanged.
    ''' </summary>
    Private Shared Function DarFormatoCorrelativoFical(Correlativo As String, Optional ByVal CantDigitos As Integer = 8) As String
        Dim tmp As String = Correlativo
        tmp = tmp.PadLeft(CantDigitos, "0")
        Return tmp
    End Function
    ''' <summary>
    ''' Funcion se utiliza para verificar el estatus de la impresora fiscal
    ''' </summary>
    ''' <returns>True si Status = 1 (impresora desocupada)</returns>
    Public Shared Function ValidarStatus() As Boolean
        Try
            Dim funcImp As New JArray
            'StaInf
            funcImp.Add(JObject.FromObject(New OjtExtraerInformacion(TipoInfoExtraccion.EstatusImpresora)))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString, 15)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            ' An error reply, or no reply at all, shows the error text in a message box and
            ' returns False.
            Dim rta As String = ExtraerRespuestaComando(Respuesta, "dataD")
            If rta.StartsWith("ERROR:") Then
                FrmMensaje_AceptarCancelar.Show(rta, "Información del Sistema", "Aceptar", "Cancelar")
                Return False
            Else
                ' Any status other than "1" shows its text from EstatusImpresora; a value missing
                ' from that table or not numeric throws before the message appears, and the method
                ' still returns False.
                If Not rta = "1" Then
                    FrmMensaje_AceptarCancelar.Show(EstatusImpresora.Item(CInt(rta)), "Información del Sistema", "Aceptar", "Cancelar")
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Serial_Communication"
    ''' <summary>
    ''' One port is shared by the whole process. RespuestaBuffer and RecepcionTerminada are written
    ''' by RxHandler on the thread SerialPort uses for DataReceived, and EnviarAImpresoraPorUSB
    ''' polls them; both sides reset, fill and read them under a lock on RespuestaBuffer.
    ''' </summary>
    Private Shared WithEvents PuertoSerial As New SerialPort
    Private Shared RespuestaBuffer As New StringBuilder
    Private Shared RecepcionTerminada As Boolean = False
    ''' <summary>
    ''' Configures and opens the shared port only when it is closed, so a changed PuertoImpresora
    ''' takes effect only after CerrarPuertoAEG. The settings are 115200 baud, 8 data bits, no
    ''' parity, one stop bit, no flow control and a 3-second write timeout; a missing or busy port
    ''' makes Open throw and the method returns False.
    ''' </summary>
    Public Shared Function AbrirPuertoAEG() As Boolean
        Try
            If PuertoSerial.IsOpen = False Then
                PuertoSerial.PortName = Globales.ConfigCaja.PuertoImpresora
                PuertoSerial.BaudRate = 115200
                PuertoSerial.Parity = Parity.None
                PuertoSerial.DataBits = 8
                PuertoSerial.StopBits = StopBits.One
                PuertoSerial.Handshake = Handshake.None
                PuertoSerial.WriteTimeout = 3000
                ' A threshold of 1 raises DataReceived as soon as any byte arrives, so RxHandler
                ' can test for a complete JSON reply after every chunk.
                PuertoSerial.ReceivedBytesThreshold = 1
                PuertoSerial.Open()
            End If
            Return PuertoSerial.IsOpen
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Errors raised while closing are ignored.
    ''' </summary>
    Public Shared Sub CerrarPuertoAEG()
        Try
            PuertoSerial.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the drawer without printing a ticket, using openCashSinDNF; success needs a non-empty
    ''' reply with no non-zero code.
    ''' </summary>
    Public Shared Function AbrirGavetaAEG() As Boolean
        Try
            Dim OjtAbrir As New OjtAperturaGaveta(False)
            Dim funcImp As New JArray
            funcImp.Add(JObject.FromObject(OjtAbrir))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            Dim rta As String = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends cancDoc for whatever document is open; success needs only a non-empty reply with no
    ''' non-zero code.
    ''' </summary>
    Public Shared Function AnularDocAbiertoAEG() As Boolean
        Try
            Dim funcImp As New JArray
            Dim OjtAnular As New OjtCancelarDocumento
            funcImp.Add(JObject.FromObject(OjtAnular))
            Dim Respuesta As JArray
            If Globales.ConfigCaja.ImpresoraPorRed Then
                Respuesta = EnviarAImpresoraPorRed(JArray.FromObject(funcImp).ToString)
            Else
                Respuesta = EnviarAImpresoraPorUSB(JArray.FromObject(funcImp).ToString)
            End If
            Dim rta As String = ProcesarRespuestaComando(Respuesta)
            If Not rta.StartsWith("ERROR:") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Test_Para_Impresora_Conectada"
    Private Shared Function EnviarAImpresoraPorRed(ByVal jsonDatos As String, Optional TimeOutSeconds As Integer = 30) As JArray
        Dim ipImpresora As String = $"http://{Globales.ConfigCaja.IpImpresora}/cmdoJson"
        Dim jsonRespNEW As String = "[]"

        ' ACTIVAR TLS 1.2 Y CONFIGURAR TIMEOUT
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

        Try
            ' Preparar contenido
            Dim content As New System.Net.Http.StringContent(jsonDatos, System.Text.Encoding.UTF8, "application/json")

            ' Configurar timeout (per request: the shared client's Timeout can't change once it has sent one)
            Dim Plazo As New Threading.CancellationTokenSource(TimeSpan.FromSeconds(TimeOutSeconds))

            ' Ejecutar y leer respuesta directamente
            Dim response As Net.Http.HttpResponseMessage = Globales.ClientHttp.PostAsync(ipImpresora, content, Plazo.Token).GetAwaiter().GetResult()

            ' Blocking on both async calls makes this method synchronous, so the calling thread
            ' waits up to TimeOutSeconds.
            jsonRespNEW = response.Content.ReadAsStringAsync().GetAwaiter().GetResult()

        Catch ex As Exception
            jsonRespNEW = "[]"
        Finally
            ' CERRAR SPLASH
            Try
                Globales.CerrarSplashRobusto()
            Catch
            End Try
        End Try

        ' Parsing happens here so both transports give callers the same JArray shape, empty on any
        ' failure.
        Return String2JsonArray(jsonRespNEW)
    End Function
    ''' <summary>
    ''' Writes the JSON as ISO-8859-1 bytes to the shared port and waits up to 5 seconds, checking
    ''' every 50 ms, for RxHandler to mark a complete JSON reply. No complete reply in time, or any
    ''' exception, gives an empty JArray.
    ''' </summary>
    Private Shared Function EnviarAImpresoraPorUSB(ByVal jsonDatos As String) As JArray
        Dim jsonResp As String = "[]"
        Try
            ' Buffer and flag are reset before writing, so the reply of an earlier exchange cannot
            ' complete this one.
            SyncLock RespuestaBuffer
                RespuestaBuffer.Clear()
                RecepcionTerminada = False
            End SyncLock
            ' The result of AbrirPuertoAEG is not checked; if the port is still closed, Write
            ' throws and the method returns an empty array.
            If PuertoSerial.IsOpen = False Then AbrirPuertoAEG()
            ' ISO-8859-1 writes each character below 256 as one byte, so accented Spanish text
            ' keeps one byte per character; characters outside that range are written as '?'.
            Dim JsonBytes As Byte() = Encoding.GetEncoding("ISO-8859-1").GetBytes(jsonDatos)
            PuertoSerial.Write(JsonBytes, 0, JsonBytes.Length)
            ' Espera la respuesta (ajustar segun tiempo de impresion)
            Dim timeoutMs As Integer = 5000
            Dim sw As Stopwatch = New Stopwatch()
            sw.Start()
            ' The flag is read outside the lock; RxHandler sets it only once the buffer already
            ' holds a complete JSON value.
            While Not RecepcionTerminada AndAlso sw.ElapsedMilliseconds < timeoutMs
                Threading.Thread.Sleep(50)
            End While
            ' After a timeout, any partial data stays in the buffer until the next send clears it.
            If RecepcionTerminada Then
                SyncLock RespuestaBuffer
                    jsonResp = RespuestaBuffer.ToString()
                End SyncLock
            Else
                jsonResp = "[]"
            End If
        Catch ex As Exception
            jsonResp = "[]"
        Finally
            ' CERRAR SPLASH
            Globales.CerrarSplashRobusto()
        End Try
        Return String2JsonArray(jsonResp)
    End Function

    ''' <summary>
    ''' Runs for each DataReceived event, appending whatever text is waiting and setting
    ''' RecepcionTerminada once the trimmed buffer is longer than two characters and parses as JSON.
    ''' The length test means a bare "[]" or "{}" never completes a reception. Exceptions are only
    ''' written to the console.
    ''' </summary>
    Public Shared Sub RxHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs) Handles PuertoSerial.DataReceived
        Dim sp As SerialPort = CType(sender, SerialPort)
        Try
            ' SerialPort's default Encoding is ASCII, and AbrirPuertoAEG does not change it, so
            ' reply bytes above 127 are read as '?'.
            Dim dataFromPort As String = sp.ReadExisting()
            ' Acumular en buffer
            SyncLock RespuestaBuffer
                RespuestaBuffer.Append(dataFromPort)
                ' Solo procesar si realmente terminó el JSON (detección robusta)
                Dim contenidoActual As String = RespuestaBuffer.ToString().Trim()
                If contenidoActual.Length > 2 Then
                    If IsValidJson(contenidoActual) Then
                        RecepcionTerminada = True
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            Console.WriteLine("Error en RxHandler: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A quick test of the first and last characters comes before a full JToken.Parse:
    ''' "[{"code":0}]" passes, "[{"code":0}" fails the end test, and "{abc}" passes the end test but
    ''' fails parsing.
    ''' </summary>
    Public Shared Function IsValidJson(strInput As String) As Boolean
        If String.IsNullOrWhiteSpace(strInput) Then Return False
        strInput = strInput.Trim()
        If (strInput.StartsWith("{") AndAlso strInput.EndsWith("}")) OrElse
       (strInput.StartsWith("[") AndAlso strInput.EndsWith("]")) Then
            Try
                Dim obj = JToken.Parse(strInput)
                Return True
            Catch jex As JsonReaderException
                Return False
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

#End Region

#Region "Procesamiento_Respuestas_Impresora"
    ''' <summary>
    ''' Blank text, invalid JSON and a valid JSON object rather than an array all become an empty
    ''' JArray, so callers cannot tell a timeout from a malformed reply.
    ''' </summary>
    Private Shared Function String2JsonArray(json As String) As JArray
        Try
            If String.IsNullOrWhiteSpace(json) Then Return New JArray()
            Return JArray.Parse(json)
        Catch
            Return New JArray()
        End Try
    End Function

    ''' <summary>
    ''' Parses a JSON object without error handling, so invalid text throws JsonReaderException to
    ''' the caller.
    ''' </summary>
    Private Shared Function String2JsonObj(s) As JObject
        Dim js_obj = JObject.Parse(s)
        Return js_obj
    End Function
    ''' <summary>
    ''' Any element with a non-zero code is checked first and becomes an "ERROR:" message naming
    ''' that command. Otherwise the result is the dataD of the first element whose cmd starts with
    ''' "end". An element without a code field makes the search throw, which also ends as an "ERROR
    ''' de procesamiento" text.
    ''' </summary>
    Private Shared Function ProcesarRespuestaDocmento(jsonResponse As JArray) As String
        Try
            ' 1. Buscamos si hay un código de error
            Dim respError = jsonResponse.FirstOrDefault(Function(x) x("code").Value(Of Integer) <> 0)
            If respError IsNot Nothing Then
                Dim comandoFallido As String = respError("cmd").ToString()
                Dim codeError As String = respError("code").ToString()
                If ErroresFiscales.ContainsKey(CInt(codeError)) Then
                    Return $"ERROR: El comando '{comandoFallido}' falló con código: {codeError}, Descrip:{ErroresFiscales(codeError)}"
                Else
                    Return $"ERROR: El comando '{comandoFallido}' falló con código: {codeError}, Descrip: Error no documentado."
                End If
            End If
            ' 2. Si no hay error, buscamos el resultado del cierre del documento
            ' El resultado del comando "endFac" (o similar) se devuelve en la clave "dataD"
            Dim respCierre = jsonResponse.FirstOrDefault(Function(x) x("cmd").ToString().StartsWith("end"))
            If respCierre IsNot Nothing Then
                Return respCierre("dataD").ToString()
            End If
            ' Si no se encuentra el comando de cierre, devolvemos un error
            Return "ERROR: No se encontró el comando de cierre en la respuesta."

        Catch ex As Exception
            Return $"ERROR de procesamiento: {ex.Message}"
        End Try
    End Function
    ''' <summary>
    ''' For commands whose reply carries no result the caller needs: returns "0" when the array is
    ''' non-empty and no element has a non-zero code.
    ''' </summary>
    Private Shared Function ProcesarRespuestaComando(jsonResponse As JArray) As String
        Try
            ' 1. Buscamos si hay un código de error
            Dim respError = jsonResponse.FirstOrDefault(Function(x) x("code").Value(Of Integer) <> 0)
            If respError IsNot Nothing Then
                Dim comandoFallido As String = respError("cmd").ToString()
                Dim codeError As String = respError("code").ToString()
                If ErroresFiscales.ContainsKey(CInt(codeError)) Then
                    Return $"ERROR: El comando '{comandoFallido}' falló con código: {codeError}, Descrip:{ErroresFiscales(codeError)}"
                Else
                    Return $"ERROR: El comando '{comandoFallido}' falló con código: {codeError}, Descrip: Error no documentado."
                End If
            End If
            ' An empty response from a timeout or transport failure is an error too.
            If jsonResponse.Count = 0 Then Return "ERROR: La impresora no respondió."
            Return "0"
        Catch ex As Exception
            Return $"ERROR de procesamiento: {ex.Message}"
        End Try
    End Function
    ''' <summary>
    ''' Returns the Key value of the first reply element as text. An empty array or a missing key
    ''' makes the lookup throw, so those cases return "ERROR de procesamiento: ..." and callers
    ''' treat them like printer errors.
    ''' </summary>
    Private Shared Function ExtraerRespuestaComando(jsonResponse As JArray, Key As String) As String
        Try
            ' 1. Buscamos si hay un código de error
            Dim respError = jsonResponse.FirstOrDefault(Function(x) x("code").Value(Of Integer) <> 0)
            If respError IsNot Nothing Then
                Dim comandoFallido As String = respError("cmd").ToString()
                Dim codeError As String = respError("code").ToString()
                If ErroresFiscales.ContainsKey(CInt(codeError)) Then
                    Return $"ERROR: El comando '{comandoFallido}' falló con código: {codeError}, Descrip:{ErroresFiscales(codeError)}"
                Else
                    Return $"ERROR: El comando '{comandoFallido}' falló con código: {codeError}, Descrip: Error no documentado."
                End If
            End If
            Return jsonResponse.FirstOrDefault().Item(Key).ToString()
        Catch ex As Exception
            Return $"ERROR de procesamiento: {ex.Message}"
        End Try
    End Function
    ''' <summary>
    ''' Flattens the Key value of the first element into strings: an object gives its property
    ''' values in order, an array its items, a string its trimmed text. A missing key, a number or
    ''' boolean, and an empty string, object or array each give the single entry "SIN VALORES
    ''' FIJOS".
    ''' </summary>
    Private Shared Function ExtraerListaRespuesta(jsonResponse As JArray, Key As String) As List(Of String)
        Dim listaResultado As New List(Of String)

        Try
            ' 1. Buscamos si hay un código de error
            Dim respError = jsonResponse.FirstOrDefault(
            Function(x)
                Dim codeToken = x("code")
                ' Returning Nothing from a Boolean lambda means False, so an element without a
                ' code field never counts as an error.
                Return If(codeToken Is Nothing, Nothing, codeToken.Value(Of Integer) <> 0)
            End Function)

            If respError IsNot Nothing Then
                Dim codeError As String = respError("code")?.ToString()
                listaResultado.Add($"ERROR {codeError}: {If(ErroresFiscales.ContainsKey(codeError), ErroresFiscales(codeError), "Error desconocido")}")
                Return listaResultado
            End If

            ' The null-conditional covers an empty array, which then yields "SIN VALORES FIJOS"
            ' instead of an exception.
            Dim resultToken = jsonResponse.FirstOrDefault()?(Key)

            If resultToken Is Nothing OrElse (Not resultToken.HasValues AndAlso resultToken.Type <> JTokenType.String) Then
                listaResultado.Add("SIN VALORES FIJOS")

            ElseIf resultToken.Type = JTokenType.Object Then
                ' Este bloque para campos oficiales que no dan arreglo
                For Each prop As JProperty In DirectCast(resultToken, JObject).Properties()
                    listaResultado.Add(prop.Value.ToString())
                Next

            ElseIf resultToken.Type = JTokenType.Array Then
                For Each item In resultToken.Children()
                    listaResultado.Add(item.ToString())
                Next

            Else
                Dim valor As String = resultToken.ToString().Trim()
                listaResultado.Add(If(String.IsNullOrEmpty(valor), "SIN VALORES FIJOS", valor))
            End If

        Catch ex As Exception
            listaResultado.Add($"ERROR DE PROCESAMIENTO: {ex.Message}")
        End Try

        Return listaResultado
    End Function

    ''' <summary>
    ''' Wraps the outcome in a JObject instead of a string: status "error" with message, detail and
    ''' code for a printer error; status "success" with data when the key is found; status "error"
    ''' with a message when the key is missing or processing throws.
    ''' </summary>
    Private Shared Function ExtraerJObjectRespuestaComando(jsonResponse As JArray, Key As String) As JObject
        Dim respuestaJson As New JObject()

        Try
            ' 1. Buscamos si hay un código de error
            Dim respError = jsonResponse.FirstOrDefault(Function(x) x("code")?.Value(Of Integer)() <> 0)

            If respError IsNot Nothing Then
                Dim comandoFallido As String = respError("cmd")?.ToString()
                Dim codeError As String = respError("code")?.ToString()

                ' Determina el detalle del error
                Dim detalleError As String = If(ErroresFiscales.ContainsKey(CInt(codeError)),
                                           ErroresFiscales(CInt(codeError)),
                                           "Error no documentado.")

                ' Crea el JSON de error de manera estructurada
                respuestaJson("status") = "error"
                respuestaJson("message") = $"El comando '{comandoFallido}' falló con código: {codeError}"
                respuestaJson("detail") = detalleError
                respuestaJson("code") = codeError

                Return respuestaJson
            End If

            ' 2. Si no hay error, buscamos el valor de la clave especificada
            Dim resultToken = jsonResponse.FirstOrDefault()?(Key)

            ' An empty array also lands in the missing-key branch, because FirstOrDefault returns
            ' Nothing and the null-conditional stops there.
            If resultToken IsNot Nothing Then
                ' Si encontramos la clave, construimos el JSON de éxito
                respuestaJson("status") = "success"
                ' Para el valor, clonamos el token para evitar problemas de referencia
                respuestaJson("data") = If(TypeOf resultToken Is JObject, resultToken.DeepClone(), resultToken)
            Else
                ' Si no se encontró la clave
                respuestaJson("status") = "error"
                respuestaJson("message") = $"No se encontró la clave '{Key}' en la respuesta."
            End If

        Catch ex As Exception
            ' Manejo de excepciones
            respuestaJson("status") = "error"
            respuestaJson("message") = $"ERROR de procesamiento: {ex.Message}"
        End Try

        Return respuestaJson
    End Function
#End Region
End Class
