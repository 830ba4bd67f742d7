''' <summary>
''' Shows a preview picture of the article whose code is in CodArticulo, which the caller must set
''' before the form loads. On load, the picture comes from Globales.CargarImagenArticulo, and any
''' failure leaves the picture box empty. CargarImagenAsincrono instead asks the web service for the
''' image, and CargarImagenBase64 shows a placeholder or the decoded picture when the reply arrives.
''' Closing the form also disposes Frm_Banner.
''' </summary>
Public Class Frm_VistaPrevia
    Public CodArticulo As String


    Private Sub Frm_VistaPrevia_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Frm_Banner.Dispose() ' not Close: under Mono a form the modal preview disables ignores Close

    End Sub
    ''' <summary>
    ''' Only these four keys close the preview; any other key leaves it open.
    ''' </summary>
    Private Sub Frm_Opciones_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape, Keys.Tab, Keys.Enter, Keys.Space
                Me.Close()
                Exit Sub
        End Select
    End Sub

    Private Sub Frm_VistaPrevia_Load(sender As Object, e As EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Dim UsarNuevoAsincrono = False
        Try
            ' Errors here are swallowed, though CargarImagenRepositorio already catches its own.
            CargarImagenRepositorio()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub CargarImagenAsincrono()
        Ws.GetImagenArticuloAsync(CodArticulo, Globales.GCodListaPrecioActual, System.Guid.NewGuid)
        AddHandler Ws.GetImagenArticuloCompleted, AddressOf Me.CargarImagenBase64
    End Sub
    Private Sub CargarImagenBase64(sender As Object, E As Servicio.GetImagenArticuloCompletedEventArgs)

        Dim imagen As String = E.Result
        ' A reply such as "Error: ..." has "Error" as its first five characters, which UCase turns
        ' into "ERROR", so the placeholder is shown.
        If UCase(Mid(imagen, 1, 5)) = "ERROR" Then
            Try
                PictureBox_PreviewProductos.Image = Nothing
                PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
                PictureBox_PreviewProductos.Image = My.Resources.ImagenNoDisponible
            Catch ex As Exception
                PictureBox_PreviewProductos.Image = Nothing
            End Try
        Else

            Try
                PictureBox_PreviewProductos.Image = Nothing
                PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
                ' For "data:image/png;base64,AAAA" the comma is at index 21, so decoding starts at
                ' index 22. With no comma, IndexOf gives -1, and the whole string is decoded.
                PictureBox_PreviewProductos.Image = Base64ToImage(imagen.Substring(imagen.IndexOf(",") + 1))
            Catch ex As Exception
                PictureBox_PreviewProductos.Image = Nothing
            End Try

        End If
        ' Detaching here means a later completion runs this method only if CargarImagenAsincrono
        ' attaches it again.
        RemoveHandler Ws.GetImagenArticuloCompleted, AddressOf Me.CargarImagenBase64

    End Sub
    ''' <summary>
    ''' Convert.FromBase64String throws FormatException on invalid text, and both callers catch it
    ''' by clearing the picture.
    ''' </summary>
    Public Function Base64ToImage(base64String As String) As Image

        ' Convert Base64 String to byte[]
        Dim imageBytes As Byte() = Convert.FromBase64String(base64String)
        ' The stream stays open: the image reads from it for as long as the image is used.
        Dim ms As New System.IO.MemoryStream(imageBytes, 0, imageBytes.Length)

        ' Convert byte[] to Image
        Dim image As Image = Image.FromStream(ms, True)
        Return image

    End Function


    Private Sub CargarImagenRepositorio()
        Try
            PictureBox_PreviewProductos.Image = Nothing
            PictureBox_PreviewProductos.SizeMode = PictureBoxSizeMode.StretchImage
            PictureBox_PreviewProductos.Image = Globales.CargarImagenArticulo(CodArticulo)
        Catch ex As Exception
            PictureBox_PreviewProductos.Image = Nothing
        End Try
    End Sub

End Class
