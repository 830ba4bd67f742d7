' Renumbers the LINE rows of the shared DatosDocumento 1..n in row order, skipping deleted rows,
' and moves each SERIAL, LOTES and UBICACIONES row whose NroLineaFactura held a line's old number
' to that line's new number. ReindexarTabla then gives NroLinea in each of those three tables its
' own 1..n sequence. All four tables must exist in DatosDocumento.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports MailKit.Security
Imports MimeKit
Imports MailKit.Net.Smtp
Imports EVSAZA.LanguageManager.LanguageManager

Partial Public Class Promociones

    Private Sub ReenumerarLineas()

        Dim ln As Integer

        ln = 0

        ' Deleted rows are skipped because their field values can no longer be read.
        For Each fila As System.Data.DataRow In DatosDocumento.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> System.Data.DataRowState.Deleted)

            ' The old number is kept before it is overwritten below, so the related rows that
            ' still carry it can be matched.
            Dim lnCount = CInt(fila("NumLineas"))

            ln += 1

            fila("NumLineas") = ln

            ' ToList collects the matches before any of them is changed, and a related row whose
            ' number matches no live line keeps its value.
            DatosDocumento.Tables("SERIAL").AsEnumerable().Where(Function(r) r.RowState <> System.Data.DataRowState.Deleted AndAlso CInt(r("NroLineaFactura")) = lnCount).ToList().ForEach(Sub(r) r("NroLineaFactura") = ln)

            DatosDocumento.Tables("LOTES").AsEnumerable().Where(Function(r) r.RowState <> System.Data.DataRowState.Deleted AndAlso CInt(r("NroLineaFactura")) = lnCount).ToList().ForEach(Sub(r) r("NroLineaFactura") = ln)

            DatosDocumento.Tables("UBICACIONES").AsEnumerable().Where(Function(r) r.RowState <> System.Data.DataRowState.Deleted AndAlso CInt(r("NroLineaFactura")) = lnCount).ToList().ForEach(Sub(r) r("NroLineaFactura") = ln)

        Next

        ' This runs once, after the loop, so NroLinea does not depend on the line numbers.
        ReindexarTabla(DatosDocumento.Tables("SERIAL"), "NroLinea")

        ReindexarTabla(DatosDocumento.Tables("LOTES"), "NroLinea")

        ReindexarTabla(DatosDocumento.Tables("UBICACIONES"), "NroLinea")

    End Sub

    Private Sub ReindexarTabla(ByVal dt As System.Data.DataTable, ByVal lineColumn As String)

        If dt.Rows.Count > 0 Then

            Dim ln As Integer = 1

            ' Numbering starts at 1 and follows row order.
            For Each fila As System.Data.DataRow In dt.AsEnumerable().Where(Function(r) r.RowState <> System.Data.DataRowState.Deleted)

                fila(lineColumn) = ln

                ln += 1

            Next

        End If

    End Sub

End Class
