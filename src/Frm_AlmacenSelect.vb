' Lets the user move one document line, picked by the grid row index Fila, to another warehouse,
' for one of four document forms chosen by Caso. On Accept, Guardar writes the chosen warehouse
' code into both the caller's grid row and the matching row of the shared ValidaExistencia1 "LINE"
' table. It then has ValidarExistenciaDocumentoDB recheck stock through the Ws service. If the
' check returns False, both values are restored. If it passes, the line's serial, lot and location
' rows are removed, line numbers are renumbered and the caller recomputes its totals. Fila must be
' set before the form loads, because Load already reads it.
Imports System.Linq
Imports System.Data.SqlClient
Imports MimeKit
Imports MailKit
Imports MailKit.Net.Smtp
Imports EVSAZA.Globales
Imports System.Data

Public Class Frm_AlmacenSelect
    ''' <summary>
    ''' Zero-based row index in the caller's article grid. Read on Load to preselect the warehouse
    ''' and again on Accept.
    ''' </summary>
    Public Fila As Integer
    ''' <summary>
    ''' Selects the caller in Guardar: "1" Frm_Main, "2" Frm_Cotizacion, "3" Frm_NotaDeEntrega, "4"
    ''' Frm_NotaDebito. Any other value makes Accept just close the form.
    ''' </summary>
    Public Caso As String = ""
    Private Sub Frm_AlmacenSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' One-shot 100 ms delay; Timer2_Tick stops the timer and moves focus to the combo once the
        ' form is up.
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
        LlenarCombo()
    End Sub

    Private Sub LlenarCombo()
        Dim ds As New DataSet
        ' Warehouses come from the first table the service returns for the current cash register.
        ds = Ws.GetCaja_Almacen(ConfigCaja.CodCaja)
        Cbo_Almacen.DataSource = ds.Tables(0)
        ' Columns("NombreAlmacen") and Columns("CodigoAlmacen") must exist, otherwise Columns
        ' returns Nothing and reading ColumnName throws.
        Cbo_Almacen.DisplayMember = Trim(ds.Tables(0).Columns("NombreAlmacen").ColumnName.ToString)
        Cbo_Almacen.ValueMember = Trim(ds.Tables(0).Columns("CodigoAlmacen").ColumnName.ToString)

        ' With DropDownList the text can only come from a list item, so the empty-text test in
        ' ValidarAceptar means nothing is selected.
        Cbo_Almacen.DropDownStyle = ComboBoxStyle.DropDownList

        ' Preselects the line's current warehouse code, read from Frm_Main's grid at row Fila.
        Cbo_Almacen.SelectedValue = Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
    End Sub
    ''' <summary>
    ''' Shows a banner: Tipo 1 is red for 10 seconds, Tipo 2 is green for 5 seconds, and any other
    ''' value shows nothing. Restarting Timer1 means a new message resets the countdown.
    ''' </summary>
    Friend Sub MensajeLocal(Mensaje As String, Tipo As Integer)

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
    ''' One-shot: hides the banner and stops itself so it does not fire again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Stopped first so the focus change happens only once.
        Timer2.Stop()

        Me.Select()
        Cbo_Almacen.Focus()

    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' ValidarAceptar returns "0" when the combo shows a selection and "1" when it is empty.
        If ValidarAceptar() = "0" Then
            Guardar()
        Else
            MensajeLocal("Debe seleccionar un Almacen", 1)
        End If
    End Sub

    Private Function ValidarAceptar() As String
        If Not (Cbo_Almacen.Text = "") Then
            Return "0"
        Else
            Return "1"

        End If
    End Function

    ''' <summary>
    ''' Returns True to let Guardar keep the new warehouse and False to make it roll back.
    ''' Resp_Error is set only when an exception is caught. ContinuarProceso is set True on the
    ''' approved-negative path and the service-item path. Reads and writes the shared ExistenciaPOS,
    ''' DatosDocRecuperado, Autoriz and FactNeg.
    ''' </summary>
    Private Function ValidarExistenciaDocumentoDB(ByRef ContinuarProceso As Boolean, ByRef Resp_Error As String, ByRef GrdRow As System.Windows.Forms.DataGridViewRow, Fila_Seleccionada As Integer, Fila_dataset As Integer) As Boolean
        Try

            Dim ValidaExistenciaDataSet As New DataTable

            ' Clone copies only the schema of the detail table, with no rows.
            ValidaExistenciaDataSet = ValidaExistencia1.Tables(1).Clone()


            For Each ValidaRow In ValidaExistencia1.Tables(1).Rows

                Dim ExisteEliminar() As System.Data.DataRow = ValidaExistenciaDataSet.Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", ValidaRow.Item("CodArticulo"), ValidaRow.Item("CodigoAlmacen")))

                If ExisteEliminar.Length = 0 Then
                    Dim query_qty = From qty In ValidaExistencia1.Tables(1) Where qty.Field(Of String)("CodArticulo") = ValidaRow.Item("CodArticulo") And qty.Field(Of String)("CodigoAlmacen") = ValidaRow.Item("CodigoAlmacen")
                    Dim total_qty = Aggregate qty In query_qty Into Sum(qty.Field(Of Decimal)("Cantidad"))

                    Dim query_qm = From qm In ValidaExistencia1.Tables(1) Where qm.Field(Of String)("CodArticulo") = ValidaRow.Item("CodArticulo") And qm.Field(Of String)("CodigoAlmacen") = ValidaRow.Item("CodigoAlmacen")
                    Dim total_qm = Aggregate qm In query_qm Into Sum(qm.Field(Of Decimal)("TotalCantidadXUndMed"))

                    ValidaExistenciaDataSet.ImportRow(ValidaRow)
                    Dim FilaAgregada As DataRow = ValidaExistenciaDataSet.Rows(ValidaExistenciaDataSet.Rows.Count - 1)
                    FilaAgregada.Item("Cantidad") = total_qty
                    FilaAgregada.Item("TotalCantidadXUndMed") = total_qm

                End If

            Next

            'Validar si el Documento Fue Recuperado
            If DatosDocRecuperado.Rows.Count > 0 Then
                ' With a recovered document, its number (from the first row of DatosDocRecuperado)
                ' goes to GetExistenciaDisponiblePOS. Otherwise GetExistenciaPOS gets only the
                ' lines. Either result replaces the shared ExistenciaPOS, whose "ExistenciaPOS"
                ' table is searched below.
                ExistenciaPOS = Ws.GetExistenciaDisponiblePOS(ValidaExistencia1, DatosDocRecuperado.Rows(0)("NumDoc"))
            Else
                ExistenciaPOS = Ws.GetExistenciaPOS(ValidaExistencia1)
            End If


            Dim EsServicio As Boolean = False

            ' Service items skip the stock comparison in both branches below.
            EsServicio = Globales.Ws.GetArticuloServicio(GrdRow.Cells("CodArticulo").Value)

            ' When FacturarNegativo is True, exceeding stock can be allowed after confirmation.
            ' When it is False, exceeding stock blocks the change. Service items, or an empty
            ' stock table, fall through to Return True at the end.
            If ConfigPOS.FacturarNegativo Then
                If Not EsServicio Then
                    If ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count > 0 Then
                        Dim ExisteDT() As System.Data.DataRow = ExistenciaPOS.Tables("ExistenciaPOS").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", GrdRow.Cells("CodArticulo").Value, GrdRow.Cells("CodigoAlmacen").Value))

                        Dim CodArticuloFila As String = GrdRow.Cells("CodArticulo").Value
                        Dim CodigoAlmacenFila As String = GrdRow.Cells("CodigoAlmacen").Value
                        Dim NumLineaFila As String = GrdRow.Cells("NumLineas").Value
                        Dim query_qm1 = From qm1 In ValidaExistencia1.Tables(1) Where qm1.Field(Of String)("CodArticulo") = CodArticuloFila And qm1.Field(Of String)("CodigoAlmacen") = CodigoAlmacenFila And qm1.Field(Of Integer)("NumLineas") <> NumLineaFila
                        Dim total_qm1 = Aggregate qm1 In query_qm1 Into Sum(qm1.Field(Of Decimal)("TotalCantidadXUndMed"))
                        Dim ExistenciaDT As Decimal = 0.0
                        ' An article/warehouse pair missing from the stock table counts as zero
                        ' available, so any positive total exceeds it.
                        If ExisteDT.Length > 0 Then
                            ExistenciaDT = ExisteDT.First.Item("Exist_Disponible")
                        Else
                            ExistenciaDT = 0.0
                        End If

                        If total_qm1 > ExistenciaDT Then
                            ' The selector closes before any prompt, but execution continues back
                            ' into Guardar afterwards.
                            Close()

                            ' When AutFacturarNegativo is False there is no prompt, and control
                            ' falls to Return True at the end, so the new warehouse is kept.
                            If ConfigPOS.AutFacturarNegativo Then
                                ' A result of 1 continues. Any other result returns False, and
                                ' Guardar restores the old warehouse.
                                If FrmMensaje_AceptarCancelar.Show("Inventario recae en negativo en la línea " & Fila_Seleccionada + 1 & " Articulo: " & GrdRow.Cells("CodArticulo").Value & ", desea continuar facturando ", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                    ' Users with the FRONT_FacturarNegativo permission skip the
                                    ' authorization dialog.
                                    Dim isAccess As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_FacturarNegativo")

                                    'VALIDAR PERMISO DE FACTURAR EN NEGATIVO POR USUARIO
                                    If isAccess = False Then
                                        ' Either way the dialog is shown modally. An
                                        ' already-created instance is hidden first, because
                                        ' ShowDialog throws on a form that is already visible.
                                        ' Only that branch clears Autoriz beforehand.
                                        If Not Frm_Autorizacion.Created Then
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

                                        ' After the dialog, the shared Autoriz flag decides: False
                                        ' returns False so Guardar rolls back.
                                        If Not Autoriz Then
                                            Return False
                                        End If
                                    End If
                                    ' Cleared so the next negative-stock check starts
                                    ' unauthorized.
                                    Autoriz = False

                                    ContinuarProceso = True

                                    Return True
                                Else
                                    Return False
                                End If
                            End If

                        Else
                            ' Stock covers the other lines, so the change is accepted.
                            Me.Close()
                            Return True
                        End If


                    End If
                End If
            Else

                ' Errors in this branch, including the service lookup, are reported through
                ' Resp_Error instead of reaching the outer Catch.
                Try

                    If Not EsServicio Then

                        If ExistenciaPOS.Tables("ExistenciaPOS").Rows.Count > 0 Then
                            ' Re-checks service status with the article of LINE row Fila_dataset
                            ' (NumLineas - 1), so that index must exist in LINE.
                            EsServicio = Globales.Ws.GetArticuloServicio(ValidaExistencia1.Tables("LINE").Rows(Fila_dataset).Item("CodArticulo"))
                            If Not EsServicio Then
                                Dim ExisteDT() As System.Data.DataRow = ExistenciaPOS.Tables("ExistenciaPOS").Select(String.Format("CodArticulo='{0}' and CodigoAlmacen='{1}'", GrdRow.Cells("CodArticulo").Value, GrdRow.Cells("CodigoAlmacen").Value))
                                Dim CodArticuloFila As String = GrdRow.Cells("CodArticulo").Value
                                Dim CodigoAlmacenFila As String = GrdRow.Cells("CodigoAlmacen").Value
                                Dim NumLineaFila As String = GrdRow.Cells("NumLineas").Value
                                Dim query_qm1 = From qm1 In ValidaExistencia1.Tables(1) Where qm1.Field(Of String)("CodArticulo") = CodArticuloFila And qm1.Field(Of String)("CodigoAlmacen") = CodigoAlmacenFila And qm1.Field(Of Integer)("NumLineas") <> NumLineaFila
                                Dim total_qm1 = Aggregate qm1 In query_qm1 Into Sum(qm1.Field(Of Decimal)("TotalCantidadXUndMed"))
                                Dim ExistenciaDT As Decimal = 0.0
                                If ExisteDT.Length > 0 Then
                                    ExistenciaDT = ExisteDT.First.Item("Exist_Disponible")
                                Else
                                    ExistenciaDT = 0.0
                                End If

                                If total_qm1 > ExistenciaDT Then

                                    ' Refusal path: the form closes, the user is told the sale
                                    ' cannot proceed, and False makes Guardar restore the old
                                    ' warehouse.
                                    Me.Close()

                                    FrmMensaje_SoloAceptar.Show("Inventario recae en negativo en la línea " & Fila_Seleccionada + 1 & " Articulo: " & GrdRow.Cells("CodArticulo").Value & ", la factura de venta no puede ser procesada", "Información del Sistema")
                                    EsServicio = False
                                    Return False

                                End If
                            End If
                        End If

                    Else
                        ' Service items need no stock, so the change is accepted directly.
                        EsServicio = False

                        ContinuarProceso = True

                        Return True
                    End If

                Catch ex As Exception
                    Resp_Error = ex.Message
                    Return False
                End Try

            End If


            ' Reached whenever nothing blocked the change. This covers in-stock lines, an empty
            ' stock table, and AutFacturarNegativo being False.
            Return True
        Catch ex As Exception
            ' Any failure, such as a missing table, column or row, becomes a False result with the
            ' message in Resp_Error.
            Resp_Error = ex.Message
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Each Caso runs the same steps against its own form. A new Caso value needs a matching
    ''' branch, otherwise Accept only closes the form.
    ''' </summary>
    Private Sub Guardar()
        Dim AlmacenOLD As String
        AlmacenOLD = ""
        Dim DesAlmacen As Integer = -1
        Select Case Caso
            Case "1"
                ' NumLineas is 1-based and LINE rows are indexed from 0, so NumLineas 3 maps to
                ' LINE row 2. This relies on LINE rows being in line-number order, which
                ' ReindexarLineas keeps.
                DesAlmacen = CInt(Frm_Main.grd_articulos.Rows(Fila).Cells("NumLineas").Value) - 1

                AlmacenOLD = Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                ' Choosing the current warehouse closes the form without validating or touching
                ' any data.
                If Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                ' Both the grid cell and the LINE row are changed before validation, because the
                ' stock check reads the new warehouse from both.
                Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue

                ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = Cbo_Almacen.SelectedValue

                Dim ExListaNeg As Boolean = False
                Dim Resp_Error As String = ""
                Try
                    ExListaNeg = False
                    Resp_Error = ""
                    'Validar Nuevamente el Documento
                    If ValidarExistenciaDocumentoDB(ExListaNeg, Resp_Error, Frm_Main.grd_articulos.Rows(Fila), Fila, DesAlmacen) = False Then
                        ' Resp_Error is non-empty only after an exception; a stock refusal has
                        ' already shown its own message.
                        If Resp_Error <> "" Then
                            FrmMensaje_SoloAceptar.Show(Resp_Error, "Información del Sistema")
                        End If
                        ' Rollback restores the old code in both places so the grid and LINE stay
                        ' in agreement.
                        Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = AlmacenOLD
                        ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = AlmacenOLD
                        ' Exit Sub skips the Close/Dispose at the end, although validation may
                        ' already have closed the form.
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                ' Reached on success and also when validation throws, because the Catch above is
                ' empty; in that case the new warehouse stays.
                Dim lineaEliminar As Integer = CInt(Frm_Main.grd_articulos.Rows(Fila).Cells("NumLineas").Value)
                ' Drops the serial, lot and location rows tied to this line number, then renumbers
                ' the lines.
                EliminarLineas(Frm_Main.DatosFactura, "NroLineaFactura", lineaEliminar)
                ' Commits the edits so the row states are Unchanged before the totals are
                ' recomputed.
                Frm_Main.DatosFactura.AcceptChanges()
                Frm_Main.SumaFactura()
                Frm_Main.txt_barra.Text = ""
                Frm_Main.txt_barra.Focus()
            Case "2"
                ' Same steps as case "1", applied to Frm_Cotizacion's grid and DatosCotizacion.
                DesAlmacen = CInt(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("NumLineas").Value) - 1

                AlmacenOLD = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodigoAlmacen").Value


                If Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue
                ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = Cbo_Almacen.SelectedValue
                Dim ExListaNeg As Boolean = False
                Dim Resp_Error As String = ""
                Try
                    ExListaNeg = False
                    Resp_Error = ""
                    'Validar Nuevamente el Documento
                    If ValidarExistenciaDocumentoDB(ExListaNeg, Resp_Error, Frm_Cotizacion.Grd_Articulos.Rows(Fila), Fila, DesAlmacen) = False Then
                        If Resp_Error <> "" Then
                            FrmMensaje_SoloAceptar.Show(Resp_Error, "Información del Sistema")
                        End If
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodigoAlmacen").Value = AlmacenOLD
                        ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = AlmacenOLD
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Dim lineaEliminar As Integer
                lineaEliminar = CInt(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("NumLineas").Value)
                EliminarLineas(Frm_Cotizacion.DatosCotizacion, "NroLineaFactura", lineaEliminar)
                Frm_Cotizacion.DatosCotizacion.AcceptChanges()
                Frm_Cotizacion.SumaCotizacion()
                Frm_Cotizacion.txt_barra.Text = ""
                Frm_Cotizacion.txt_barra.Focus()

            Case "3"
                ' Same steps as case "1", applied to Frm_NotaDeEntrega's grid and
                ' DatosNotaEntrega.
                DesAlmacen = CInt(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("NumLineas").Value) - 1

                AlmacenOLD = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value

                If Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue
                ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = Cbo_Almacen.SelectedValue
                Dim ExListaNeg As Boolean = False
                Dim Resp_Error As String = ""
                Try
                    ExListaNeg = False
                    Resp_Error = ""
                    'Validar Nuevamente el Documento
                    If ValidarExistenciaDocumentoDB(ExListaNeg, Resp_Error, Frm_NotaDeEntrega.grd_articulos.Rows(Fila), Fila, DesAlmacen) = False Then
                        If Resp_Error <> "" Then
                            FrmMensaje_SoloAceptar.Show(Resp_Error, "Información del Sistema")
                        End If
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = AlmacenOLD
                        ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = AlmacenOLD
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                Dim lineaEliminar As Integer
                lineaEliminar = CInt(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("NumLineas").Value)
                EliminarLineas(Frm_NotaDeEntrega.DatosNotaEntrega, "NroLineaFactura", lineaEliminar)
                Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()
                Frm_NotaDeEntrega.SumaNotaEntrega()
                Frm_NotaDeEntrega.txt_barra.Text = ""
                Frm_NotaDeEntrega.txt_barra.Focus()


            Case "4"
                ' Same steps as case "1", applied to Frm_NotaDebito's grid and DatosNotaDebito.
                DesAlmacen = CInt(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("NumLineas").Value) - 1

                AlmacenOLD = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value

                If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = Cbo_Almacen.SelectedValue
                ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = Cbo_Almacen.SelectedValue
                Try
                    Dim ExListaNeg As Boolean = False
                    Dim Resp_Error As String = ""
                    'Validar Nuevamente el Documento
                    If ValidarExistenciaDocumentoDB(ExListaNeg, Resp_Error, Frm_NotaDebito.grd_articulos.Rows(Fila), Fila, DesAlmacen) = False Then
                        If Resp_Error <> "" Then
                            FrmMensaje_SoloAceptar.Show(Resp_Error, "Información del Sistema")
                        End If
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value = AlmacenOLD
                        ValidaExistencia1.Tables("LINE").Rows(DesAlmacen).Item("CodigoAlmacen") = AlmacenOLD
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Dim lineaEliminar As Integer
                lineaEliminar = CInt(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("NumLineas").Value)
                EliminarLineas(Frm_NotaDebito.DatosNotaDebito, "NroLineaFactura", lineaEliminar)
                Frm_NotaDebito.DatosNotaDebito.AcceptChanges()
                Frm_NotaDebito.SumaNotaDebito()
                Frm_NotaDebito.txt_barra.Text = ""
                Frm_NotaDebito.txt_barra.Focus()
        End Select

        ' Runs after every completed case and also when Caso matches none.
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Only the SERIAL, LOTES and UBICACIONES tables lose rows; the LINE row itself stays. Each of
    ''' those tables must exist in the DataSet, and the link column must hold non-null integers.
    ''' </summary>
    Private Sub EliminarLineas(ByRef DatosDocumento As DataSet, doclinecolumn As String, lineaAEliminar As Integer)
        ' Definir las tablas que pueden contener líneas
        Dim tablasLinea As String() = {"SERIAL", "LOTES", "UBICACIONES"}

        ' Iterar sobre cada tabla para eliminar la línea especificada
        For Each tablaNombre In tablasLinea
            Dim tabla As DataTable = DatosDocumento.Tables(tablaNombre)
            ' ToList takes a snapshot, because removing rows while enumerating the live Rows
            ' collection would throw.
            Dim filasAEliminar = tabla.AsEnumerable().
                                         Where(Function(row) row.Field(Of Integer)(doclinecolumn) = lineaAEliminar).
                                         ToList()

            ' Eliminar las filas encontradas
            For Each filaAEliminar As DataRow In filasAEliminar
                ' Rows.Remove takes the row out at once instead of marking it Deleted.
                tabla.Rows.Remove(filaAEliminar)
            Next
        Next

        ' Reindexar las líneas después de eliminar
        ReindexarLineas(DatosDocumento, doclinecolumn)
    End Sub
    ''' <summary>
    ''' Renumbers LINE rows 1..n in table order and carries each change into the detail tables' link
    ''' column. Example: NumLineas 1, 2, 4 become 1, 2, 3, and detail rows pointing at 4 now point
    ''' at 3. This assumes LINE numbers are unique and ascending, so a new number never equals an
    ''' old number still waiting to be processed.
    ''' </summary>
    Private Sub ReindexarLineas(ByRef DatosDocumento As DataSet, doclinecolumn As String)
        '*********************** REINDEXAR LOS NUMEROS DE LINEA *******************************
        Dim lineCountChanger As Integer = 1

        ' Deleted rows are skipped because reading their fields throws.
        For Each dr As DataRow In DatosDocumento.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted)
            ' seteamos el numero anterior en una variable para no perder la referencia en las otras tablas.
            Dim oldNumline As Integer = CInt(dr("NumLineas"))
            ' seteamos en la LINE el nuevo numero de linea continuo
            dr("NumLineas") = lineCountChanger

            ' seteamos en las otras tablas el nuevo numero de linea, buscando entonces por el numero anterior.
            ' todas las advertencias de que el numero anterior podría no ser único se disipan debido al sistema de reindexación
            ' el warning ni siquiera debería salir, ya que la línea ya elimin ada se pierde de la referencia.

            DatosDocumento.Tables("SERIAL").AsEnumerable().Where(Function(r) CInt(r(doclinecolumn)) = oldNumline).ToList.ForEach(Sub(r) r(doclinecolumn) = lineCountChanger)
            DatosDocumento.Tables("LOTES").AsEnumerable().Where(Function(r) CInt(r(doclinecolumn)) = oldNumline).ToList.ForEach(Sub(r) r(doclinecolumn) = lineCountChanger)
            DatosDocumento.Tables("UBICACIONES").AsEnumerable().Where(Function(r) CInt(r(doclinecolumn)) = oldNumline).ToList.ForEach(Sub(r) r(doclinecolumn) = lineCountChanger)
            'Actualizamos las tres tablas seriales/lotes/ubicaciones... buscando justamente la linea anterior.

            lineCountChanger += 1
        Next

        ' After relinking, each detail table's own NroLinea sequence is rebuilt separately.
        ReindexarTabla(DatosDocumento.Tables("SERIAL"), "NroLinea")
        ReindexarTabla(DatosDocumento.Tables("LOTES"), "NroLinea")
        ReindexarTabla(DatosDocumento.Tables("UBICACIONES"), "NroLinea")
    End Sub
    ''' <summary>
    ''' Numbers the column 1..n in current row order, for example 1, 3, 4 becomes 1, 2, 3. Deleted
    ''' rows keep their value, and an empty table is left untouched.
    ''' </summary>
    Private Sub ReindexarTabla(dt As DataTable, lineColumn As String)


        If dt.Rows.Count > 0 Then
            Dim lineCount As Integer = 1
            For Each dr As DataRow In dt.AsEnumerable.Where(Function(r) r.RowState <> DataRowState.Deleted)
                dr(lineColumn) = lineCount
                lineCount += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so keyboard use runs the same validation and close
    ''' logic as the buttons.
    ''' </summary>
    Private Sub Frm_AlmacenSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
                Return
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
                Return
        End Select
    End Sub
End Class
