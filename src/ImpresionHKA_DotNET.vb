Imports System.Reflection
Partial Module ImpresionHKA_DotNET

    'Esta Clase usa el componente TfhkaNet.dll

    'Configurar puerto conector a la Registradora Fiscal
    Dim iError As Integer
    Dim iStatus As Integer
    Dim bRet As Boolean

    Dim ReporteS1 As TfhkaNet.IF.VE.S1PrinterData
    Dim ReporteS2 As TfhkaNet.IF.VE.S2PrinterData
    Dim ReporteS3 As TfhkaNet.IF.VE.S3PrinterData
    Dim ReporteS4 As TfhkaNet.IF.VE.S4PrinterData
    Dim ReporteS5 As TfhkaNet.IF.VE.S5PrinterData
    Dim ReporteS8E As TfhkaNet.IF.VE.S8EPrinterData
    Dim ReporteS8P As TfhkaNet.IF.VE.S8PPrinterData
    Dim StatusError As TfhkaNet.IF.PrinterStatus
    ''' <summary>
    ''' One driver instance, created with the module, serves every open and close call.
    ''' </summary>
    Dim ImpresoraHKA As New TfhkaNet.IF.VE.Tfhka
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds five messages, 0 to 4.
    ''' </summary>
    Public RError(4) As String

    'Aperturar puerto de com
    Public Function AbrirpuertoFHKA(ByVal Puerto As String) As Boolean
        'Abre el puerto de comunicaciones con la impresora
        bRet = ImpresoraHKA.OpenFpCtrl(Puerto)
        ' bRet keeps the last open result for the rest of the module.
        If (bRet) Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Public Function CerrarpuertoFHKA() As Boolean
        ImpresoraHKA.CloseFpCtrl()
        Return (True)
    End Function


End Module
