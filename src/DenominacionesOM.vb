''' <summary>
''' Banknote buttons of the cash-in-other-currencies screens. The denomination buttons are named
''' Btn_d*, Btn_e* and Btn_p* followed by the value (dollars, euros, pesos); AsignarTag tags them
''' "D", "E" or "P" and every other button "CTR", as Frm_VueltoEfectivoOM does by hand. Each screen
''' below keeps the routine names its code calls.
''' </summary>
Module DenominacionesOM

    Private Function Controles(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(h) {h}.Concat(Controles(h)))
    End Function

    Private Function Denominaciones(f As Control) As IEnumerable(Of Control)
        Return Controles(f).Where(Function(c) c.Name Like "Btn_[dep]#*").ToList
    End Function

    Sub AsignarTag(f As Control)
        For Each c In Controles(f).Where(Function(x) x.Name Like "Btn_*")
            c.Tag = If(c.Name Like "Btn_[dep]#*", UCase(Mid(c.Name, 5, 1)), "CTR")
        Next
    End Sub

    ''' <summary>Shows only the notes tagged tag; they are enabled when habilitar is True.</summary>
    Sub HabilitarDenomiacion(f As Control, tag As String, habilitar As Boolean)
        For Each c In Denominaciones(f)
            Dim mostrar As Boolean = CStr(c.Tag) = tag
            c.Visible = mostrar
            c.Enabled = mostrar AndAlso habilitar
        Next
    End Sub

    ''' <summary>Face value of a note button, read from its name: Btn_d20 is 20, Btn_p10mil is 10000.</summary>
    Function ValorDenominacion(c As Control) As Decimal
        Return CDec(Replace(Mid(c.Name, 6), "mil", "000"))
    End Function

    ''' <summary>Currency code of a note button, as the Alt shortcuts set CodMoneda.</summary>
    Function MonedaDenominacion(c As Control) As String
        Return Choose(InStr("dep", Mid(c.Name, 5, 1)), "USD", "EUR", "COP")
    End Function

    Sub DeseleccionarDenominacion(f As Control)
        For Each c As Object In Denominaciones(f)
            c.Checked = False
        Next
    End Sub

    ''' <summary>Unchecks every note and turns the notes, Agregar, Eliminar and the serial box on or off.</summary>
    Sub Botonera(f As Control, habilitar As Boolean)
        DeseleccionarDenominacion(f)
        For Each c In Denominaciones(f).Concat(Controles(f).Where(Function(x) x.Name = "Btn_Agregar" OrElse x.Name = "Btn_Eliminar" OrElse x.Name = "Txt_serial"))
            c.Enabled = habilitar
        Next
    End Sub

    ''' <summary>Pesos are offered only when COP is enabled in the configuration.</summary>
    Sub FormatoPantalla(f As Control)
        If Not ConfigPOS.Interfaces.VisibleCOP Then
            For Each c In f.Controls.Find("Btn_PesoM", True)
                c.Visible = False
                c.Enabled = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enables a currency button only when the payment methods hold an 'Efectivo OM' row in its
    ''' currency, as Frm_VueltoEfectivoOM.HabilitarFormaPago does.
    ''' </summary>
    Sub HabilitarFormaPago(f As Control, DatosFormaPago As DataSet)
        Dim filas = DatosFormaPago.Tables(0).Select("TipoFPago='Efectivo OM'")
        For Each b In {"Btn_DolarM USD", "Btn_EuroM EUR", "Btn_PesoM COP"}
            Dim p = b.Split(" "c)
            For Each c In f.Controls.Find(p(0), True)
                c.Enabled = filas.Any(Function(r) r("Moneda").ToString = p(1))
            Next
        Next
    End Sub

End Module

Partial Public Class Frm_EfectivoOM
    Private Sub AsignarTag()
        DenominacionesOM.AsignarTag(Me)
    End Sub
    Private Sub FormatoPantalla()
        DenominacionesOM.FormatoPantalla(Me)
    End Sub
    Private Sub HabilitarDenomiacion(tag As String, Optional habilitar As Boolean = True)
        DenominacionesOM.HabilitarDenomiacion(Me, tag, habilitar)
    End Sub
    Private Sub HabilitarBotonera()
        Botonera(Me, True)
    End Sub
    Private Sub DeshabilitarBotonera()
        Botonera(Me, False)
    End Sub
    Private Sub DeseleccionarDenominacion()
        DenominacionesOM.DeseleccionarDenominacion(Me)
        ValorUsd = 0
    End Sub
    ''' <summary>
    ''' Asks for the serials of the chosen note; Frm_EfectivoOMSeriales clicks Agregar, which adds
    ''' one row per serial while RequiereSerial is set.
    ''' </summary>
    Private Sub SolicitaSerial()
        RequiereSerial = True
        Frm_EfectivoOMSeriales.Caso = 1
        Frm_EfectivoOMSeriales.ValorUsd = ValorUsd
        Frm_EfectivoOMSeriales.ShowDialog()
        RequiereSerial = False
    End Sub
End Class

Partial Public Class Frm_EfectivoOM_Anticipo
    Private Sub AsignarTag()
        DenominacionesOM.AsignarTag(Me)
    End Sub
    Private Sub FormatoPantalla()
        DenominacionesOM.FormatoPantalla(Me)
    End Sub
    Private Sub HabilitarDenomiacion(tag As String)
        DenominacionesOM.HabilitarDenomiacion(Me, tag, True)
    End Sub
    Private Sub HabilitarBotonera()
        Botonera(Me, True)
    End Sub
    Private Sub DeshabilitarBotonera()
        Botonera(Me, False)
    End Sub
    Private Sub HabilitarFormaPago()
        DenominacionesOM.HabilitarFormaPago(Me, Frm_CargarAnticipo.DatosFormaPago)
    End Sub
    Private Sub DeseleccionarDenominacion()
        DenominacionesOM.DeseleccionarDenominacion(Me)
        ValorUsd = 0
    End Sub
    ''' <summary>As Frm_EfectivoOM.SolicitaSerial; Caso 2 points the serials form at this screen.</summary>
    Private Sub SolicitaSerial()
        RequiereSerial = True
        Frm_EfectivoOMSeriales.Caso = 2
        Frm_EfectivoOMSeriales.ValorUsd = ValorUsd
        Frm_EfectivoOMSeriales.ShowDialog()
        RequiereSerial = False
    End Sub
