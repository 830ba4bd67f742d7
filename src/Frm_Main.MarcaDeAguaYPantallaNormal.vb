' Drives the point-of-sale main form's normal-screen extras. It shows and hides a full-screen
' loading overlay, cycles cached images through a picture box on a timer, and steps the
' information tab control. It also toggles a touch-keyboard context menu and paints the button
' panel's gradient. Click handlers open search and authorization dialogs. The invoice-copy handler
' gates its dialog on an access check or a prior authorization and then clears the shared
' Globales.Autorizado and Globales.Autenticado flags.
Imports KLK_ComponentesVisuales
Imports System.Drawing.Text
Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    ' Overlay de carga/marca de agua
    Private Sub MostrarMarcaDeAgua(ByVal mensaje As String)
        ' The overlay is looked up by name among the form's direct children only, so repeated
        ' calls reuse one panel instead of stacking new ones.
        Dim overlay As Panel = Me.Controls.Find("pnlCargaOverlay", False).FirstOrDefault()
        If overlay Is Nothing Then
            overlay = New Panel()
            overlay.Name = "pnlCargaOverlay"
            overlay.Dock = DockStyle.Fill
            overlay.BackColor = Color.FromArgb(240, 244, 250)
            overlay.Tag = "Overlay"
            Dim lbl As New Label() With {
                .Text = mensaje,
                .Font = New Font("Segoe UI", 50, FontStyle.Bold),
                .ForeColor = Color.FromArgb(40, 60, 90),
                .AutoSize = False,
                .TextAlign = ContentAlignment.MiddleCenter,
                .Dock = DockStyle.Fill
            }
            overlay.Controls.Add(lbl)
            Me.Controls.Add(overlay)
        Else
            ' Reuse relies on the label being the panel's first child, as built in the branch
            ' above; only its text changes.
            Dim lbl As Label = overlay.Controls(0)
            lbl.Text = mensaje
        End If
        overlay.BringToFront()
        overlay.Visible = True
        ' Refresh paints synchronously, so the message appears even if the caller keeps the UI
        ' thread busy right after this call.
        overlay.Refresh()
    End Sub

    Private Sub OcultarMarcaDeAgua()
        Dim overlay As Panel = Me.Controls.Find("pnlCargaOverlay", False).FirstOrDefault()
        If overlay IsNot Nothing Then
            overlay.Visible = False
            ' The panel is kept rather than removed; sending it back keeps it from covering
            ' controls if it becomes visible again.
            overlay.SendToBack()
        End If
    End Sub
#Region "====== BOTONES PANTALLA NORMAL ======="
    Private Sub btn_Informacion_Click(sender As Object, e As EventArgs) Handles btn_Informacion.Click
        pgInformacion.SetPage("pgInfo")
    End Sub

    Private Sub btn_eventos_Click(sender As Object, e As EventArgs) Handles btn_eventos.Click
        Dim Index As Integer = pgInformacion.SelectedIndex
        Index += 1
        ' Wrapping goes to index 1, never 0. For example, with 4 tabs and tab 3 selected, Index
        ' becomes 4, which exceeds 3, so it resets to 1.
        If Index > pgInformacion.TabCount() - 1 Then Index = 1
        ' When neither sales channels nor shipping methods are used, the page named pgElem2 is
        ' skipped by moving one tab further.
        If Not Globales.ConfigPOS.ManejaCanalesDeVenta AndAlso Not Globales.ConfigPOS.ManejaMetodosEnvio Then
            If pgInformacion.TabPages(Index).Name = "pgElem2" Then
                Index += 1
            End If
        End If
        pgInformacion.SetPage(pgInformacion.TabPages(Index).Name)
    End Sub
#End Region
    Private Sub timerCarrusel_Tick(sender As Object, e As EventArgs) Handles timerCarrusel.Tick
        Try
            ' ---- IMPLEMENTACIÓN: pase de imágenes en memoria ----
            If ImagenesCarruselCache.Count = 0 Then Exit Sub ' No hay imágenes
            ' The counter is reset here rather than after incrementing, so it also recovers if the
            ' cache shrank since the last tick.
            If ContadorCarrusel >= ImagenesCarruselCache.Count Then ContadorCarrusel = 0 ' Reinicia carousel
            Dim imagenActual As Image = ImagenesCarruselCache(ContadorCarrusel)
            If PictBoxUltArticulo.InvokeRequired Then
                PictBoxUltArticulo.Invoke(Sub()
                                              If PictBoxUltArticulo.Image IsNot Nothing Then
                                                  PictBoxUltArticulo.Image.Dispose()
                                              End If
                                              ' A copy of the cached image is displayed, so
                                              ' disposing the previous picture-box image never
                                              ' disposes an entry in ImagenesCarruselCache.
                                              PictBoxUltArticulo.Image = New Bitmap(imagenActual)
                                              PictBoxUltArticulo.SizeMode = PictureBoxSizeMode.StretchImage
                                          End Sub)
            Else
                If PictBoxUltArticulo.Image IsNot Nothing Then
                    PictBoxUltArticulo.Image.Dispose()
                End If
                PictBoxUltArticulo.Image = New Bitmap(imagenActual)
                PictBoxUltArticulo.SizeMode = PictureBoxSizeMode.StretchImage
            End If
            ' The counter advances on both success and failure, so an image that throws is passed
            ' over on the next tick instead of retried forever.
            ContadorCarrusel += 1
        Catch ex As Exception
            ' No mostrar ningún mensaje de error
            ContadorCarrusel += 1
        End Try
    End Sub

    Private Sub Lbl_Nombre_Click(sender As Object, e As EventArgs) Handles Lbl_Nombre.Click
        ' The address picker opens only with third-party documents enabled, a loaded client, and
        ' more than one address returned for the code in lbl_idcliente.
        If Not Globales.ConfigPOS.DocATerceros Then Return
        If DatosCliente.Tables.Count > 0 Then
            If DatosCliente.Tables(0).Rows.Count > 0 Then
                Dim ds As DataSet = Globales.Ws.GetDireccionesClienteByCodCliente(lbl_idcliente.Text)
                If ds.Tables.Count > 0 Then
                    If ds.Tables(0).Rows.Count > 1 Then
                        Dim frm As New Frm_Busqueda
                        frm.StartPosition = FormStartPosition.CenterScreen
                        ' Caso selects which search Frm_Busqueda performs; the form is disposed
                        ' once the modal dialog closes.
                        frm.Caso = "LISTA_DIRECCIONES_CLIENTE_FACTURA"
                        frm.Text = "Buscar Direccines y Contactos"
                        frm.Lbl_Buscar.Text = "Codigo/Dir./Nombre"
                        frm.TopMost = True
                        frm.txt_filtro.Focus()
                        frm.ShowDialog()
                        frm.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub MenuTacladoEnPantalla_Click(sender As Object, e As EventArgs) Handles MenuTacladoEnPantalla.Click
        TecladoTactilManager.AbrirTecladoGlobal("DEFAULT", True, False)
    End Sub
    Private Sub TimerVerificarTecladoConectado_Tick(sender As Object, e As EventArgs) Handles TimerVerificarTecladoConectado.Tick
        Try
            ' The context menu is attached only on a touch device without a keyboard when the
            ' virtual keyboard is not suppressed. Exceptions are swallowed so each tick simply
            ' re-evaluates.
            If TecladoTactilManager.EsDispositivoTactilSinTeclado AndAlso Globales.ConfigCaja.SuprimirTecladoVirtual = False Then
                Me.ContextMenuStrip = Me.ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch
        End Try
    End Sub
