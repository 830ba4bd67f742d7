' Collects serial numbers one at a time into an in-memory one-column table shown in a grid. The
' count is capped so that the serials times ValorUsd stays within an amount read from one of two
' other forms, picked by Caso. Load builds the table and binds the grid, then starts a one-shot
' timer that returns focus to the text box. Enter or F5 adds a serial, F6 deletes the current row,
' F2 accepts by clicking the Agregar button of the form Caso picks, and Escape clears the data and
' closes. ValorUsd and Caso are public and should be set before serials are added.
Imports KLK_ComponentesVisuales

Public Class Frm_EfectivoOMSeriales
    Public SerialesOM As New DataSet
    Public ValorUsd As Decimal
    Public Caso As Integer = 1

    Private Sub Frm_EfectivoOMSeriales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Reset drops tables from an earlier load, so the table added next does not clash by name
        ' and is always Tables(0).
        SerialesOM.Reset()
        SerialesOM.Tables.Add("SerialesOM")
        SerialesOM.Tables(0).Columns.Add("Serial", GetType(String))
        Me.Grd_Seriales.DataSource = SerialesOM.Tables(0)
        FormatearGrid(Me.Grd_Seriales)
        ' Needs the grid bound first, because it looks the column up by the name "Serial".
        darformato()
        Me.Txt_serial.Text = ""
        Me.Txt_serial.Focus()
        Me.Timer1.Interval = 1000
        Me.Timer1.Start()

    End Sub

    Private Sub darformato()
        Grd_Seriales.Columns("Serial").HeaderText = "Serial"
        Grd_Seriales.Columns.Item("Serial").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Seriales.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Seriales.Columns.Item("Serial").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
    End Sub

    Private Sub Btn_Agregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Agregar.Click
        If Me.Txt_serial.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar un serial", "Información del Sistema")
            Txt_serial.Focus()
            Exit Sub
        End If

        If Existe(Me.Txt_serial.Text) = True Then
            FrmMensaje_SoloAceptar.Show("Serial ya existe", "Información del Sistema")
            Txt_serial.Focus()
            Exit Sub
        End If

        ' Caso 2 reads the amount from Frm_EfectivoOM_Anticipo, and any other value falls back to
        ' Frm_EfectivoOM.
        Dim FFF As Decimal
        Select Case Caso
            Case 1 : FFF = Frm_EfectivoOM.MontoTemp
            Case 2 : FFF = Frm_EfectivoOM_Anticipo.MontoTemp
            Case Else : FFF = Frm_EfectivoOM.MontoTemp
        End Select

        ' The check uses the row count before this add, so a serial is accepted while the current
        ' total is still below the amount. Example: amount 50 and ValorUsd 20 give totals 0, 20
        ' and 40 for three accepted serials, and then 60 refuses a fourth.
        If FFF <= ValorUsd * Me.Grd_Seriales.RowCount Then
            FrmMensaje_SoloAceptar.Show("El monto a pagar alcanzado", "Información del Sistema")
            Me.Txt_serial.Text = ""
            Txt_serial.Focus()
            Exit Sub
        End If

        Me.SerialesOM.Tables(0).Rows.Add(Me.Txt_serial.Text)
        Me.Txt_serial.Text = ""
        Txt_serial.Focus()

    End Sub



    Private Sub Btn_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Eliminar.Click
        If Me.Grd_Seriales.Rows.Count = 0 Then
            FrmMensaje_SoloAceptar.Show("No existe información para eliminar", "Información de sistema")
            Exit Sub
        End If
        Try
            Dim IndxTabled As Integer
            ' If there is no current row this throws, and the Catch below shows the error.
            IndxTabled = Me.Grd_Seriales.CurrentRow.Index
            ' Only the row whose table index equals the grid's current index is deleted. Rows
            ' added here are in Added state, so Delete removes them from the table outright.
            For t = Me.SerialesOM.Tables(0).Rows.Count - 1 To 0 Step -1
                If Not Me.SerialesOM.Tables(0).Rows(t).RowState = DataRowState.Deleted _
                    AndAlso t = IndxTabled Then
                    Me.SerialesOM.Tables(0).Rows(t).Delete()
                    Me.SerialesOM.GetChanges()
                End If
                Me.Btn_Agregar.Enabled = True
                Me.Btn_Eliminar.Enabled = True
            Next
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        ' Clears the collected serials, so nothing stays in SerialesOM after a cancel.
        Me.SerialesOM.Reset()
        Me.Close()
    End Sub

    Private Sub Btn_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Aceptar.Click
        If Me.Grd_Seriales.RowCount = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar un serial para continuar", "Información de sistema")
            Exit Sub
        End If

        Select Case Caso
            ' The chosen form's own Agregar handler is run, through its default instance, before
            ' this form closes.
            Case 1 : Frm_EfectivoOM.Btn_Agregar.PerformClick()
            Case 2 : Frm_EfectivoOM_Anticipo.Btn_Agregar.PerformClick()
            Case Else : Frm_EfectivoOM.Btn_Agregar.PerformClick()
        End Select
        Me.Close()
    End Sub


    Public Function Existe(ByVal SERIAL As String) As Boolean
        For i = 0 To Me.SerialesOM.Tables(0).Rows.Count - 1
            ' Exact text comparison against each stored row, which is what keeps duplicates out in
            ' Btn_Agregar_Click.
            If Me.SerialesOM.Tables(0).Rows(i).Item("Serial") = SERIAL Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub Txt_serial_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_serial.KeyDown
        If e.KeyCode = Keys.Enter Then
            Btn_Agregar.PerformClick()
        End If
    End Sub
    Private Sub Txt_serial_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_serial.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Frm_EfectivoOMSeriales_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F5
                Btn_Agregar.PerformClick()
            Case Keys.F6
                Btn_Eliminar.PerformClick()
            ' F3 and F4 are caught but do nothing.
            Case Keys.F3
            Case Keys.F4
        End Select
    End Sub

    ''' <summary>
    ''' Fires once, one second after load, and puts focus on the text box after the form is shown.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Txt_serial.Focus()
    End Sub


End Class