End Class

Partial Public Class Frm_CashBackFidelEfectivoOM
    Private Sub AsignarTag()
        DenominacionesOM.AsignarTag(Me)
    End Sub
    Private Sub FormatoPantalla()
        DenominacionesOM.FormatoPantalla(Me)
    End Sub
    Private Sub HabilitarDenomiacion(tag As String)
        DenominacionesOM.HabilitarDenomiacion(Me, tag, True)
    End Sub
    Private Sub HabilitarBotonera()
        Botonera(Me, True)
    End Sub
    Private Sub DeshabilitarBotonera()
        Botonera(Me, False)
    End Sub
    Private Sub HabilitarFormaPago()
        DenominacionesOM.HabilitarFormaPago(Me, Frm_CashBackFidelizacion.DatosFormaPago)
    End Sub
    Private Sub DeseleccionarDenominacion()
        DenominacionesOM.DeseleccionarDenominacion(Me)
        ValorUsd = 0
    End Sub
End Class

Partial Public Class Frm_ReintegroEfectivoOM
    Private Sub AsignarTag()
        DenominacionesOM.AsignarTag(Me)
    End Sub
    Private Sub FormatoPantalla()
        DenominacionesOM.FormatoPantalla(Me)
    End Sub
    Private Sub HabilitarDenomiacion(tag As String)
        DenominacionesOM.HabilitarDenomiacion(Me, tag, True)
    End Sub
    Private Sub HabilitarBotonera()
        Botonera(Me, True)
    End Sub
    Private Sub DeshabilitarBotonera()
        Botonera(Me, False)
    End Sub
    Private Sub HabilitarFormaPago()
        DenominacionesOM.HabilitarFormaPago(Me, Frm_Reintegro.DatosFormaPago)
    End Sub
    Private Sub DeseleccionarDenominacion()
        DenominacionesOM.DeseleccionarDenominacion(Me)
        ValorUsd = 0
    End Sub
End Class

Partial Public Class Frm_VueltoEfectivoOM
    Private Sub FormatoPantalla()
        DenominacionesOM.FormatoPantalla(Me)
    End Sub
    Private Sub DeshabilitarBotonera()
        Botonera(Me, False)
    End Sub
End Class
