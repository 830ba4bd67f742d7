' Handles the amount form: it reads a number typed into txt_filtro, shows a timed colored banner,
' and checks that number against available stock for the selected invoice line. Keyboard events
' either filter the input or trigger the accept and cancel buttons. Timer1 hides the banner and
' Timer2 delays the first focus. ValidarExistenciaDocumentoDB sums the quantities already on the
' document for the same article and warehouse and adds the typed amount. It compares that total
' with the service's Exist_Disponible, then blocks, asks for confirmation or requests
' authorization depending on ConfigPOS.
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales.UI

Partial Public Class Frm_Monto
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 seconds and Tipo 2 a green one for 5 seconds. Any other
    ''' value leaves the banner as it is.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)

        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White

                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()

            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White

                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()

        End Select

    End Sub

    ''' <summary>
    ''' Stops the timer on its first tick, so each MensajeLocal call hides the banner only once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' At form level, Escape acts as the cancel button and F2 as the accept button.
    ''' </summary>
    Private Sub Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F2
                Btn_Aceptar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_nombre_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_filtro.KeyDown
        ' PermiteDecimal chooses which key filter applies to the amount box.
        If PermiteDecimal = False Then
            SoloNumEntero(sender, e)
        Else
            SoloNum(sender, e)
        End If

        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled keeps the key from being processed further once it has
            ' triggered accept.
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Clears and refocuses the main form's barcode box before this form is closed and
        ' disposed.
        Frm_Main.txt_barra.Text = ""
        Frm_Main.txt_barra.Focus()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Monto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Focus is deferred by 100 ms through Timer2, so it is applied after Load has finished and
        ' the form is visible.
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Stopping first makes the focus and select-all run only once.
        Timer2.Stop()
        Me.Select()
        txt_filtro.SelectAll()
        txt_filtro.Focus()
    End Sub
    Private Sub txt_filtro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_filtro.KeyPress
        DecimalPointComa(sender, e)
    End Sub

