' Runs checks before a payment. VerificarCredito reads the customer's debt and a reference date
' from the web service. It compares them with the credit limit and day count passed in, and
' returns a warning text, or "0" when nothing applies. VerificarReintegro compares the credit-note
' amounts with the credit-note payment lines in Cobros. When the surplus is larger than 0.05 and
' Globales.AplicaIGTFNC is off, it opens Frm_Reintegro and reads Globales.RespuestaReintegro
' afterwards to decide whether payment may go on.
Imports System.Globalization
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.Editors
Imports System.Math
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The string "0" means no warning, so any other return value is a message ready to display.
    ''' </summary>
    Private Function VerificarCredito(Cedula As String, LimiteCredito As Decimal, DiasCredito As Integer) As String
        Dim dsResponse As New DataSet
        Dim deuda As Decimal
        Dim Fecha As Date
        Dim DiasActivo As Integer
        Dim msgLimiteCredito As String = "0"
        Dim PorcentajeLimite As Decimal = 0
        Dim LimiteActual As Decimal = 0

        dsResponse = Globales.Ws.GetDatosCreditoByCodCliente(Cedula)
        ' Only the first row of the first table is read, so an empty result throws and nothing is
        ' returned.
        deuda = dsResponse.Tables(0).Rows(0).Item("Deuda")
        ' The projected balance is the current debt plus the amount typed in Txt_Usd, e.g. 800 +
        ' 150 = 950.
        LimiteActual = FormatNumber(deuda, 2) + CDec(Txt_Usd.Text)
        Fecha = dsResponse.Tables(0).Rows(0).Item("Fecha")
        ' Days elapsed since the reference date, counted in calendar-day boundaries up to today.
        DiasActivo = DateDiff(DateInterval.Day, Fecha, Date.Today)

        If LimiteCredito > 0 Then
            ' The guard skips the division when there is no limit, which leaves the percentage at
            ' 0, e.g. 950 * 100 / 1000 = 95.
            PorcentajeLimite = (LimiteActual * 100) / LimiteCredito
        End If

        ' Branch order matters: both overruns together give one combined message, and the
        ' near-limit warning is reached only when neither limit nor days is exceeded, e.g. 95%
        ' within the day count warns.
        If DiasActivo > DiasCredito And LimiteActual > LimiteCredito Then
            msgLimiteCredito = String.Format("Limite de crédito ({0}) y dias de crédito ({1}) excedidos.", FormatNumber(LimiteCredito, 2), DiasCredito) + vbNewLine + String.Format("Monto de la deuda {0} con {1} días exedidos", deuda.ToString("C2", System.Globalization.CultureInfo.GetCultureInfo("en-US")), DiasActivo)
        ElseIf LimiteActual > LimiteCredito Then
            msgLimiteCredito = String.Format("Limite de crédito ({0}) excedido.", FormatNumber(LimiteCredito, 2)) + vbNewLine + String.Format("Monto de la deuda {0}", deuda.ToString("C2", System.Globalization.CultureInfo.GetCultureInfo("en-US")))
        ElseIf DiasActivo > DiasCredito Then
            msgLimiteCredito = String.Format("Dias de crédito ({0}) excedidos.", DiasCredito) + vbNewLine + String.Format("{0} días exedidos", DiasActivo)
        ElseIf PorcentajeLimite > 70 And LimiteCredito > 0 Then
            msgLimiteCredito = String.Format("Límite de crédito ({0}) cercano a ser excedido", FormatNumber(LimiteCredito, 2))
        Else
            msgLimiteCredito = "0"
        End If
        Return msgLimiteCredito
    End Function

    Private Function VerificarReintegro() As Boolean
        Try
            'Comparar monto NC con la factura
            Dim monto_nc As Decimal = 0
            ' Item5 of each credit-note tuple is taken as its amount.
            monto_nc = ListNotaCredFormaPago.Sum(Function(s) s.Item5)
            ' Total already applied through credit-note payment lines in the LINE table.
            Dim found = (From s In Cobros.Tables("LINE")
                         Where s.Field(Of String)("TipoCobro") = "Pago Nota de crédito").Sum(Function(s) s.Field(Of Decimal)("Monto"))
            'Validar si monto a pagar es menor al de la nota de credito
            If monto_nc - found > 0.05 Then
                Dim monto_cobrar As Decimal = monto_nc - found
                ' With this flag set, the surplus is accepted without opening the refund dialog.
                If Globales.AplicaIGTFNC Then
                    Return True
                Else
                    FrmMensaje_SoloAceptar.Show("El monto de la nota de crédito es mayor al monto de la factura, Por Favor notificar al supervisor, Monto a favor del cliente de: " & FormatNumber(monto_cobrar, 2), "Información del Sistema")
                    ' The dialog is filled from Frm_Main's customer data and the current exchange
                    ' rates only when it is not already created.
                    If Frm_Reintegro.Created = False Then
                        Frm_Reintegro.StartPosition = FormStartPosition.CenterScreen
                        Frm_Reintegro.TopMost = True
                        Frm_Reintegro.DatosCliente = Frm_Main.DatosCliente.Copy
                        Frm_Reintegro.txt_aPagar.Text = FormatNumber(monto_cobrar, 2)
                        Frm_Reintegro.Txt_Monto.Text = FormatNumber(monto_cobrar, 2)
                        Frm_Reintegro.txt_Restan.Text = FormatNumber(monto_cobrar, 2)
                        Frm_Reintegro.TasaCambioUSD_ReInt = Globales.ConfigPOS.TasaCambio.TasaUsd
                        Frm_Reintegro.TasaCambioEUR_ReInt = Globales.ConfigPOS.TasaCambio.TasaEuro
                        Frm_Reintegro.TasaCambioCOP_ReInt = Globales.ConfigPOS.TasaCambio.TasaPesos
                        Frm_Reintegro.Cedula = Frm_Main.lbl_idcliente.Text
                        Frm_Reintegro.NomCliente = Frm_Main.txt_nombre.Text
                        Frm_Reintegro.NroNotaCredito = NumNotaFormaPago
                        Frm_Reintegro.NroNotaCreditoFiscal = NumTicketFiscalNCFormaPago
                        Frm_Reintegro.MontoReintegro = FormatNumber(monto_cobrar, 2)
                        Frm_Reintegro.MontoOriginal = FormatNumber(monto_cobrar, 2)
                        ' USD fields divide the local amount by the USD rate, e.g. 360 / 36 =
                        ' 10.00.
                        Frm_Reintegro.Txt_aPagarUSD.Text = FormatNumber(monto_cobrar / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Frm_Reintegro.Txt_RestanUSD.Text = FormatNumber(monto_cobrar / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Frm_Reintegro.txt_usd.Text = FormatNumber(monto_cobrar / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Frm_Reintegro.ShowDialog()
                    End If
                    ' The dialog's outcome arrives through this global flag. It is reset so the
                    ' next check starts from False.
                    If Globales.RespuestaReintegro = True Then
                        Globales.RespuestaReintegro = False
                    Else
                        ' A declined refund discards the pending refund data and blocks the
                        ' payment by returning False.
                        Globales.DatosReIntegro.Clear()
                        Globales.EfectivoReIntegroOM.Clear()
                        Me.KeyPreview = True
                        Return False
                    End If
                    Globales.RespuestaReintegro = False
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception is shown to the user and treated as a failed check.
            FrmMensaje_SoloAceptar.Show("Error al verificar el reintegro: " & ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function
End Class
