' Looks up the accounting and payment-system setup for a card payment by affiliation code and
' acquirer, and returns it through the ByRef arguments. It also shows the affiliated bank name on
' Lbl_Banco and computes the ITF and ISLR amounts from the charged bolívar amount. When no setup
' matches, it shows a message and returns "-1" codes.
Imports EVSAZA.Basededatos
Imports EVSAZA.Funciones
Imports System.Math
Imports System.Security.Cryptography


Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports KLK_ComponentesVisuales



Imports System.Net.Http

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    Private Sub ObtenerInfoCuentaContableSitef(ByVal CodigoAfiliacion As String, ByVal CodigoAdquiriente As String, ByVal CobroBolivar As Decimal, ByRef PorcITF As Decimal,
                                               ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String,
                                               ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String,
                                               ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Dim Ds As DataSet

        ' CInt drops leading zeros so the code matches CodBancoAfiliado in the filter, e.g. "0105"
        ' becomes "105". A non-numeric code is left unchanged.
        Try
            CodigoAdquiriente = CInt(CodigoAdquiriente)
        Catch ex As Exception
        End Try

        Ds = Ws.GetBuscarCtaMerchant(CodigoAfiliacion)

        If Ds.Tables(0).Rows.Count > 0 Then
            Dim rows() As DataRow
            ' The class field TipoTarjetaMerchant narrows the match to one card type only when it
            ' is non-empty.
            If TipoTarjetaMerchant <> "" Then
                rows = Ds.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'", CodigoAfiliacion, CodigoAdquiriente, TipoTarjetaMerchant))
            Else
                rows = Ds.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}'", CodigoAfiliacion, CodigoAdquiriente))
            End If
            If rows.Length > 0 Then
                ' Only the first matching row is read.
                cuentaSAP = rows.First()("CodCtaContable")
                CodigoBanco = rows.First()("CodBancoAfiliado")
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim()) Then
                    ' Adds exactly one leading zero to codes under four characters, e.g. "105"
                    ' becomes "0105" but "5" becomes "05".
                    If CodigoBanco.Trim().Length < 4 Then
                        CodigoBanco = "0" + CodigoBanco.Trim()
                    End If
                End If
                Lbl_Banco.Text = rows.First()("NombreBancoAfiliado").ToString()
                CodigoCuentaBancariaProfit = rows.First()("CodigoBancoProfit").ToString()
                CodigoTarjetaProfit = rows.First()("CodigoTarjetaProfit").ToString()
                CodigoBancoFPagoProfit = rows.First()("CodigoBancoFPagoProfit").ToString()
                CodigoCajaProfit = rows.First()("CodigoCajaProfit").ToString()
                FormaPagoProfit = rows.First()("FormaPagoProfit").ToString()
                PorcITF = rows.First()("PorcDebBanc")
                PorcISLR = rows.First()("PorcRetISLR")
                ' A zero percentage leaves ValorITF with the caller's value. Example: 1000 × (2 /
                ' 100) gives 20.
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If
                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If
            Else
                ' On no match, the percentages, amounts and CodigoBanco keep the caller's values.
                ' FormaPagoProfit is set to empty rather than "-1".
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""

            End If
        Else
            ' Same fallback as when no row passes the filter, here because the lookup returned no
            ' rows.
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If

    End Sub

End Class
