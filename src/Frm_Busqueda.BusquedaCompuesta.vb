' Narrows the rows of the first table in DatosBusqueda to those matching the combo selections and
' the words in txt_filtro, and shows the result in Grd_Busqueda. The filters are chained as Where
' clauses on one deferred sequence, so a row must pass all of them. Nothing is read from the table
' until Any and CopyToDataTable enumerate the query at the end. An empty result binds a
' schema-only clone of the table, and any exception is reported in a message box.
Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns silently when there is no data set or it has no tables, leaving the grid's current
    ''' data untouched.
    ''' </summary>
    Private Sub BusquedaCompuesta()
        If DatosBusqueda Is Nothing OrElse DatosBusqueda.Tables.Count = 0 Then
            Return
        End If

        Try
            ' Filtros stays a deferred query, so each Where below only wraps it and the rows are
            ' not yet read.
            Dim Filtros As IEnumerable(Of DataRow) = DatosBusqueda.Tables(0).AsEnumerable()
            ' Index 0 acts as the "all" entry for these code combos, so only later entries add a
            ' filter. CInt runs inside the lambda, so a non-numeric value throws only when the
            ' query is enumerated, and the error is caught below.
            If Me.Cbo_Marca.SelectedIndex > 0 Then
                Dim SelMarca As String = Me.Cbo_Marca.SelectedValue
                If Not String.IsNullOrEmpty(SelMarca) Then
                    Filtros = Filtros.Where(Function(row) row.Field(Of Int32)("Cod_Marca") = CInt(SelMarca))
                End If
            End If

            If Me.Cbo_Departamento.SelectedIndex > 0 Then
                Dim SelDepar As String = Me.Cbo_Departamento.SelectedValue
                If Not String.IsNullOrEmpty(SelDepar) Then
                    Filtros = Filtros.Where(Function(row) row.Field(Of Int32)("Cod_Depart") = CInt(SelDepar))
                End If
            End If

            If Me.Cbo_GrpArtc.SelectedIndex > 0 Then
                Dim SelGrupoArt As String = Me.Cbo_GrpArtc.SelectedValue
                If Not String.IsNullOrEmpty(SelGrupoArt) Then
                    Filtros = Filtros.Where(Function(row) row.Field(Of Int32)("Cod_Linea") = CInt(SelGrupoArt))
                End If
            End If

            If Me.Cbo_Categoria.SelectedIndex > 0 Then
                Dim SelCategoria As String = Me.Cbo_Categoria.SelectedValue
                If Not String.IsNullOrEmpty(SelCategoria) Then
                    Filtros = Filtros.Where(Function(row) row.Field(Of Int32)("Cod_Gpo_Sub") = CInt(SelCategoria))
                End If
            End If

            ' Unlike the code combos, index 0 is a selectable "all" option here, so only -1
            ' (nothing selected) skips the block.
            If Me.Cbo_Existencia.SelectedIndex > -1 Then
                Select Case Me.Cbo_Existencia.SelectedIndex
                    Case 0
                        'Todos
                    Case 1
                        'Con Existencia
                        Filtros = Filtros.Where(Function(row) row.Field(Of Decimal)("Existencia") > 0)
                    Case 2
                        'Existencia = 0
                        Filtros = Filtros.Where(Function(row) row.Field(Of Decimal)("Existencia") = 0)
                    Case 3
                        'Con Existencia Menor a "0" Cero
                        Filtros = Filtros.Where(Function(row) row.Field(Of Decimal)("Existencia") < 0)
                End Select
            End If

            Dim Buscar As String = Me.txt_filtro.Text.Trim()
            Dim Filtrar_Por_Palabras As String() = New String(-1) {}

            If Not String.IsNullOrWhiteSpace(Buscar) Then
                ' Words are split on semicolons, trimmed, lowercased and stripped of empties, so "
                ' Cable; USB ;;" gives {"cable", "usb"}. Lowercasing both sides makes the Contains
                ' checks case-insensitive.
                Filtrar_Por_Palabras = ((Buscar.Split(";"c).[Select](Function(s) s.Trim().ToLower())).Where(Function(s) Not String.IsNullOrEmpty(s))).ToArray()
            End If

            If Filtrar_Por_Palabras.Length > 0 Then
                Dim Cols_BusquedaAdicional As New List(Of String)()

                ' Extra fields are searched only when active, visible and present as a grid
                ' column, and they get the same leading-zero trimming as the code fields.
                If Globales.ConfigPOS.CamposAdicionales.Count > 0 Then
                    Cols_BusquedaAdicional = Globales.ConfigPOS.CamposAdicionales.Where(Function(C) C.Activo AndAlso C.VisibleFront AndAlso Grd_Busqueda.Columns.Contains(C.CodigoCampo)).[Select](Function(C) C.CodigoCampo).ToList()
                End If

                ' A row is kept when every word is found in one of its fields, so {"cable", "usb"}
                ' finds "Cable USB tipo C". For code fields, leading zeros are trimmed on both
                ' sides, so "00123" finds a code stored as "000123".
                Filtros = Filtros.Where(Function(row) Filtrar_Por_Palabras.All(Function(Palabra) row.Field(Of String)("Nombre").ToLower().Replace("  ", " ").Contains(Palabra) OrElse
                                                     row.Field(Of String)("CodInterno").ToLower().Replace("  ", " ").TrimStart("0"c).Contains(Palabra.TrimStart("0"c)) OrElse
                                                     row.Field(Of String)("CodigoLargo").ToLower().Replace("  ", " ").TrimStart("0"c).Contains(Palabra.TrimStart("0"c)) OrElse
                                                     row.Field(Of String)("Cod_CodigoBarras").ToLower().Replace("  ", " ").TrimStart("0"c).Contains(Palabra.TrimStart("0"c)) OrElse
                                                     row.Field(Of String)("SerialDevice").ToLower().Replace("  ", " ").Contains(Palabra) OrElse
                                                     (Cols_BusquedaAdicional.Count > 0 AndAlso Cols_BusquedaAdicional.Any(Function(V) row.Field(Of String)(V).ToLower().Replace("  ", " ").TrimStart("0"c).Contains(Palabra.TrimStart("0"c))))))
            End If

            ' Any evaluates the query up to the first match, and CopyToDataTable runs it again
            ' from the start. CopyToDataTable throws on an empty sequence, which is why the empty
            ' case takes the other branch.
            If Filtros.Any() Then
                Me.Grd_Busqueda.DataSource = Filtros.CopyToDataTable()
            Else
                ' Clone copies the columns but no rows, so the grid keeps its layout and shows no
                ' results.
                Me.Grd_Busqueda.DataSource = DatosBusqueda.Tables(0).Clone()
            End If
            Me.Grd_Busqueda.Update()


        Catch ex As Exception
            ' Errors raised while the query is built or enumerated end here, before DataSource is
            ' assigned, so the grid keeps its previous rows.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Globales.msg_app_error)
        End Try
    End Sub

End Class
