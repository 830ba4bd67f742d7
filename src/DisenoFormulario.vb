Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>
''' Builds the controls of a form whose designer layout is lost (Frm_Pago, Frm_PagoCred,
''' Frm_CargarAnticipo, Frm_CashBackFidelizacion): every WithEvents field is created and assigned
''' through its property, so the Handles clauses are wired. Payment-method buttons go into
''' Panel_FormaPago with the method name as their text, since the screens match that text with
''' TipoFPago; the other controls are laid out in declaration order beside it.
''' </summary>
Module DisenoFormulario

    ''' <summary>Payment-method names, by button.</summary>
    Private ReadOnly FormasPago As New Dictionary(Of String, String) From {
        {"Btn_Efectivo", "Efectivo"}, {"Btn_EfectivoOM", "Efectivo OM"}, {"Btn_PagoRapidoOM", "Pago Rapido OM"},
        {"Btn_OtrasFormasPago", "Otras Formas de Pago"}, {"Btn_Transferencia", "Transferencia"}, {"Btn_Cupon", "Cupon"},
        {"Btn_Merchant", "Merchant"}, {"Btn_TransferenciaOM", "Transferencia OM"}, {"Btn_PagoMovil", "Pago móvil"},
        {"Btn_BioPago", "BioPago"}, {"Btn_TarjetaOM", "Tarjeta OM"}, {"Btn_GiftCard", "Gift Card"},
        {"Btn_TarjetaCredito", "Tarjeta crédito"}, {"Btn_TarjetaDebito", "Tarjeta débito"}, {"Btn_Wallet", "Wallet"},
        {"Btn_PagoNotaCredito", "Pago Nota de crédito"}, {"Btn_BeneficioCorp", "Beneficio Corporativo"},
        {"Btn_PagosEcommerce", "Pagos Ecommerce"}, {"Btn_MegaSoft", "Transferencia Merchant"}, {"Btn_Cashea", "Cashea"},
        {"Btn_PuntosFidelidad", "Puntos Fidelidad"}, {"Btn_AnticipoDifCambiario", "Anticipo Diferencial Cambiario"}, {"Btn_Cheque", "Cheque"},
        {"Btn_TarjAlimentacion", "Tarjeta alimentación"}, {"Btn_TckAlimentacion", "Ticket alimentación"},
        {"Btn_OtrasRetenciones", "Otras Retenciones"}}

    ''' <summary>Parts of a text box name that mark an amount; such boxes start at 0,00.</summary>
    Private ReadOnly Montos As String() = {"Monto", "Usd", "Pagado", "Pagar", "Restan", "IGTF", "Tasa", "Total", "Saldo", "COP", "Ptos"}

    Sub Construir(f As Form, components As IContainer, Titulo As String)
        f.SuspendLayout()
        f.Text = Titulo
        f.StartPosition = FormStartPosition.CenterScreen
        f.ClientSize = New Size(1100, 720)
        f.AutoScroll = True
        Dim Creados As New List(Of Object)
        For Each c As FieldInfo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim a As AccessedThroughPropertyAttribute = c.GetCustomAttribute(Of AccessedThroughPropertyAttribute)()
            If a Is Nothing Then Continue For
            Dim o As Object = If(c.FieldType.GetConstructor({GetType(IContainer)}) IsNot Nothing,
                                 Activator.CreateInstance(c.FieldType, components), Activator.CreateInstance(c.FieldType))
            f.GetType().GetProperty(a.PropertyName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(f, o)
            If TypeOf o Is Control Then o.Name = a.PropertyName
            If TypeOf o Is ToolStripItem Then o.Name = a.PropertyName : o.Text = a.PropertyName
            Creados.Add(o)
        Next

        Dim Panel As Panel = Creados.OfType(Of Panel)().FirstOrDefault(Function(p) p.Name = "Panel_FormaPago")
        Dim x As Integer = If(Panel Is Nothing, 10, 440), y As Integer = 10, alto As Integer = 0, nb As Integer = 0
        For Each o In Creados
            If TypeOf o Is ContextMenuStrip Then
                f.ContextMenuStrip = o
                CType(o, ContextMenuStrip).Items.AddRange(Creados.OfType(Of ToolStripMenuItem)().ToArray())
            ElseIf TypeOf o Is StatusStrip Then
                CType(o, StatusStrip).Items.AddRange(Creados.OfType(Of ToolStripStatusLabel)().ToArray())
                f.Controls.Add(o)
            ElseIf o Is Panel Then
                Panel.SetBounds(10, 10, 420, 680)
                Panel.AutoScroll = True
                f.Controls.Add(Panel)
            ElseIf TypeOf o Is ButtonBase AndAlso FormasPago.ContainsKey(o.Name) Then
                Dim b As ButtonBase = o
                b.Text = FormasPago(b.Name)
                b.SetBounds(5 + (nb Mod 3) * 135, 5 + (nb \ 3) * 50, 130, 45)
                nb += 1
                If Panel Is Nothing Then f.Controls.Add(b) Else Panel.Controls.Add(b)
            ElseIf TypeOf o Is Control AndAlso Not (TypeOf o Is Panel OrElse TypeOf o Is GroupBox) Then
                Dim ctl As Control = o
                Dim rotulo As String = ctl.Name.Substring(ctl.Name.IndexOf("_"c) + 1)
                If TypeOf ctl Is TextBoxBase Then
                    If Montos.Any(Function(m) ctl.Name.IndexOf(m, StringComparison.OrdinalIgnoreCase) >= 0) Then ctl.Text = FormatNumber(0, 2)
                ElseIf ctl.Name = "Label10" Then
                    ctl.Text = "Restan"
                ElseIf (TypeOf ctl Is Label OrElse TypeOf ctl Is ButtonBase) AndAlso Not ctl.Name Like "Label#*" Then
                    ctl.Text = rotulo
                End If
                ' The payment grids list the lines the screen adds; the user neither types nor adds rows there.
                If TypeOf ctl Is DataGridView Then CType(ctl, DataGridView).AllowUserToAddRows = False : CType(ctl, DataGridView).ReadOnly = True
                ' The change button starts off: the screens switch it on when there is change (Label10 "Cambio").
                If ctl.Name = "Btn_vuelto" Then ctl.Enabled = False
                Dim w As Integer = If(TypeOf ctl Is DataGridView, 640, If(TypeOf ctl Is ButtonBase, 110, 150))
                Dim h As Integer = If(TypeOf ctl Is DataGridView, 200, If(TypeOf ctl Is ButtonBase, 40, If(TypeOf ctl Is TextBoxBase, 42, 26)))
                If x + w > 1090 Then
                    x = If(Panel Is Nothing, 10, 440) : y += alto + 6 : alto = 0
                End If
                ctl.SetBounds(x, y, w, h)
                ' A text box takes its caption above it, shown while the box is.
                If TypeOf ctl Is TextBoxBase Then
                    Dim leyenda As New Label With {.Text = rotulo, .Bounds = New Rectangle(x, y, w, 16)}
                    ctl.SetBounds(x, y + 16, w, 26)
                    AddHandler ctl.VisibleChanged, Sub() leyenda.Visible = ctl.Visible
                    f.Controls.Add(leyenda)
                End If
                x += w + 6 : alto = Math.Max(alto, h)
                f.Controls.Add(ctl)
            End If
        Next
        f.ResumeLayout(False)
        f.PerformLayout()
    End Sub

End Module
