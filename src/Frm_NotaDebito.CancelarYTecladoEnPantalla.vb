' Handles two user actions on the debit note form. Cancel puts the main window's customer and
' price-list state back, then closes and disposes the form. The menu item opens the shared
' on-screen keyboard.
Imports System.Data.OleDb
Imports EVSAZA.Funciones
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports MimeKit
Imports MailKit.Net.Smtp
Imports EVSAZA.Globales
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports EVSAZA.Funciones.TextosMarquee
Imports Core621.Core621.UtilitariosWindowsForms
Imports DevComponents.DotNetBar.Controls
Imports System.Linq
Imports EVSAZA.FuncionesImprimir_NDebito
Imports DevComponents.DotNetBar.Rendering
Imports System.Drawing
Imports Core621.Core621.Seguridad
Imports Core621.Core621
Imports System.Windows.Forms
Imports System.Web

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form


#Region " Botones "

    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        ' Only when the main window holds a customer row is that customer reloaded and the price
        ' list restored; otherwise the note just closes.
        If Frm_Main.DatosCliente.Tables.Count > 0 Then
            ' The table-count check must come first: Tables(0) throws when there are no tables,
            ' and Rows(0) throws when the table is empty.
            If Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 Then
                ' Reloads by the first row's RifCliente.
                Frm_Main.BuscarClientes(CStr(Frm_Main.DatosCliente.Tables(0).Rows(0)("RifCliente")))
                ' Copies the price-list code and name kept for the main window back into the
                ' current globals.
                GCodListaPrecioActual = GCodListaPrecioActual_FrmMain
                GListaPrecioActual = GListaPrecioActual_FrmMain
            End If
        End If
        Me.Close()
        ' Dispose runs after Close, so the form cannot be reused once cancelled.
        Me.Dispose()
    End Sub

#End Region

    Private Sub MenuTacladoEnPantalla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTacladoEnPantalla.Click
        TecladoTactilManager.AbrirTecladoGlobal("DEFAULT", True, False)
    End Sub

End Class
