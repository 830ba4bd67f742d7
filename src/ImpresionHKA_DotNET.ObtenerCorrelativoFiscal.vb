' Reads the fiscal printer's last invoice, credit note and debit note numbers into the cash
' register configuration, and copies printer status details into a shared array.
' ObtenerCorrelativoFiscal calls LeerInfoImpresora and reads ReporteS1 only when that result is
' non-empty; each number is zero-padded, then passed to IncDecFunc with "SUMA".
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.Management
Imports Newtonsoft.Json
Imports TfhkaNet


Imports System.IO.Ports


Imports System.Net.Sockets


Partial Module ImpresionHKA_DotNET

    Public Function ObtenerCorrelativoFiscal() As Integer

        Dim Res = LeerInfoImpresora()

        ' An empty result returns -1 and leaves all three configuration numbers unchanged.
        If Res.Count > 0 Then

            Globales.ConfigCaja.NumActualFacturaImpresora = ReporteS1.LastInvoiceNumber.ToString
            Globales.ConfigCaja.NumActualFacturaImpresora = DarFormatoCorrelativoFical(Globales.ConfigCaja.NumActualFacturaImpresora)
            Globales.ConfigCaja.NumActualFacturaImpresora = Globales.IncDecFunc(Globales.ConfigCaja.NumActualFacturaImpresora, "SUMA")

            Globales.ConfigCaja.NumNCActualImpresora = ReporteS1.LastCreditNoteNumber.ToString
            Globales.ConfigCaja.NumNCActualImpresora = DarFormatoCorrelativoFical(Globales.ConfigCaja.NumNCActualImpresora)
            Globales.ConfigCaja.NumNCActualImpresora = Globales.IncDecFunc(Globales.ConfigCaja.NumNCActualImpresora, "SUMA")

            Globales.ConfigCaja.NumNotaDebitoActualImpresora = ReporteS1.LastDebitNoteNumber.ToString
            Globales.ConfigCaja.NumNotaDebitoActualImpresora = DarFormatoCorrelativoFical(Globales.ConfigCaja.NumNotaDebitoActualImpresora)
            Globales.ConfigCaja.NumNotaDebitoActualImpresora = Globales.IncDecFunc(Globales.ConfigCaja.NumNotaDebitoActualImpresora, "SUMA")

            Return 0

        Else

            Return -1

        End If

    End Function

    Private Function DarFormatoCorrelativoFical(ByVal Correlativo As String) As String
        Dim NumF As String = Correlativo

        ' For example, "1234" becomes "00001234"; a value of eight or more characters is returned
        ' unchanged.
        NumF = NumF.PadLeft(8, "0"c)

        Return NumF

    End Function

    Public Sub ObtenerStatusImpresora()

        ' Afterwards RError slots 0 to 4 hold the error code, error description, status code,
        ' status description and validity flag as strings.
        StatusError = CType(ImpresoraHKA, [IF].TfhkaCommon).GetPrinterStatus()

        RError(0) = CStr(StatusError.PrinterErrorCode)
        RError(1) = StatusError.PrinterErrorDescription
        RError(2) = CStr(StatusError.PrinterStatusCode)
        RError(3) = StatusError.PrinterStatusDescription
        RError(4) = CStr(StatusError.ErrorValidity)

    End Sub

End Module
