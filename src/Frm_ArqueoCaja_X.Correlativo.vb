' Fetches this register's correlatives from the web service, copies the X-cut number and printer
' settings into shared state, and shows the cut number on the form.
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web

Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    Public Sub Correlativo()
        Try
            DatosCorrelativos = Ws.GetCajaSelectCorrelativos(ConfigCaja.CodCaja)
            ' Only the first row of the first table is read.
            If DatosCorrelativos.Tables(0).Rows.Count > 0 Then

                NroCierreX = DatosCorrelativos.Tables(0).Rows(0).Item("NCorteX")

                ConfigCaja.PuertoImpresora = DatosCorrelativos.Tables(0).Rows(0).Item("PuertoImpresora")
                ' The principal port gets the same column as the current port.
                ConfigCaja.PuertoImpresoraPrincipal = DatosCorrelativos.Tables(0).Rows(0).Item("PuertoImpresora")
                ConfigCaja.ModeloImpresora = DatosCorrelativos.Tables(0).Rows(0).Item("ModeloImpresora")

                'IMPRESION WIFI
                ConfigCaja.IpImpresora = DatosCorrelativos.Tables(0).Rows(0).Item("IpImpresoraFiscal")
                ConfigCaja.ImpresoraPorRed = DatosCorrelativos.Tables(0).Rows(0).Item("ImpresoraFiscalPorRed")

                Lbl_NumCierre.Text = NroCierreX
            Else
                ' When there are no rows, NroCierreX and ConfigCaja keep their earlier values.
                Lbl_NumCierre.Text = "00000001"
            End If
        Catch

        End Try
    End Sub

End Class
