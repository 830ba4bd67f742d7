' A modal dialog that captures an IMEI for one article row of a calling document form: an invoice,
' a delivery note, a credit note or a debit note. The Caso value picks which form it talks to.
' Pressing Enter in the IMEI box looks up the matching serial and stores it in Serial. For the
' credit note the lookup runs against the affected invoice's lines; for the other cases it uses
' the web service. Enter then fires the accept button, which validates the IMEI and writes Serial
' and Imei into the caller's grid row, or, for a credit note, passes them to that form's article
' search. The caller must set Caso, RowSelected and the article label before showing the dialog.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents
Imports System.Linq


Public Class Frm_VerificarImei
    ''' <summary>
    ''' Article code for the duplicate check. The FACTURA, NOTA_ENTREGA and NOTA_DEBITO cases
    ''' overwrite it from the grid row; in NCREDITO the value set by the caller is used as is.
    ''' </summary>
    Public CodArticulo As String
    ''' <summary>
    ''' Index of the row in the caller's grid; -1 means no row. With -1, accept skips all checks and
    ''' writes for three cases but still closes the dialog. The search button indexes the row with
    ''' no such guard.
    ''' </summary>
    Public RowSelected As Integer = -1
    ''' <summary>
    ''' Serial paired with the typed IMEI, filled by the Enter lookup and copied into the grid on
    ''' accept. Clicking accept without pressing Enter first leaves it as cleared by Load.
    ''' </summary>
    Public Serial As String = ""
    ''' <summary>
    ''' Selects the calling form: "FACTURA", "NOTA_ENTREGA", "NCREDITO" or "NOTA_DEBITO". Any other
    ''' value makes accept close the dialog without doing anything.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Read only by the NCREDITO branch of accept. The other branches declare a local with the same
    ''' name that hides this field.
    ''' </summary>
    Public CodAlmacen As String
    ''' <summary>
    ''' Passed unchanged to the credit note's article search.
    ''' </summary>
    Public CodCombo As String
    ''' <summary>
    ''' Validates the IMEI for the current case and records it. Every failed check shows a message,
    ''' clears the box and leaves the dialog open so the user can retry.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If txt_imei.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe escribir el imei", "Información del Sistema")
            Exit Sub
        End If
        Select Case Caso
            Case "FACTURA"
                Dim vImei As String
                Dim CodAlmacen As String
                ' No selected row means nothing is validated or written, and execution falls
                ' through to close the dialog.
                If RowSelected > (-1) Then
                    CodArticulo = Frm_Main.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                    CodAlmacen = Frm_Main.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                    vImei = txt_imei.Text

                    ' Checks run in this order: the IMEI exists for the article in the row's
                    ' warehouse, then the web service reports it as available, then it is not
                    ' already on this document. The first failure stops the rest.
                    If Not Ws.IsImeiExists(CodArticulo, vImei, CodAlmacen) Then
                        FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    If Not Ws.CheckIMEI_Disponible(vImei) Then
                        FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    ' Local duplicate check against the invoice's own LINE table, so the same IMEI
                    ' cannot be placed on two lines of one article.
                    If IMEIExists(CodArticulo, vImei) = True Then
                        FrmMensaje_SoloAceptar.Show("El IMEI ya se encuentra agregado", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    ' Both the serial from the Enter lookup and the typed IMEI go into the
                    ' selected row.
                    Frm_Main.grd_articulos.Rows(RowSelected).Cells("Serial").Value = Serial
                    Frm_Main.grd_articulos.Rows(RowSelected).Cells("Imei").Value = vImei
                End If

            ' Same three checks and write-back as the invoice, but against the delivery note
            ' form's grid.
            Case "NOTA_ENTREGA"
                Dim vImei As String
                Dim CodAlmacen As String

                If RowSelected > (-1) Then
                    CodArticulo = Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                    CodAlmacen = Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                    vImei = txt_imei.Text

                    If Not Ws.IsImeiExists(CodArticulo, vImei, CodAlmacen) Then
                        FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    If Not Ws.CheckIMEI_Disponible(vImei) Then
                        FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    If IMEIExists(CodArticulo, vImei) = True Then
                        FrmMensaje_SoloAceptar.Show("El IMEI ya se encuentra agregado", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("Serial").Value = Serial
                    Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("Imei").Value = vImei
                End If

            ' No warehouse or availability check through the web service here. The Enter handler
            ' has already required the IMEI to appear on the affected invoice's lines. Only the
            ' duplicate check against the credit note itself is made.
            Case "NCREDITO"
                Dim vImei As String

                vImei = txt_imei.Text
                If IMEIExists(CodArticulo, vImei) = True Then
                    FrmMensaje_SoloAceptar.Show("El IMEI ya se encuentra agregado", "Información del sistema")
                    txt_imei.Text = ""
                    Exit Sub
                End If

                ' Uses the article code from the label rather than CodArticulo, plus the
                ' CodAlmacen and CodCombo fields set by the caller.
                Frm_NotaCredito.BuscarArticulosFactura(Lbl_CodigoArticulo.Text, CodAlmacen, CodCombo, Serial, txt_imei.Text, -1, "")

            ' Same three checks and write-back as the invoice, but against the debit note form's
            ' grid.
            Case "NOTA_DEBITO"
                Dim vImei As String
                Dim CodAlmacen As String

                If RowSelected > (-1) Then
                    CodArticulo = Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                    CodAlmacen = Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                    vImei = txt_imei.Text

                    If Not Ws.IsImeiExists(CodArticulo, vImei, CodAlmacen) Then
                        FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    If Not Ws.CheckIMEI_Disponible(vImei) Then
                        FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    If IMEIExists(CodArticulo, vImei) = True Then
                        FrmMensaje_SoloAceptar.Show("El IMEI ya se encuentra agregado", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                    Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("Serial").Value = Serial
                    Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("Imei").Value = vImei
                End If

        End Select

        ' Reached on success, on an unmatched Caso and when RowSelected is -1. The instance is
        ' disposed, so it cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so the keyboard follows exactly the same validation
    ''' path as the buttons.
    ''' </summary>
    Private Sub Frm_VerificarImei_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Opens a serial-search dialog filtered to the selected row's article and warehouse. The row's
    ''' serialized and IMEI flags are passed along with them. RowSelected must be a valid row index
    ''' here. Nothing is read back from the search dialog after it closes.
    ''' </summary>
    Private Sub Btn_SearchImei_Click(sender As Object, e As EventArgs) Handles Btn_SearchImei.Click
        Dim Buscar As Frm_BusquedaSerial

        Select Case Caso
            Case "FACTURA"
                Buscar = New Frm_BusquedaSerial
                Buscar.StartPosition = FormStartPosition.CenterScreen
                Buscar.Text = "Buscar un Imei"
                Buscar.Lbl_Buscar.Text = "Imei"
                ' Each case gives the search dialog its own Caso string. The invoice and credit
                ' note cases label the search "Imei"; the delivery and debit note cases label it
                ' "Serial".
                Buscar.Caso = "BUSCAR_IMEI"
                Buscar.CodArticulo = Frm_Main.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                Buscar.CodigoAlmacen = Frm_Main.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                Buscar.ArtSerializado = Frm_Main.grd_articulos.Rows(RowSelected).Cells("ArtSerializado").Value
                Buscar.ArtIMEI = Frm_Main.grd_articulos.Rows(RowSelected).Cells("ArtIMEI").Value
                ' Only the credit note case supplies cash-register, opening and invoice numbers;
                ' the other cases pass empty strings.
                Buscar.CodigoCaja = ""
                Buscar.CodigoApertura = ""
                Buscar.NumFactura = ""
                Buscar.TopMost = True
                Buscar.txt_filtro.Focus()

                Buscar.ShowDialog()
                Buscar.Dispose()

            Case "NOTA_ENTREGA"
                Buscar = New Frm_BusquedaSerial
                Buscar.StartPosition = FormStartPosition.CenterScreen
                Buscar.Text = "Buscar Serial"
                Buscar.Lbl_Buscar.Text = "Serial"
                Buscar.Caso = "IMEI_NOTA_ENTREGA"
                Buscar.CodArticulo = Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                Buscar.CodigoAlmacen = Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                Buscar.ArtSerializado = Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("ArtSerializado").Value
                Buscar.ArtIMEI = Frm_NotaDeEntrega.grd_articulos.Rows(RowSelected).Cells("ArtIMEI").Value
                Buscar.CodigoCaja = ""
                Buscar.CodigoApertura = ""
                Buscar.NumFactura = ""
                Buscar.TopMost = True
                Buscar.txt_filtro.Focus()

                Buscar.ShowDialog()
                Buscar.Dispose()

            Case "NCREDITO"

                Buscar = New Frm_BusquedaSerial
                Buscar.StartPosition = FormStartPosition.CenterScreen
                Buscar.Text = "Buscar un Imei"
                Buscar.Lbl_Buscar.Text = "Imei"
                Buscar.Caso = "BUSCAR_IMEI_NC"
                Buscar.CodArticulo = Frm_NotaCredito.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                Buscar.CodigoAlmacen = Frm_NotaCredito.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                Buscar.ArtSerializado = Frm_NotaCredito.grd_articulos.Rows(RowSelected).Cells("ArtSerializado").Value
                Buscar.ArtIMEI = Frm_NotaCredito.grd_articulos.Rows(RowSelected).Cells("ArtIMEI").Value
                ' These come from the first row of the credit note's HDR table and describe the
                ' affected invoice. That row must exist, or indexing Rows(0) throws.
                Buscar.CodigoCaja = Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("CodCajaFactAfectada")
                Buscar.CodigoApertura = Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("CodAperturaFactAfectada")
                Buscar.NumFactura = Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("FacturaAfectada")
                Buscar.TopMost = True
                Buscar.txt_filtro.Focus()

                Buscar.ShowDialog()
                Buscar.Dispose()

            Case "NOTA_DEBITO"
                Buscar = New Frm_BusquedaSerial
                Buscar.StartPosition = FormStartPosition.CenterScreen
                Buscar.Text = "Buscar Serial"
                Buscar.Lbl_Buscar.Text = "Serial"
                Buscar.Caso = "IMEI_NOTA_DEBITO"
                Buscar.CodArticulo = Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("CodArticulo").Value
                Buscar.CodigoAlmacen = Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("CodigoAlmacen").Value
                Buscar.ArtSerializado = Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("ArtSerializado").Value
                Buscar.ArtIMEI = Frm_NotaDebito.grd_articulos.Rows(RowSelected).Cells("ArtIMEI").Value
                Buscar.CodigoCaja = ""
                Buscar.CodigoApertura = ""
                Buscar.NumFactura = ""
                Buscar.TopMost = True
                Buscar.txt_filtro.Focus()

                Buscar.ShowDialog()
                Buscar.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Sets up the shared keyboard shortcuts and clears any Serial assigned before showing, so only
    ''' a lookup made in this dialog fills it.
    ''' </summary>
    Private Sub Frm_VerificarImei_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Serial = ""
    End Sub

    ''' <summary>
    ''' Enter resolves the typed IMEI to a serial and then triggers accept, so the full check runs
    ''' only after a serial has been found.
    ''' </summary>
    Private Sub txt_imei_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_imei.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txt_imei.TextLength = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe escribir el imei", "Información del Sistema")
                Exit Sub
            End If

            Select Case Caso
                Case "FACTURA"
                    Dim DatosImei As New DataSet

                    ' Looks up the IMEI for the article shown in the label. An empty result,
                    ' meaning no tables or no rows, is treated as not found.
                    DatosImei = Ws.Buscar_IMEISerial_Articulo(Lbl_CodigoArticulo.Text, txt_imei.Text)

                    If DatosImei.Tables.Count > 0 Then
                        If DatosImei.Tables(0).Rows.Count > 0 Then
                            ' If several rows come back, only the first row's serial is used.
                            Serial = DatosImei.Tables(0).Rows(0)("Serial")
                            Btn_Aceptar.PerformClick()
                        Else
                            FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                            txt_imei.Text = ""
                            Exit Sub
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                Case "NOTA_ENTREGA"
                    Dim DatosImei As New DataSet

                    DatosImei = Ws.Buscar_IMEISerial_Articulo(Lbl_CodigoArticulo.Text, txt_imei.Text)

                    If DatosImei.Tables.Count > 0 Then
                        If DatosImei.Tables(0).Rows.Count > 0 Then
                            Serial = DatosImei.Tables(0).Rows(0)("Serial")
                            Btn_Aceptar.PerformClick()
                        Else
                            FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                            txt_imei.Text = ""
                            Exit Sub
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                ' Searches the affected invoice's LINE table held by the credit note form,
                ' matching on Imei alone. An IMEI counts only if it was sold on that invoice.
                Case "NCREDITO"
                    Dim DatosFactura As New DataSet

                    DatosFactura = Frm_NotaCredito.DatosFactura

                    ' Single quotes are doubled so the filter stays a valid string literal; for
                    ' example, ab'c becomes Imei = 'ab''c'.
                    Dim DetallesRows As DataRow() = DatosFactura.Tables("LINE").Select($"Imei = '{Replace(txt_imei.Text, "'", "''")}'")

                    If DetallesRows.Count > 0 Then
                        ' The first matching invoice line supplies the serial.
                        Serial = DetallesRows.First()("Serial")
                        Btn_Aceptar.PerformClick()
                    Else
                        FrmMensaje_SoloAceptar.Show("El IMEI no pertenece la factura, porfavor verifique", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If

                ' Same lookup as the invoice case, using the article label and the typed IMEI.
                Case "NOTA_DEBITO"
                    Dim DatosImei As New DataSet

                    DatosImei = Ws.Buscar_IMEISerial_Articulo(Lbl_CodigoArticulo.Text, txt_imei.Text)

                    If DatosImei.Tables.Count > 0 Then
                        If DatosImei.Tables(0).Rows.Count > 0 Then
                            Serial = DatosImei.Tables(0).Rows(0)("Serial")
                            Btn_Aceptar.PerformClick()
                        Else
                            FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                            txt_imei.Text = ""
                            Exit Sub
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                        txt_imei.Text = ""
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Reports whether the document being built already has a LINE row with this IMEI and article
    ''' code, reading the data set of the form chosen by Caso. For example, with IMEI 123 and
    ''' article A01, a line holding 123 for article B02 does not count, because both fields must
    ''' match.
    ''' </summary>
    Private Function IMEIExists(ByVal CodArticulo As String, ByVal IMEI As String) As Boolean
        Select Case Caso
            Case "FACTURA"
                ' Values are quoted with single quotes doubled, so an apostrophe in either value
                ' cannot break the filter.
                Dim ArtImei As DataRow() = Frm_Main.DatosFactura.Tables("LINE").Select($"Imei = '{Replace(IMEI, "'", "''")}' and CodArticulo = '{Replace(CodArticulo, "'", "''")}'")

                If ArtImei.Count > 0 Then
                    Return True
                End If

            Case "NOTA_ENTREGA"
                Dim ArtImei As DataRow() = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select($"Imei = '{Replace(IMEI, "'", "''")}' and CodArticulo = '{Replace(CodArticulo, "'", "''")}'")

                If ArtImei.Count > 0 Then
                    Return True
                End If

            Case "NCREDITO"
                Dim ArtImei As DataRow() = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").Select($"Imei = '{Replace(IMEI, "'", "''")}' and CodArticulo = '{Replace(CodArticulo, "'", "''")}'")

                If ArtImei.Count > 0 Then
                    Return True
                End If

            Case "NOTA_DEBITO"
                Dim ArtImei As DataRow() = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select($"Imei = '{Replace(IMEI, "'", "''")}' and CodArticulo = '{Replace(CodArticulo, "'", "''")}'")

                If ArtImei.Count > 0 Then
                    Return True
                End If
        End Select

        ' Reached when no line matched or Caso was not one of the four known values.
        Return False
    End Function
End Class
