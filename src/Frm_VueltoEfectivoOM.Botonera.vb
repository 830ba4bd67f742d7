' Manages the checked, enabled and visible state of this form's denomination and currency buttons.
' AsignarTag gives each denomination button a group letter and tags the control buttons "CTR".
' HabilitarDenomiacion then uses those tags to show one group and hide the others, leaving "CTR"
' buttons alone. HabilitarFormaPago enables a currency button only when the shared
' Frm_Vueltos.DatosFormaPago table has a matching "Efectivo OM" row. HabilitarBotonera and
' DeseleccionarDenominacion both clear the selection; the first also re-enables inputs, and the
' second also resets ValorUsd.
Partial Public Class Frm_VueltoEfectivoOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecks and re-enables all three denomination groups but never touches Visible, so a group
    ''' hidden by HabilitarDenomiacion stays hidden. It also re-enables Btn_Agregar, Btn_Eliminar
    ''' and Txt_serial.
    ''' </summary>
    Private Sub HabilitarBotonera()

        Btn_d1.Checked = False
        Btn_d2.Checked = False
        Btn_d5.Checked = False
        Btn_d10.Checked = False
        Btn_d20.Checked = False
        Btn_d50.Checked = False
        Btn_d100.Checked = False
        Btn_d1.Enabled = True
        Btn_d2.Enabled = True
        Btn_d5.Enabled = True
        Btn_d10.Enabled = True
        Btn_d20.Enabled = True
        Btn_d50.Enabled = True
        Btn_d100.Enabled = True


        Btn_e5.Checked = False
        Btn_e10.Checked = False
        Btn_e20.Checked = False
        Btn_e50.Checked = False
        Btn_e100.Checked = False
        Btn_e200.Checked = False
        Btn_e500.Checked = False
        Btn_e5.Enabled = True
        Btn_e10.Enabled = True
        Btn_e20.Enabled = True
        Btn_e50.Enabled = True
        Btn_e100.Enabled = True
        Btn_e200.Enabled = True
        Btn_e500.Enabled = True

        Btn_p50.Checked = False
        Btn_p100.Checked = False
        Btn_p200.Checked = False
        Btn_p500.Checked = False
        Btn_p1000.Checked = False
        Btn_p2000.Checked = False
        Btn_p5000.Checked = False
        Btn_p10mil.Checked = False
        Btn_p20mil.Checked = False
        Btn_p50mil.Checked = False
        Btn_p100mil.Checked = False
        Btn_p50.Enabled = True
        Btn_p100.Enabled = True
        Btn_p200.Enabled = True
        Btn_p500.Enabled = True
        Btn_p1000.Enabled = True
        Btn_p2000.Enabled = True
        Btn_p5000.Enabled = True
        Btn_p10mil.Enabled = True
        Btn_p20mil.Enabled = True
        Btn_p50mil.Enabled = True
        Btn_p100mil.Enabled = True


        Btn_Agregar.Enabled = True
        Btn_Eliminar.Enabled = True
        Txt_serial.Enabled = True
    End Sub
    ''' <summary>
    ''' Unlike HabilitarBotonera, this leaves Enabled alone and only clears the selection.
    ''' </summary>
    Private Sub DeseleccionarDenominacion()
        Btn_d1.Checked = False
        Btn_d2.Checked = False
        Btn_d5.Checked = False
        Btn_d10.Checked = False
        Btn_d20.Checked = False
        Btn_d50.Checked = False
        Btn_d100.Checked = False
        Btn_e5.Checked = False
        Btn_e10.Checked = False
        Btn_e20.Checked = False
        Btn_e50.Checked = False
        Btn_e100.Checked = False
        Btn_e200.Checked = False
        Btn_e500.Checked = False
        Btn_p50.Checked = False
        Btn_p100.Checked = False
        Btn_p200.Checked = False
        Btn_p500.Checked = False
        Btn_p1000.Checked = False
        Btn_p2000.Checked = False
        Btn_p5000.Checked = False
        Btn_p10mil.Checked = False
        Btn_p20mil.Checked = False
        Btn_p50mil.Checked = False
        Btn_p100mil.Checked = False

        ValorUsd = Nothing
    End Sub
    ''' <summary>
    ''' Must run before HabilitarDenomiacion, which calls Tag.ToString on every RJButton in
    ''' ColorGroupBox1. A button there with no Tag would throw.
    ''' </summary>
    Private Sub AsignarTag()
        Btn_d1.Tag = "D"
        Btn_d2.Tag = "D"
        Btn_d5.Tag = "D"
        Btn_d10.Tag = "D"
        Btn_d20.Tag = "D"
        Btn_d50.Tag = "D"
        Btn_d100.Tag = "D"

        Btn_e5.Tag = "E"
        Btn_e10.Tag = "E"
        Btn_e20.Tag = "E"
        Btn_e50.Tag = "E"
        Btn_e100.Tag = "E"
        Btn_e200.Tag = "E"
        Btn_e500.Tag = "E"

        Btn_p50.Tag = "P"
        Btn_p100.Tag = "P"
        Btn_p200.Tag = "P"
        Btn_p500.Tag = "P"
        Btn_p1000.Tag = "P"
        Btn_p2000.Tag = "P"
        Btn_p5000.Tag = "P"
        Btn_p10mil.Tag = "P"
        Btn_p20mil.Tag = "P"
        Btn_p50mil.Tag = "P"
        Btn_p100mil.Tag = "P"

        Btn_PesoM.Tag = "CTR"
        Btn_EuroM.Tag = "CTR"
        Btn_DolarM.Tag = "CTR"
        Btn_Aceptar.Tag = "CTR"
        Btn_Cancelar.Tag = "CTR"
        Btn_Agregar.Tag = "CTR"
        Btn_Eliminar.Tag = "CTR"
    End Sub
    ''' <summary>
    ''' Only RJButtons directly inside ColorGroupBox1 are visited. For example, with tag "E" the
    ''' seven Btn_e buttons become visible and enabled, every "D" and "P" button is hidden and
    ''' disabled, and "CTR" buttons keep their state.
    ''' </summary>
    Private Sub HabilitarDenomiacion(ByVal tag As String)

        Dim btn = ColorGroupBox1.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()

        For Each resul As KLK_ComponentesVisuales.Buttons.RJButton In btn

            ' The empty branch leaves control buttons untouched.
            If resul.Tag.ToString = "CTR" Then
            Else
                If resul.Tag.ToString = tag Then
                    resul.Visible = True
                    resul.Enabled = True
                Else
                    resul.Visible = False
                    resul.Enabled = False
                End If
            End If

        Next

    End Sub
    ''' <summary>
    ''' All three buttons start disabled. A currency with no matching row, or an empty result,
    ''' therefore stays off, and duplicate rows just enable the same button again.
    ''' </summary>
    Private Sub HabilitarFormaPago()
        Btn_DolarM.Enabled = False
        Btn_EuroM.Enabled = False
        Btn_PesoM.Enabled = False

        Dim row As DataRow()
        ' This reads the first table of the dataset held by Frm_Vueltos, so that table must exist
        ' before this method runs.
        row = Frm_Vueltos.DatosFormaPago.Tables(0).Select("TipoFPago='Efectivo OM'")

        For Each dr As DataRow In row
            If dr("Moneda") = "USD" Then
                Btn_DolarM.Enabled = True
            ElseIf dr("Moneda") = "EUR" Then
                Btn_EuroM.Enabled = True
            ElseIf dr("Moneda") = "COP" Then
                Btn_PesoM.Enabled = True
            End If
        Next
    End Sub
End Class
