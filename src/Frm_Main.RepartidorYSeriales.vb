' Checks delivery-driver assignment and serial/IMEI data for the invoice held in DatosFactura and
' shown in grd_articulos, and keeps serial availability in step with the web service Ws. The
' delivery checks join the invoice's LINE table with the service article list from
' Ws.GetValidacionServiciosDelivery; when any line matches, a driver must be stored in
' Txt_Repartidor.Tag. ValidarSerialesAsignados checks the grid for missing serials or IMEIs, asks
' Ws whether serials are available, opens the verification forms on failure and then rejects
' duplicates through TieneCodigoSerialDuplicado. AgregarRegistrosSerialesNoAgrupados rebuilds the
' SERIAL table from LINE. ActualizarSeriales sends an availability state to Ws for each serial or
' IMEI, reading SERIAL when articles are grouped and LINE otherwise.
Imports KLK_ComponentesVisuales.Buttons


Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.Sql


Partial Public Class Frm_Main
  Inherits System.Windows.Forms.Form



  ''' <summary>
  ''' Returns False when the invoice has delivery service articles but no driver in
  ''' Txt_Repartidor.Tag, after prompting the user to pick one. Any exception also returns False and
  ''' puts its message in Resp_Error. In every other case it returns True.
  ''' </summary>
  Private Function ValidarRepartidorDeliveryAsignado(ByRef Resp_Error As String) As Boolean
    Try
      Dim ServiciosDelivery As New DataSet
      ' The empty DataSet is replaced by the service result, and only its first table is used.
      ServiciosDelivery = Ws.GetValidacionServiciosDelivery()

      ' An inner join on CodArticulo; only whether it yields any row matters, so several matches
      ' for one line do not change the outcome.
      Dim CodigoArticulosDelivery = From Row1 In DatosFactura.Tables("LINE")
                                    Join Row2 In ServiciosDelivery.Tables(0) On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                    Select Row1
      Dim ResultadoPrueba = CodigoArticulosDelivery.ToArray
      If ResultadoPrueba.Length > 0 Then
        ' The assigned driver is read from Tag, not Text, and Nothing and whitespace both count as
        ' unassigned.
        If Txt_Repartidor.Tag Is Nothing OrElse String.IsNullOrWhiteSpace(Txt_Repartidor.Tag.ToString) Then
          FrmMensaje_SoloAceptar.Show("El documento contiene artículos de servicio a domicilio, debe asignar un repartidor para continuar.", "Información del sistema")
          ' PerformClick raises Click only on an enabled button, so the button is enabled just for
          ' the call and disabled again afterwards.
          Btn_BuscarRepartidor.Enabled = True
          Btn_BuscarRepartidor.PerformClick()
          Btn_BuscarRepartidor.Enabled = False
          Return False
        End If
      End If
    Catch ex As Exception
      Resp_Error = ex.Message
      Return False
    End Try
    Return True
  End Function
  ''' <summary>
  ''' Runs the same join as the check above but only adjusts the UI and never blocks. With delivery
  ''' articles and no driver, the search button is enabled; with no delivery articles, the driver is
  ''' cleared and the button disabled. With a driver already set, nothing changes. Errors leave the
  ''' UI as it was.
  ''' </summary>
  Private Sub ValidarActivarRepartidorDelivery()
    Try
      Dim ServiciosDelivery As New DataSet
      ServiciosDelivery = Ws.GetValidacionServiciosDelivery()

      Dim CodigoArticulosDelivery = From Row1 In DatosFactura.Tables("LINE")
                                    Join Row2 In ServiciosDelivery.Tables(0) On Row1.Field(Of String)("CodArticulo") Equals Row2.Field(Of String)("CodArticulo")
                                    Select Row1
      Dim ResultadoPrueba = CodigoArticulosDelivery.ToArray
      If ResultadoPrueba.Length > 0 Then
        If Txt_Repartidor.Tag Is Nothing OrElse String.IsNullOrWhiteSpace(Txt_Repartidor.Tag.ToString) Then

          Btn_BuscarRepartidor.Enabled = True
        End If
      Else
        Txt_Repartidor.Text = ""
        ' Tag is set to an empty string rather than Nothing; the check above treats both as
        ' unassigned.
        Txt_Repartidor.Tag = ""
        Btn_BuscarRepartidor.Enabled = False
      End If
    Catch ex As Exception

    End Try
  End Sub


  ''' <summary>
  ''' Returns True when the invoice may proceed. Checks run in order: the grouping shortcut, then
  ''' serials, then IMEIs, then duplicates. The first failing check shows a message and returns
  ''' False.
  ''' </summary>
  Private Function ValidarSerialesAsignados() As Boolean
    If ConfigPOS.AgruparArtSerializados Then
      ' Se agrupan los artículos por serial o IMEI, ya no es necesario la verificación
      Return True
    End If

    If Globales.ConfigPOS.VentArticSerializado = True Then
      Dim validacionCorrecta As Boolean = False
      Dim CodigoArticulo As String = ""
      Dim DescripcionArticulo As String = ""
      Dim IndexSelect As Integer = 0
      Dim articulosSinSerial As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow).Where(
      Function(row)
        ' Equals(True) counts a cell as flagged only when it holds the Boolean True, so DBNull or
        ' other values mean not serialized.
        Dim esSerializado As Boolean = row.Cells("ArtSerializado").Value IsNot Nothing AndAlso
                    row.Cells("ArtSerializado").Value.Equals(True)
        Dim sinSerial As Boolean = row.Cells("Serial").Value Is Nothing OrElse
                    String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())

        Return esSerializado AndAlso sinSerial
      End Function).ToList()

      ' These are serialized rows that do have a serial; their availability is checked against the
      ' server below.
      Dim articulosConSerialVacio As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow).Where(
      Function(row)
        Dim esSerializado As Boolean = row.Cells("ArtSerializado").Value IsNot Nothing AndAlso
                    row.Cells("ArtSerializado").Value.Equals(True)
        Dim sinSerial As Boolean = Not String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())
        Return esSerializado AndAlso sinSerial
      End Function).ToList()

      ' Missing serials take priority, and then no availability check is made. Only the first such
      ' row is reported.
      If articulosSinSerial.Count > 0 Then
        validacionCorrecta = True
        IndexSelect = grd_articulos.Rows.IndexOf(articulosSinSerial.First())
        CodigoArticulo = articulosSinSerial.First().Cells("CodArticulo").Value
        DescripcionArticulo = articulosSinSerial.First().Cells("Descripcion").Value
        FrmMensaje_SoloAceptar.Show($"El artículo '{DescripcionArticulo}' requiere un serial para poder continuar", "Serial faltante")
      ElseIf articulosConSerialVacio.Count > 0 Then
        Dim NumPedido As String = ""
        ' The number of a recovered document is passed so that serials held by that same order are
        ' not reported as unavailable; it stays empty when no document was recovered.
        If DatosDocRecuperado.Rows.Count > 0 Then
          NumPedido = DatosDocRecuperado.Rows(0)("NumDoc")
        End If
        For Each Articulo In articulosConSerialVacio
          IndexSelect = grd_articulos.Rows.IndexOf(Articulo)
          CodigoArticulo = Articulo.Cells("CodArticulo").Value
          DescripcionArticulo = Articulo.Cells("Descripcion").Value
          If Not Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodigoArticulo, Articulo.Cells("CodigoAlmacen").Value, Articulo.Cells("Serial").Value, NumPedido) Then
            Dim NumLinea As Integer = 1
            ' The line number shown to the user comes from ObtenerLineaGridInvertido, not straight
            ' from NumLineas.
            NumLinea = ObtenerLineaGridInvertido(Articulo.Cells("NumLineas").Value)
            FrmMensaje_SoloAceptar.Show($"El serial del articulo: {CodigoArticulo} en la linea:{NumLinea} no está disponible", "Información del sistema")
            validacionCorrecta = True
            Exit For
          End If
        Next

      End If

      ' Here validacionCorrecta being True means a problem was found, and the form opens on the
      ' grid row IndexSelect.
      If validacionCorrecta Then
        Frm_VerificarSerial.RowSelected = IndexSelect

        ' A form not yet created is shown modally. An existing instance only gets its labels
        ' updated and is brought to the front. Either way the method returns False.
        If Not Frm_VerificarSerial.Created Then
          Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
          Frm_VerificarSerial.Lbl_Descripcion.Text = DescripcionArticulo
          Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodigoArticulo
          Frm_VerificarSerial.Caso = "FACTURA"
          Frm_VerificarSerial.ShowDialog()

        Else
          Frm_VerificarSerial.Lbl_Descripcion.Text = DescripcionArticulo
          Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodigoArticulo
          Frm_VerificarSerial.Caso = "FACTURA"
          Frm_VerificarSerial.BringToFront()
        End If
        Return False
      End If


    End If


    ' Mirrors the serial branch for IMEIs but only checks for missing values, with no availability
    ' check against the server.
    If Globales.ConfigPOS.VentArticIMEI = True Then
      Dim validacionCorrecta As Boolean = False
      Dim CodigoArticulo As String = ""
      Dim DescripcionArticulo As String = ""
      Dim IndexSelect As Integer = 0
      Dim articulosSinSerial As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow).Where(
      Function(row)
        Dim esSerializado As Boolean = row.Cells("ArtIMEI").Value IsNot Nothing AndAlso
                    row.Cells("ArtIMEI").Value.Equals(True)
        Dim sinSerial As Boolean = row.Cells("Imei").Value Is Nothing OrElse
                    String.IsNullOrWhiteSpace(row.Cells("Imei").Value?.ToString())

        Return esSerializado AndAlso sinSerial
      End Function).ToList()

      If articulosSinSerial.Count > 0 Then
        validacionCorrecta = True
        IndexSelect = grd_articulos.Rows.IndexOf(articulosSinSerial.First())
        CodigoArticulo = articulosSinSerial.First().Cells("CodArticulo").Value
        DescripcionArticulo = articulosSinSerial.First().Cells("Descripcion").Value
        FrmMensaje_SoloAceptar.Show($"El artículo '{DescripcionArticulo}' requiere un IMEI para poder continuar", "Serial faltante")
      End If

      If validacionCorrecta Then
        Frm_VerificarImei.RowSelected = IndexSelect

        If Not Frm_VerificarImei.Created Then
          Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
          Frm_VerificarImei.Lbl_Descripcion.Text = DescripcionArticulo
          Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodigoArticulo
          Frm_VerificarImei.Caso = "FACTURA"
          Frm_VerificarImei.ShowDialog()

        Else
          Frm_VerificarImei.Lbl_Descripcion.Text = DescripcionArticulo
          Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodigoArticulo
          Frm_VerificarImei.Caso = "FACTURA"
          Frm_VerificarImei.BringToFront()
        End If
        Return False
      End If
    End If

    ' Interpolating True builds the filter "ArtIMEI = True or ArtSerializado = True", so rows with
    ' either flag are checked for duplicates.
    Dim drSerialesDuplicados = New List(Of DataRow)(DatosFactura.Tables("LINE").Select(
      $"ArtIMEI = {True} or ArtSerializado = {True}").ToList())

    Dim ValidacorrectaSerial As Integer = 0
    If drSerialesDuplicados.Count > 0 Then
      If Me.TieneCodigoSerialDuplicado(drSerialesDuplicados, ValidacorrectaSerial) Then
        ' NumLineas of the later occurrence of the duplicate is used to find the line for the
        ' message.
        Dim line = DatosFactura.Tables("LINE").Select($"NumLineas ={ValidacorrectaSerial}").First()
        Dim CodArt As String = ""
        Dim Serial As String = ""
        Dim IMEI As String = ""
        CodArt = line.Item("CodArticulo")
        Serial = line.Item("Serial")
        IMEI = line.Item("Imei")

        ' A line flagged as IMEI gets the IMEI message even if it is also serialized.
        If line.Item("ArtIMEI") Then
          FrmMensaje_SoloAceptar.Show($"El IMEI:{IMEI} del articulo:{CodArt} en la linea:{ValidacorrectaSerial} ya se encuentra asignado en otra linea", "Información del sistema")
        Else
          FrmMensaje_SoloAceptar.Show($"El serial:{Serial} del articulo:{CodArt} en la linea:{ValidacorrectaSerial} ya se encuentra asignado en otra linea", "Información del sistema")
        End If
        Return False
      End If
    End If
    Return True
  End Function

  Public Function TieneCodigoSerialDuplicado(dataRows As List(Of DataRow), ByRef NumLinea As Integer) As Boolean
    ' HashSet para almacenar las combinaciones únicas de CodArticulo, Serial e Imei
    Dim seen As New HashSet(Of Tuple(Of String, String, String))

    For Each row In dataRows
      Dim codArticulo As String = TryCast(row("CodArticulo"), String)
      Dim serial As String = TryCast(row("Serial"), String)
      Dim Imei As String = TryCast(row("Imei"), String)

      ' Verificar que los valores no sean nulos
      If codArticulo IsNot Nothing AndAlso serial IsNot Nothing AndAlso Imei IsNot Nothing Then
        Dim combination As New Tuple(Of String, String, String)(codArticulo, serial, Imei)

        ' Si la combinación ya está en el HashSet, significa que es un duplicado
        If seen.Contains(combination) Then
          NumLinea = row("NumLineas")
          Return True
        Else
          seen.Add(combination)
        End If
      End If
    Next

    Return False ' No se encontraron duplicados
  End Function

  ''' <summary>
  ''' Rebuilds SERIAL from scratch with one row for each flagged LINE row that has a non-blank
  ''' serial or IMEI. NroLineaSerial is always 1 and NroLineaDocBase is always -1.
  ''' </summary>
  Private Sub AgregarRegistrosSerialesNoAgrupados()
    ' AcceptChanges after Clear leaves the table with no pending deletions, so Rows.Count below
    ' starts at zero.
    DatosFactura.Tables("SERIAL").Clear()
    DatosFactura.Tables("SERIAL").AcceptChanges()
    Dim DrSerialLinea = DatosFactura.Tables("LINE").Select($"ArtSerializado = {True} or ArtIMEI = {True}")
    If DrSerialLinea.Count > 0 Then
      For Each Reg As DataRow In DrSerialLinea
        Dim Serial As String = Reg.Item("Serial").ToString
        Dim IMEI As String = Reg.Item("IMEI").ToString
        ' ToString turns DBNull into an empty string, so null values count as blank; a line is
        ' skipped only when both values are blank.
        If String.IsNullOrWhiteSpace(Serial.ToString) And
            String.IsNullOrWhiteSpace(IMEI.ToString) Then
          Continue For
        End If
        Dim NewReg = DatosFactura.Tables("SERIAL").NewRow
        NewReg.Item("NumFactura") = Lbl_NroFactura.Text
        NewReg.Item("CodCaja") = ConfigCaja.CodCaja
        NewReg.Item("CodApertura") = CodApertura
        ' Rows are numbered in the order they are added. Example: three flagged lines where the
        ' second is blank get NroLinea 1 and 2.
        NewReg.Item("NroLinea") = DatosFactura.Tables("SERIAL").Rows.Count + 1
        NewReg.Item("NroLineaSerial") = 1
        NewReg.Item("NroLineaFactura") = Reg.Item("NumLineas")
        NewReg.Item("NroLineaDocBase") = -1
        NewReg.Item("CodArticulo") = Reg.Item("CodArticulo")
        NewReg.Item("Serial") = Serial
        NewReg.Item("IMEI") = IMEI
        NewReg.Item("Devuelto") = False
        DatosFactura.Tables("SERIAL").Rows.Add(NewReg)
        DatosFactura.Tables("SERIAL").AcceptChanges()
      Next
    End If
  End Sub
  ''' <summary>
  ''' Sends Estado to Ws for each non-empty serial or IMEI, only under the MIXTO or FACTURACION
  ''' models. The returned Result is never read.
  ''' </summary>
  Public Sub ActualizarSeriales(ByVal Estado As Boolean)
    If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "FACTURACION" Then
      Dim Result As String
      ' In grouped mode the serials come from SERIAL rows matched to each flagged LINE row by
      ' CodArticulo and NroLineaFactura, while the warehouse comes from the LINE row.
      If Globales.ConfigPOS.AgruparArtSerializados Then
        'Actualizar seriales disponible cuando el estado es pendiente
        Dim drArticuloLineasSerial = DatosFactura.Tables("LINE").Select($"ArtSerializado = {True} or ArtIMEI = {True}")
        If drArticuloLineasSerial.Count > 0 Then
          For Each LineaArticulo As DataRow In drArticuloLineasSerial
            Dim SerialesLinea = DatosFactura.Tables("SERIAL").Select($"CodArticulo='{LineaArticulo.Item("CodArticulo")}' and NroLineaFactura = {LineaArticulo.Item("NumLineas")}")
            If SerialesLinea.Count > 0 Then
              For Each Serial As DataRow In SerialesLinea
                If Globales.ConfigPOS.VentArticSerializado = True Then
                  Try
                    Dim NumSerial As String = Serial.Item("Serial")
                    'Verifica que el serial no esté vacío, si esta vacío se cancela la remoción del valor del serial
                    If NumSerial.ToString.Length = 0 Then
                      ' Exit Try skips only this SERIAL row. Each row has its own Try, so a failed
                      ' call does not stop the rest.
                      Exit Try
                    End If
                    Result = Ws.UpdateSerialDisponible(LineaArticulo.Item("CodArticulo"), LineaArticulo.Item("CodigoAlmacen"), NumSerial, Estado)
                  Catch ex As Exception
                  End Try
                End If

                If Globales.ConfigPOS.VentArticIMEI = True Then
                  Try
                    Dim NumSerial As String = Serial.Item("IMEI")
                    'Verifica que el serial no esté vacío, si esta vacío se cancela la remoción del valor del serial
                    If NumSerial.ToString.Length = 0 Then
                      Exit Try
                    End If
                    Result = Ws.UpdateIMEIDisponible(LineaArticulo.Item("CodArticulo"), LineaArticulo.Item("CodigoAlmacen"), NumSerial, Estado)
                  Catch ex As Exception
                  End Try
                End If
              Next
            End If
          Next
        End If
      Else
        ' In ungrouped mode LINE is read directly and is not filtered by the flags, so any line
        ' with a serial is sent. One Try wraps the whole loop, so the first exception stops the
        ' remaining lines of that kind.
        If Globales.ConfigPOS.VentArticSerializado = True Then
          Try
            'Actualizar seriales disponible cuando el estado es pendiente
            For i As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
              If IsDBNull(DatosFactura.Tables("LINE").Rows(i).Item("Serial")) OrElse DatosFactura.Tables("LINE").Rows(i).Item("Serial") = "" Then
                Continue For
              End If
              Dim NumSerial As String = DatosFactura.Tables("LINE").Rows(i).Item("Serial")
              'Verifica que el serial no esté vacío, si esta vacío se cancela la remoción del valor del serial
              If NumSerial.ToString.Length = 0 Then
                Continue For
              End If
              Result = Ws.UpdateSerialDisponible(DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"), DatosFactura.Tables("LINE").Rows(i).Item("CodigoAlmacen"), NumSerial, Estado)
            Next
          Catch ex As Exception
          End Try
        End If

        ' The IMEI loop runs separately from the serial loop, so a failure in one does not prevent
        ' the other.
        If Globales.ConfigPOS.VentArticIMEI = True Then
          Try
            'Actualizar seriales disponible cuando el estado es pendiente
            For i As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
              If IsDBNull(DatosFactura.Tables("LINE").Rows(i).Item("Imei")) OrElse DatosFactura.Tables("LINE").Rows(i).Item("Imei") = "" Then
                Continue For
              End If
              Dim NumIMEI As String = DatosFactura.Tables("LINE").Rows(i).Item("Imei")
              'Verifica que el serial no esté vacío, si esta vacío se cancela la remoción del valor del serial
              If NumIMEI.ToString.Length = 0 Then
                Continue For
              End If
              Result = Ws.UpdateIMEIDisponible(DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"), DatosFactura.Tables("LINE").Rows(i).Item("CodigoAlmacen"), NumIMEI, Estado)
            Next
          Catch ex As Exception
          End Try
        End If
      End If
    End If
  End Sub
End Class
