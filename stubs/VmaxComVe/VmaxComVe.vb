' Stand-in for the VmaxComVe fiscal printer component (VmaxComVe.VmaxComClass). No printer is
' driven: AbrirPuerto opens the device file of the port named (and fails when it can't), every call that
' prints is appended to the printer log, and the counters, subtotal and state answer from what
' those calls built. On open, the log's earlier VMAX lines are replayed, so counters survive a
' restart. Every call returns 0 when done and 8 when the port is closed or the call does not fit
' the document open. ObtenerEstado answers the state: 0 idle, 1/9 invoice/credit note opened,
' 2/10 with items, 3 subtotal, 4 paid, 6 non-fiscal document.
' Settings: EVSAZA_PRINTER_LOG = log file (default <temp>/evsaza_printer.log);
'           EVSAZA_PRINTER_TASAS = tax rates of codes 0..3 (default "0,16,9,7").
Imports System.IO
Imports System.Globalization

Namespace Global.VmaxComVe
    Public Class AbrirFacturaRetorno
        Public uiNumeroFactura As UInteger
    End Class

    Public Class SubtotalRetorno
        Public llSubtotal As Long
    End Class

    Public Class ContadoresRetorno
        Public uiUltFacturaAbierta, uiUltNCAbierta As UInteger
    End Class

    Public Class VmaxComClass
        Private Const Fallo As UInteger = 8
        Private Shared ReadOnly Log As String = If(Environment.GetEnvironmentVariable("EVSAZA_PRINTER_LOG"), Path.Combine(Path.GetTempPath(), "evsaza_printer.log"))
        Private Shared ReadOnly Tasas As Decimal() = If(Environment.GetEnvironmentVariable("EVSAZA_PRINTER_TASAS"), "0,16,9,7").Split(","c).Select(Function(t) Decimal.Parse(t, CultureInfo.InvariantCulture)).ToArray()
        Private Puerto As Stream
        Private Estado, Facturas, NotasCredito, NoFiscales, ReportesX, CierresZ As Integer
        Private Bases(3), Pagado As Decimal
        Public ReadOnly Property RetornoAbrirFactura As New AbrirFacturaRetorno
        Public ReadOnly Property RetornoSubtotal As New SubtotalRetorno
        Public ReadOnly Property RetornoContadores As New ContadoresRetorno

        Public Function AbrirPuerto(ByVal Puerto As String) As UInteger
            CerrarPuerto()
            Try
                Me.Puerto = File.Open(Puerto, FileMode.Open, FileAccess.ReadWrite)
            Catch
                Me.Puerto = Nothing : Return Fallo
            End Try
            Estado = 0 : Facturas = 0 : NotasCredito = 0 : NoFiscales = 0 : ReportesX = 0 : CierresZ = 0 : Bases = New Decimal(3) {} : Pagado = 0
            If File.Exists(Log) Then
                For Each l In File.ReadAllLines(Log)
                    Dim c = l.Split(vbTab(0))
                    If c.Length > 2 AndAlso c(1) = "VMAX" Then Aplicar(c.Skip(2).ToArray())
                Next
            End If
            Return 0
        End Function

        Public Function CerrarPuerto() As UInteger
            If Puerto IsNot Nothing Then Puerto.Close()
            Puerto = Nothing
            Return 0
        End Function

        Public Function ObtenerEstado() As UInteger
            Return If(Puerto Is Nothing, Fallo, CUInt(Estado))
        End Function

        Public Function ObtenerContadores() As UInteger
            If Puerto Is Nothing Then Return Fallo
            RetornoContadores.uiUltFacturaAbierta = CUInt(Facturas) : RetornoContadores.uiUltNCAbierta = CUInt(NotasCredito)
            Return 0
        End Function

        Public Function AbrirCajonDinero(ByVal Cajon As Integer) As UInteger
            Return Enviar("AbrirCajonDinero", Cajon)
        End Function

        Public Function AbrirCF(ByVal Nombre As String, ByVal Rif As String, ByVal Tipo As String, ByVal DocAfectado As String, ByVal SerialAfectado As String, ByVal FechaAfectado As String, ByVal HoraAfectado As String, ByVal Ancho As Integer) As UInteger
            Return Enviar("AbrirCF", Tipo, Nombre, Rif, DocAfectado, SerialAfectado, FechaAfectado, HoraAfectado)
        End Function

        Public Function TextoNoFiscal(ByVal Texto As String) As UInteger
            Return Enviar("TextoNoFiscal", Texto)
        End Function

        ''' <summary>Quantity with 3 implied decimals, price with 2, tax code 0..3; Signo "0" subtracts.</summary>
        Public Function Item(ByVal Codigo As String, ByVal Cantidad As String, ByVal Precio As String, ByVal Impuesto As String, ByVal Signo As String, ByVal Ancho As Integer) As UInteger
            Return Enviar("Item", Cantidad, Precio, Impuesto, Signo, Codigo)
        End Function

        Public Function ItemDesc(ByVal Descripcion As String, ByVal Cantidad As String, ByVal Precio As String, ByVal Impuesto As String, ByVal Signo As String, ByVal Ancho As Integer) As UInteger
            Return Enviar("Item", Cantidad, Precio, Impuesto, Signo, Descripcion)
        End Function

        ''' <summary>Discounts (2 implied decimals) on the exempt, G, R and A bases.</summary>
        Public Function DescuentoCF(ByVal Descripcion As String, ByVal MontoE As String, ByVal MontoG As String, ByVal MontoR As String, ByVal MontoA As String, ByVal Tipo As String) As UInteger
            Return Enviar("DescuentoCF", MontoE, MontoG, MontoR, MontoA, Descripcion)
        End Function

        Public Function Subtotal() As UInteger
            Return Enviar("Subtotal")
        End Function

        Public Function SubtotalT_sinRetorno(ByVal Monto As String) As UInteger
            Return Enviar("Subtotal", Monto)
        End Function

        Public Function PagoCF(ByVal Monto As String, ByVal Descripcion As String, ByVal Medio As Integer) As UInteger
            Return Enviar("PagoCF", Monto, Descripcion, Medio)
        End Function

        Public Function Cerrar() As UInteger
            Return Enviar("Cerrar")
        End Function

        Public Function AbrirDNF() As UInteger
            Return Enviar("AbrirDNF")
        End Function

        Public Function CerrarDNF() As UInteger
            Return Enviar("CerrarDNF")
        End Function

        Public Function ReporteX() As UInteger
            Return Enviar("ReporteX")
        End Function

        Public Function ReporteZ() As UInteger
            Return Enviar("ReporteZ")
        End Function

        ''' <summary>Tipo "0" invoice, "1" credit note; the number must be one already issued.</summary>
        Public Function ReimprimirDocumento(ByVal Tipo As String, ByVal Numero As String) As UInteger
            Return Enviar("ReimprimirDocumento", Tipo, Numero)
        End Function

        Private Function Enviar(ByVal ParamArray a As Object()) As UInteger
            If Puerto Is Nothing Then Return Fallo
            Dim c = a.Select(Function(x) Convert.ToString(x).Replace(vbTab, " ")).ToArray()
            File.AppendAllText(Log, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & "VMAX" & vbTab & String.Join(vbTab, c) & vbLf)
            Return Aplicar(c)
        End Function

        Private Function Total() As Decimal
            Return Math.Round(Enumerable.Range(0, 4).Sum(Function(i) Bases(i) * (1 + Tasas(i) / 100)), 2)
        End Function

        Private Function Aplicar(ByVal c As String()) As UInteger
            Dim Fiscal = Estado <> 0 AndAlso Estado <> 6
            Try
                Select Case c(0)
                    Case "AbrirCF"
                        If Estado <> 0 OrElse (c(1) <> "1" AndAlso c(1) <> "2") Then Return Fallo
                        If c(1) = "1" Then Facturas += 1 : Estado = 1 Else NotasCredito += 1 : Estado = 9
                        RetornoAbrirFactura.uiNumeroFactura = CUInt(If(Estado = 1, Facturas, NotasCredito))
                    Case "TextoNoFiscal"
                        If Estado = 0 Then Return Fallo
                    Case "Item"
                        Dim Imp = CInt(c(3))
                        If Not Fiscal OrElse Estado > 2 AndAlso Estado < 9 OrElse Imp < 0 OrElse Imp > 3 Then Return Fallo
                        Bases(Imp) += CDec(c(1)) / 1000 * CDec(c(2)) / 100 * If(c(4) = "0", -1, 1)
                        Estado = If(Estado = 1, 2, If(Estado = 9, 10, Estado))
                    Case "DescuentoCF"
                        If Not Fiscal Then Return Fallo
                        For i = 0 To 3 : Bases(i) -= CDec(c(i + 1)) / 100 : Next
                    Case "Subtotal"
                        If Not Fiscal Then Return Fallo
                        RetornoSubtotal.llSubtotal = CLng(Total() * 100) : Estado = 3
                    Case "PagoCF"
                        If Not Fiscal Then Return Fallo
                        Pagado += CDec(c(1)) / 100 : Estado = 4
                    Case "Cerrar"
                        If Not Fiscal Then Return Fallo
                        Estado = 0 : Bases = New Decimal(3) {} : Pagado = 0
                    Case "AbrirDNF"
                        If Estado <> 0 Then Return Fallo
                        Estado = 6
                    Case "CerrarDNF"
                        If Estado <> 6 Then Return Fallo
                        Estado = 0 : NoFiscales += 1
                    Case "ReporteX", "ReporteZ"
                        If Estado <> 0 Then Return Fallo
                        If c(0) = "ReporteX" Then ReportesX += 1 Else CierresZ += 1
                    Case "ReimprimirDocumento"
                        Dim n = CLng(c(2))
                        If Estado <> 0 OrElse n < 1 OrElse n > If(c(1) = "1", NotasCredito, Facturas) Then Return Fallo
                End Select
                Return 0
            Catch
                Return Fallo
            End Try
        End Function
    End Class
End Namespace