#Region "Botones modificados"
    ' Maneja el evento Paint para pintar el gradiente principal
    Private Sub pnlBotonesNormal_Paint(sender As Object, e As PaintEventArgs) Handles pnlBotonesNormal.Paint
        Dim colorSuperior As Color = Color.FromArgb(0, 16, 162) ' #0010A2
        Dim colorInferior As Color = Color.FromArgb(1, 25, 91) '#01195B
        Dim rect = pnlBotonesNormal.ClientRectangle
        ' A zero-sized client area is skipped because LinearGradientBrush rejects an empty
        ' rectangle.
        If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
        ' The vertical mode blends from colorSuperior at the top edge to colorInferior at the
        ' bottom.
        Using lgb = New System.Drawing.Drawing2D.LinearGradientBrush(rect, colorSuperior, colorInferior, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(lgb, rect)
        End Using
    End Sub

    Private Sub Label17_Click(sender As Object, e As EventArgs) Handles Label17.Click
        Dim Autorizado = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_AutorizaCopiarFactura")
        'si no esta autorizado, poner exepcion de autorizacion y pedir el permiso
        If Autorizado = False Then
            ' The prompt is shown only if no authentication is already pending. The dialog is
            ' expected to set Globales.Autorizado, which decides whether the copy continues.
            If Globales.Autenticado = False Then
                If Frm_Autorizacion.Created = False Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "COPIAR FACTURA"
                    Frm_Autorizacion.lbl_Permiso.Text = "COPIAR FACTURA"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                Else
                    Frm_Autorizacion.Caso = "COPIAR FACTURA"
                    Frm_Autorizacion.lbl_Permiso.Text = "COPIAR FACTURA"
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.TopMost = True
                End If
                If Globales.Autorizado = False Then Exit Sub
            End If
        Else
            ' With direct access, the authorizing name is recorded as user/cashier.
            Globales.NombreAutorizado = Globales.Usuario & "/" & Globales.Nom_Cajero
        End If
        ' Both flags are cleared before opening the copy form, so the next protected action must
        ' authorize again.
        Globales.Autorizado = False
        Globales.Autenticado = False

        ' The default instance is shown modally only when not yet created; otherwise the existing
        ' one is brought forward.
        If Frm_CopiarFactura.Created = False Then
            Frm_CopiarFactura.StartPosition = FormStartPosition.CenterScreen
            Frm_CopiarFactura.ShowDialog()
        Else
            Frm_CopiarFactura.BringToFront()
        End If
    End Sub

    Private Sub Btn_CanalVenta_Click(sender As Object, e As EventArgs) Handles Btn_CanalVenta.Click
        Dim frm As New Frm_Busqueda
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Caso = "BUSCAR_CANAL_VENTAS_FACTURA"
        frm.Text = "Buscar Canal de Venta"
        frm.Lbl_Buscar.Text = "Id./Descripcion"
        frm.TopMost = True
        frm.txt_filtro.Focus()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub Btn_MedioEnvio_Click(sender As Object, e As EventArgs) Handles Btn_MedioEnvio.Click
        Dim frm As New Frm_Busqueda
        frm.StartPosition = FormStartPosition.CenterScreen
        ' This differs from the sales-channel handler only in the Caso value and captions passed
        ' to Frm_Busqueda.
        frm.Caso = "BUSCAR_MEDIO_DE_ENVIO_FACTURA"
        frm.Text = "Buscar Medio de Envio"
        frm.Lbl_Buscar.Text = "Id./Descripcion"
        frm.TopMost = True
        frm.txt_filtro.Focus()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

#End Region

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Sub Dispose1(ByVal disposing As Boolean)
        Try
            ' The designer's components container is disposed only on explicit disposal. The base
            ' disposal runs in Finally, so it happens even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
