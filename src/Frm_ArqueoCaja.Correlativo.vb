' Fetches this register's correlatives from the web service by Globales.ConfigCaja.CodCaja, then
' copies the fiscal ticket number and printer settings into the shared ConfigCaja and shows the
' ticket number on Lbl_NumCierre.
Imports System.Math
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports System.Resources

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    Public Sub Correlativo()
        Try
            DatosCorrelativos = Globales.Ws.GetCajaSelectCorrelativos(Globales.ConfigCaja.CodCaja)
            ' Only the first row is read; any further rows are ignored.
            If DatosCorrelativos.Tables(0).Rows.Count > 0 Then
                Globales.ConfigCaja.TicketFiscal = CStr(DatosCorrelativos.Tables(0).Rows(0).Item("NTicketFiscal"))
                Globales.ConfigCaja.PuertoImpresora = CStr(DatosCorrelativos.Tables(0).Rows(0).Item("PuertoImpresora"))
                ' PuertoImpresoraPrincipal gets the same column as PuertoImpresora, so both start
                ' equal.
                Globales.ConfigCaja.PuertoImpresoraPrincipal = CStr(DatosCorrelativos.Tables(0).Rows(0).Item("PuertoImpresora"))
                Globales.ConfigCaja.ModeloImpresora = CStr(DatosCorrelativos.Tables(0).Rows(0).Item("ModeloImpresora"))
                Globales.ConfigCaja.IpImpresora = CStr(DatosCorrelativos.Tables(0).Rows(0).Item("IpImpresoraFiscal"))
                Globales.ConfigCaja.ImpresoraPorRed = CBool(DatosCorrelativos.Tables(0).Rows(0).Item("ImpresoraFiscalPorRed"))
                Lbl_NumCierre.Text = Globales.ConfigCaja.TicketFiscal
            Else
                ' With no rows, ConfigCaja is left unchanged and only the label shows the first
                ' number.
                Lbl_NumCierre.Text = "00000001"
            End If
        Catch

        End Try
    End Sub

End Class