#Region "DIRECTDBSTATEMENT"
    ''' <summary>
    ''' Returns True to let the line continue and False to stop it. Caught exceptions leave their
    ''' message in Resp_Error. ContinuarProceso is set True only for an authorized negative sale or
    ''' for a service article on the blocking path.
    ''' </summary>
    Private Function ValidarExistenciaDocumentoDB(ByRef ContinuarProceso As Boolean, ByRef Resp_Error As String, ByRef GrdRow As DataGridViewRow, ByVal Fila_Seleccionada As Integer, ByVal Fila_dataset As Integer) As Boolean

        Try
            Dim Articulo_Servicio As Boolean = False
            Dim DtDataSet As New DataTable
            ' Clone copies the LINE table's columns but not its rows, so DtDataSet starts empty.
            DtDataSet = (ValidaExistencia1.Tables(1).Clone)
            For Each Row_Under As Object In ValidaExistencia1.Tables(1).Rows
                ' Only the first row seen for each article and warehouse pair is imported. The
                ' imported copy in DtDataSet holds the pair's summed Cantidad and
                ' TotalCantidadXUndMed. Example: lines of 2 and 3 units leave 5 in the copy.
                Dim ArtQuery() As DataRow = DtDataSet.Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", Row_Under.Item("CodArticulo"), Row_Under.Item("CodigoAlmacen")))
                If ArtQuery.Length > 0 Then
                Else
                    ' Sums Cantidad over every row with the same article and warehouse, the
                    ' current row included.
                    Dim total = (From c In ValidaExistencia1.Tables(1)
                        Where c.Field(Of String)("CodArticulo") = Row_Under.Item("CodArticulo") _
                        And c.Field(Of String)("CodigoAlmacen") = Row_Under.Item("CodigoAlmacen")
                        Select c.Field(Of Decimal)("Cantidad")).Sum()

                    Dim totaliUndMed = (From c In ValidaExistencia1.Tables(1)
                       Where c.Field(Of String)("CodArticulo") = Row_Under.Item("CodArticulo") _
                       And c.Field(Of String)("CodigoAlmacen") = Row_Under.Item("CodigoAlmacen")
                       Select c.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                    ' The imported row keeps its original amounts until the next two lines
                    ' overwrite them with the pair's sums.
                    DtDataSet.ImportRow(Row_Under)
                    DtDataSet.Rows(DtDataSet.Rows.Count - 1).Item("Cantidad") = total
                    DtDataSet.Rows(DtDataSet.Rows.Count - 1).Item("TotalCantidadXUndMed") = totaliUndMed
                End If
            Next

            '--------------------------

            If DatosDocRecuperado.Rows.Count > 0 Then
                ' When a recovered document exists, its first row's NumDoc is passed to the
                ' availability call.
                ExistenciaPOS = Ws.GetExistenciaDisponiblePOS(ValidaExistencia1, DatosDocRecuperado.Rows(0)("NumDoc"))
            Else
                ExistenciaPOS = Ws.GetExistenciaPOS(ValidaExistencia1)
            End If

            Articulo_Servicio = Ws.GetArticuloServicio(GrdRow.Cells("CodArticulo").Value)

            ' With FacturarNegativo on, an overdraw can be confirmed. Otherwise the else branch
            ' refuses it outright.
            If ConfigPOS.FacturarNegativo = True Then
                If Not Articulo_Servicio Then
                    If ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count > 0 Then
                        Dim drss() As DataRow
                        Dim mCantEx As Decimal = 0
                        drss = ExistenciaPOS.Tables("ExistenciaPOS").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", GrdRow.Cells("CodArticulo").Value, GrdRow.Cells("CodigoAlmacen").Value))
                        Dim Articulo_temp As String = GrdRow.Cells("CodArticulo").Value
                        Dim Almacen_temp As String = GrdRow.Cells("CodigoAlmacen").Value
                        Dim NLinea_temp As String = GrdRow.Cells("NumLineas").Value
                        ' Sums TotalCantidadXUndMed for the other lines of the same article and
                        ' warehouse, leaving out the line being edited.
                        Dim total = (From c In ValidaExistencia1.Tables(1) Where c.Field(Of String)("CodArticulo") = Articulo_temp _
                                      And c.Field(Of String)("CodigoAlmacen") = Almacen_temp And c.Field(Of Int32)("NumLineas") <> NLinea_temp
                                      Select c.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()
                        ' The typed amount replaces the edited line's old quantity. For example, 3
                        ' on other lines plus 2 typed gives 5, which is refused against an
                        ' Exist_Disponible of 4. CDec throws on non-numeric text, and the outer
                        ' Catch then returns False.
                        total += CDec(txt_filtro.Text)

                        If drss.Length > 0 Then
                            mCantEx = drss.First().Item("Exist_Disponible")
                        Else
                            ' With no stock row for the pair, availability counts as 0, so any
                            ' positive total exceeds it.
                            mCantEx = 0
                        End If

                        If total > mCantEx Then
                            Me.Close()
                            If ConfigPOS.AutFacturarNegativo = True Then
                                ' Fila_Seleccionada + 1 is evaluated before the concatenation,
                                ' which makes the message show a 1-based line number.
                                If FrmMensaje_AceptarCancelar.Show("Inventario recae en negativo en la línea " & Fila_Seleccionada + 1 & " Articulo: " & GrdRow.Cells("CodArticulo").Value & ", desea continuar facturando ", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                    Dim Permiso As Boolean = _
                                    Ws.HasAccessFRONT(Usuario, "FRONT_FacturarNegativo")
                                    If Permiso = False Then
                                        ' A form that does not exist yet is centered before it is
                                        ' shown. A form that already exists is hidden first,
                                        ' because ShowDialog cannot be called on a form that is
                                        ' already visible.
                                        If Frm_Autorizacion.Created = False Then
                                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                            Frm_Autorizacion.Caso = "FACTURAR NEGATIVO"
                                            Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR EN NEGATIVO"
                                            Frm_Autorizacion.ShowDialog()
                                            Frm_Autorizacion.TopMost = True
                                            FactNeg = True
                                        Else
                                            Frm_Autorizacion.Caso = "FACTURAR NEGATIVO"
                                            Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR EN NEGATIVO"
                                            Autoriz = False
                                            Frm_Autorizacion.Hide()
                                            Frm_Autorizacion.ShowDialog()
                                            Frm_Autorizacion.TopMost = True
                                            FactNeg = True
                                        End If

                                        ' In both branches the form is shown modally, so
                                        ' Autoriz is read after the user answers it.
                                        If Autoriz = False Then
                                            Return False
                                        End If
                                    End If
                                    ' Autoriz is cleared so that a later check does not reuse this
                                    ' approval.
                                    Autoriz = False
                                    ContinuarProceso = True
                                    Return True
                                Else
                                    Return False
                                End If
                            End If
                        Else
                            ' Within stock: the form closes and the line proceeds.
                            Me.Close()
                            Return True
                        End If
                    End If
                End If
            Else
                Try
                    If Not Articulo_Servicio Then
                        ' The line's Cantidad is written into the LINE table before the stock
                        ' check, so it stays written even when the check refuses it.
                        ValidaExistencia1.Tables("LINE").Rows(Fila_dataset).Item("Cantidad") = Cantidad
                        If ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count > 0 Then
                            ' The service flag is looked up again, this time for the article in
                            ' the dataset row rather than the grid cell.
                            Articulo_Servicio = Ws.GetArticuloServicio(ValidaExistencia1.Tables("LINE").Rows(Fila_dataset).Item("CodArticulo"))

                            If Not Articulo_Servicio Then
                                Dim drss() As DataRow
                                Dim mCantEx As Decimal = 0
                                drss = ExistenciaPOS.Tables("ExistenciaPOS").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", GrdRow.Cells("CodArticulo").Value, GrdRow.Cells("CodigoAlmacen").Value))
                                Dim Articulo_temp As String = GrdRow.Cells("CodArticulo").Value
                                Dim Almacen_temp As String = GrdRow.Cells("CodigoAlmacen").Value
                                Dim NLinea_temp As String = GrdRow.Cells("NumLineas").Value
                                Dim total = (From c In ValidaExistencia1.Tables(1) Where c.Field(Of String)("CodArticulo") = Articulo_temp _
                                              And c.Field(Of String)("CodigoAlmacen") = Almacen_temp And c.Field(Of Int32)("NumLineas") <> NLinea_temp
                                              Select c.Field(Of Decimal)("TotalCantidadXUndMed")).Sum()

                                ' The same total as in the confirmation branch: the other lines'
                                ' quantities plus the typed amount.
                                total += CDec(txt_filtro.Text)

                                If drss.Length > 0 Then
                                    mCantEx = drss.First().Item("Exist_Disponible")
                                Else
                                    mCantEx = 0
                                End If

                                If total > mCantEx Then
                                    Me.Close()
                                    ' On this path there is no confirmation, so the message states
                                    ' that the invoice cannot be processed.
                                    FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & Fila_Seleccionada + 1 & " Articulo: " & GrdRow.Cells("CodArticulo").Value & ", la factura de venta no puede ser procesada", "Información del Sistema")

                                    Articulo_Servicio = False
                                    Return False
                                End If
                            End If

                        End If

                    Else
                        Articulo_Servicio = False
                        ContinuarProceso = True
                        Return True
                    End If
                Catch ex As System.Exception
                    Resp_Error = ex.Message
                    Return False
                End Try
            End If
        Catch EX As System.Exception

            Resp_Error = EX.Message
            Return False
        End Try
            ' Reached when no branch has returned, for example for a service article or an empty
            ' stock table when FacturarNegativo is on, or for a total within stock in the blocking
            ' path.
            Return True
    End Function
#End Region

End Class
