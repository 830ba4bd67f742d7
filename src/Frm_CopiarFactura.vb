''' <summary>
''' Lists the invoices of a date range and copies the chosen one into the current sale: its
''' customer and lines, under this sale's numbers and today's rates, repriced with the current
''' price list. The serials, lots and locations of the old invoice left with it and are not copied.
''' </summary>
Public Class Frm_CopiarFactura

    Private Sub Frm_CopiarFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Dt_Desde.Value = Today
        Dt_Hasta.Value = Today
        Btn_Buscar.PerformClick()
    End Sub

    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim Facturas As DataSet = Ws.GetFacturasCopiarPorFecha(Dt_Desde.Value.Date, Dt_Hasta.Value.Date)
        If Facturas.Tables.Count > 0 Then
            Grd_Facturas.DataSource = Facturas.Tables(0)
            FormatearGrid(Grd_Facturas)
        End If
        Grd_Facturas.Focus()
    End Sub

    Private Sub Btn_Copiar_Click(sender As Object, e As EventArgs) Handles Btn_Copiar.Click
        If Grd_Facturas.CurrentRow Is Nothing Then
            FrmMensaje_SoloAceptar.Show("Seleccione una factura", "Información del Sistema")
            Exit Sub
        End If
        Dim NumFactura As String = Grd_Facturas.CurrentRow.Cells("NumFactura").Value
        Try
            Dim Datos As DataSet = Ws.GetTablasFacturasByCodigoACopiar(NumFactura)
            If Not Datos.Tables.Contains("HDR") OrElse Datos.Tables("HDR").Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("No se encontró la factura a copiar", "Información del Sistema")
                Exit Sub
            End If
            Frm_Main.Reiniciar()
            For Each Tabla As String In {"DatosArticulos", "DatosArticulosCombo"}
                If Datos.Tables.Contains(Tabla) Then Datos.Tables.Remove(Tabla)
            Next
            For Each Tabla As String In {"SERIAL", "LOTES", "UBICACIONES"}
                If Datos.Tables.Contains(Tabla) Then Datos.Tables(Tabla).Clear()
            Next
            Dim Hdr As DataRow = Datos.Tables("HDR").Rows(0)
            Hdr("NumTicketFiscal") = Frm_Main.Lbl_NumFactFiscal.Text
            For Each Fila As DataRow In Datos.Tables("LINE").Rows.Cast(Of DataRow)().Concat({Hdr})
                Fila("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                Fila("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                Fila("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                Fila("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            Next
            Datos.AcceptChanges()

            ' Same order as loading a quote: the customer is looked up with the copied tables in
            ' place, and the sale then takes them as copied.
            Frm_Main.DatosFactura = Datos.Copy
            Frm_Main.BuscarClientes(Hdr("Rif"))
            Frm_Main.DatosFactura = Datos.Copy
            Frm_Main.grd_articulos.DataSource = Frm_Main.DatosFactura.Tables("LINE")
            Frm_Main.DarFormato()
            Frm_Main.ActualizarPreciosPorLista(GCodListaPrecioActual)
            Frm_Main.SumaFactura()
            CreateAuditoria(Usuario, "Factura de clientes", String.Format("Copio factura: {0} en Caja: {1}", NumFactura, ConfigCaja.NomCaja), Date.Now, "Copiar factura", NombreAutorizado)
            Me.Close()
            Frm_Main.TimerFocoCodBarra.Start()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
        ' The stock check at saving compares against this snapshot of the sale.
        Frm_Main.DatosFactura.AcceptChanges()
        ValidaExistencia1 = Frm_Main.DatosFactura.Copy()
    End Sub

    Private Sub Grd_Facturas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Facturas.CellDoubleClick
        Btn_Copiar.PerformClick()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Frm_CopiarFactura_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Copiar.PerformClick()
            Case Keys.F3
                Btn_Buscar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_CopiarFactura_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
End Class
