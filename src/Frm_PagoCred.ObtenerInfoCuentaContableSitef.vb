Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Services.Protocols
Imports EVSAZA.SqlDb
Imports EVSAZA.pago_movil_mixto.pago_movil_mixto
Imports EVSAZA.ClassICG
Imports EVSAZA.sitef_cli
Imports EVSAZA.prosa_cli
Imports EVSAZA.provecfg.Configuracion
Imports EVSAZA.Prod_
Imports System.Net.WebRequestMethods
Imports DevComponents.DotNetBar.Controls
Imports EVSAZA.Parametro_Conf
Imports Newtonsoft.Json

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the ByRef outputs from the account row matching this terminal and acquirer. When no
    ''' row matches, it warns the cashier, sets the codes to "-1" and FormaPagoProfit to "", and
    ''' leaves the percentages and amounts unchanged.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableSitef(CodigoAfiliacion As String, CodigoAdquiriente As String, CobroBolivar As Decimal,
                                          ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal,
                                          ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String,
                                          ByRef CodigoTarjetaProfit As String,
                                          ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Dim dataset_cuentas As DataSet

        Try
            ' Drops leading zeros so "0105" becomes "105" to match CodBancoAfiliado. A non-numeric
            ' code is kept as it is. The parameter is ByVal, so the caller's value is untouched.
            CodigoAdquiriente = CStr(CInt(CodigoAdquiriente))
        Catch ex As Exception

        End Try

        dataset_cuentas = Ws.GetBuscarCtaMerchant(CodigoAfiliacion)                 'Consulto las cuentas asociadas a ese terminal, en base de datos del servidor

        If dataset_cuentas.Tables(0).Rows.Count > 0 Then                            'Verifico si pudo obtener las cuentas correctamente.
            Dim filas As DataRow()
            If TipoTarjetaMerchant <> "" Then
                ' The card type narrows the match only when one is set; otherwise any card type
                ' for this terminal and bank qualifies.
                filas = dataset_cuentas.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'",
                                                             CodigoAfiliacion, CodigoAdquiriente, TipoTarjetaMerchant))
            Else
                filas = dataset_cuentas.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}'",
                                                             CodigoAfiliacion, CodigoAdquiriente))
            End If

            If filas.Length > 0 Then                        'Diligencio los campos de código de SAP en la pantalla de punto de venta, según la cuenta encontrada en la consulta
                ' When several rows match, only the first one is used.
                cuentaSAP = filas.First.Item("CodCtaContable")
                CodigoBanco = filas.First.Item("CodBancoAfiliado")

                'ARMO EL CODIGO DE BANCO PARA REALIZAR LA BÚSQUEDA EN LA TABLA DE TARJETAS
                'Tal y como se hace en la pantalla de ICG
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim) Then
                    ' Adds a single leading zero only when the code is shorter than four
                    ' characters, so "105" becomes "0105".
                    If CodigoBanco.Trim.Length < 4 Then
                        CodigoBanco = "0" & CodigoBanco.Trim
                    End If
                End If

                Lbl_Banco.Text = filas.First.Item("NombreBancoAfiliado").ToString         'Diligenciamos el combo de banco de la pantalla de punto de venta, según la cuenta encontrada en la consulta
                CodigoCuentaBancariaProfit = filas.First.Item("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = filas.First.Item("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = filas.First.Item("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = filas.First.Item("CodigoCajaProfit").ToString
                FormaPagoProfit = filas.First.Item("FormaPagoProfit").ToString
                PorcITF = filas.First.Item("PorcDebBanc")
                PorcISLR = filas.First.Item("PorcRetISLR")
                ' With a zero rate, ValorITF keeps whatever value the caller passed in. For
                ' example, 1000 at 2% gives 20.
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)    'Obtengo el ITF total para la transacción
                End If
                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100) 'Calculo de impuesto ISLR
                End If

            Else
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                ' "-1" marks that no account was found for the codes the caller checks.
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
                Exit Sub
            End If
        Else
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
            Exit Sub
        End If
    End Sub

End Class
