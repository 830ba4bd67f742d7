' Loads two maps for electronic invoices from a web-service DataSet: the first row of table 0
' fills the header map and the first row of table 1 fills the detail map. Each map is keyed by
' field index 1 to 20. Both maps are cleared first, so a missing table, column or null value
' leaves that key absent.
Partial Public Class ConfiguracionPOS


    Public Sub CargarMapeosFacturaElectronica()
        Try
            ' Limpiar mapeos existentes
            MapeoCamposCabeceraFE.Clear()
            MapeoCamposDetalleFE.Clear()

            Dim ds As DataSet = Globales.Ws.GetCamposAdicionalFactElectronica()

            If ds IsNot Nothing Then
                ' Cargar mapeo de cabecera
                If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                    Dim cabeceraRow As DataRow = ds.Tables(0).Rows(0)
                    ' For example, a column "campoadicional3" holding 7 stores key 3 with value 7.
                    ' A non-numeric value makes Convert.ToInt32 throw and reach the Catch.
                    For i As Integer = 1 To 20
                        Dim columnName As String = "campoadicional" & i
                        If ds.Tables(0).Columns.Contains(columnName) AndAlso
                           Not IsDBNull(cabeceraRow(columnName)) Then
                            MapeoCamposCabeceraFE(i) = Convert.ToInt32(cabeceraRow(columnName))
                        End If
                    Next
                End If

                ' Cargar mapeo de detalle
                If ds.Tables.Count > 1 AndAlso ds.Tables(1).Rows.Count > 0 Then
                    Dim detalleRow As DataRow = ds.Tables(1).Rows(0)
                    For i As Integer = 1 To 20
                        Dim columnName As String = "campoadicional" & i
                        If ds.Tables(1).Columns.Contains(columnName) AndAlso
                           Not IsDBNull(detalleRow(columnName)) Then
                            MapeoCamposDetalleFE(i) = Convert.ToInt32(detalleRow(columnName))
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            Console.WriteLine("Error cargando mapeos dinámicos: " & ex.Message)
            ' Rethrowing after logging keeps the original stack trace, so callers still see the
            ' failure.
            Throw
        End Try
    End Sub


End Class
