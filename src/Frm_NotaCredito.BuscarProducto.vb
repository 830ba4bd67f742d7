' Resolves the code typed or scanned into txt_barra to one line of the loaded invoice for a credit
' note, then routes that line to the right way of adding it. The invoice lines in DatosFactura and
' the credit note lines in DatosNotaCredito, both in a table named "LINE", are read to skip lines
' whose quantity is already fully returned. The chosen line's position in the invoice table is
' kept in index and read again after the price lookup, so both tables must be loaded before the
' scan. The outcome is a combo, a serial or IMEI check form, a search form, or a call to
' BuscarArticulosFactura.
Imports System.Data.SqlClient

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exits early, with only a message or a form shown, when nothing matches, the price lookup is
    ''' empty, or more than one line is still open.
    ''' </summary>
    Private Sub BuscarProducto()
        Dim ds As DataSet = New DataSet
        Dim Precio As String = ""
        Dim CodigoAlmacen As String = Globales.CodAlmacenDefault
        Dim CodCombo As String = ""
        Dim NumLinea As Integer = -1
        Dim UMVenta As String = ""
        Dim rows() As DataRow
        ' Matches on either the article code or the barcode; single quotes are doubled so the
        ' typed text cannot break the DataTable filter expression.
        rows = DatosFactura.Tables("LINE").Select(String.Format("(CodArticulo = '{0}' or CodBarra = '{1}')", txt_barra.Text.Replace("'", "''"), txt_barra.Text.Replace("'", "''")))
        Dim index As Integer
        Dim CodArticulo As String = ""
        'Validar si trajo algo 
        If rows.Length > 0 Then
            ' One match is used directly; with several, the code prefers lines that still have
            ' pieces left to return.
            If rows.Length > 1 Then
                'Validar si existe en la NC y si tiene pendiente por devolver
                Dim rowsNC As DataRow()
                ' A line stays pending while its invoiced Cantidad exceeds the pieces already
                ' returned on earlier credit notes.
                Dim rowsPendientes As DataRow() = DatosFactura.Tables("LINE").Select(String.Format("(CodArticulo = '{0}' or CodBarra = '{1}') and Cantidad > CantidadPiezasDevueltas", txt_barra.Text.Replace("'", "''"), txt_barra.Text.Replace("'", "''")))
                ' When no matching line is pending, the code falls through to the first match of
                ' the plain search.
                If rowsPendientes.Length > 0 Then
                    If rowsPendientes.Length > 1 Then
                        Dim Flag As Integer = 0
                        For Each Row As DataRow In rowsPendientes
                            ' Looks for this invoice line in the credit note being built, joined
                            ' by the invoice line number.
                            rowsNC = DatosNotaCredito.Tables("LINE").Select(String.Format("NumLineaFacturaAfectada = '{0}'", Row("NumLineas")))
                            If rowsNC.Length > 0 Then
                                ' A line is taken as fully covered when the amount already on this
                                ' credit note plus the earlier returns equals the invoiced amount:
                                ' Cantidad 5 with 2 returned and 3 on the note gives 3 + 2 = 5, so
                                ' it is skipped; with 1 on the note it stays open. Only the first
                                ' matching credit note line is read.
                                If rowsNC.First()("Cantidad") + Row("CantidadPiezasDevueltas") = Row("Cantidad") Then
                                Else
                                    Flag = Flag + 1
                                    ' index keeps the last open line seen, which is the one used
                                    ' when exactly one line turns out open.
                                    index = DatosFactura.Tables("LINE").Rows.IndexOf(Row)
                                End If
                            Else
                                Flag = Flag + 1
                                index = DatosFactura.Tables("LINE").Rows.IndexOf(Row)
                            End If
                        Next
                        ' With two or more open lines the choice is left to the user in the search
                        ' form, prefilled with the scanned text, and this method stops.
                        If Flag > 1 Then
                            Dim Frm = New Frm_Busqueda()
                            Frm.StartPosition = FormStartPosition.CenterScreen
                            Frm.Caso = "BUSCARPRODUCTONC"
                            Frm.Text = "Buscar producto"
                            Frm.Lbl_Buscar.Text = "Código/Nombre"
                            Frm.Show()
                            Frm.txt_filtro.Text = txt_barra.Text
                            Frm.TopMost = True
                            Frm.txt_filtro.Focus()
                            Exit Sub
                        ElseIf Flag = 0 Then
                            ' Every pending line is already covered by this credit note, so only
                            ' the totals are recalculated and the field is cleared.
                            SumaNotaCredito()
                            txt_barra.Text = ""
                            txt_barra.Focus()
                            Exit Sub
                        Else
                            ' Exactly one open line: its warehouse, combo code, invoice line
                            ' number and sale unit are carried into the add step.
                            CodArticulo = DatosFactura.Tables("LINE").Rows(index)("CodArticulo")
                            CodigoAlmacen = DatosFactura.Tables("LINE").Rows(index)("CodigoAlmacen")
                            CodCombo = DatosFactura.Tables("LINE").Rows(index)("CodCombo")
                            NumLinea = DatosFactura.Tables("LINE").Rows(index)("NumLineas")
                            UMVenta = DatosFactura.Tables("LINE").Rows(index)("ArtUMVenta")
                        End If
                    Else
                        ' Exactly one pending line, so it is used without checking the credit
                        ' note.
                        index = DatosFactura.Tables("LINE").Rows.IndexOf(rowsPendientes.First)
                        CodArticulo = DatosFactura.Tables("LINE").Rows(index)("CodArticulo")
                        CodigoAlmacen = DatosFactura.Tables("LINE").Rows(index)("CodigoAlmacen")
                        CodCombo = DatosFactura.Tables("LINE").Rows(index)("CodCombo")
                        NumLinea = DatosFactura.Tables("LINE").Rows(index)("NumLineas")
                        UMVenta = DatosFactura.Tables("LINE").Rows(index)("ArtUMVenta")
                    End If
                Else
                    ' No pending line: the first match is used as is.
                    index = DatosFactura.Tables("LINE").Rows.IndexOf(rows.First)
                    CodArticulo = DatosFactura.Tables("LINE").Rows(index)("CodArticulo")
                    CodigoAlmacen = DatosFactura.Tables("LINE").Rows(index)("CodigoAlmacen")
                    CodCombo = DatosFactura.Tables("LINE").Rows(index)("CodCombo")
                    NumLinea = DatosFactura.Tables("LINE").Rows(index)("NumLineas")
                    UMVenta = DatosFactura.Tables("LINE").Rows(index)("ArtUMVenta")
                End If
            Else
                index = DatosFactura.Tables("LINE").Rows.IndexOf(rows.First)
                CodArticulo = DatosFactura.Tables("LINE").Rows(index)("CodArticulo")
                CodigoAlmacen = DatosFactura.Tables("LINE").Rows(index)("CodigoAlmacen")
                CodCombo = DatosFactura.Tables("LINE").Rows(index)("CodCombo")
                NumLinea = DatosFactura.Tables("LINE").Rows(index)("NumLineas")
                UMVenta = DatosFactura.Tables("LINE").Rows(index)("ArtUMVenta")
            End If
        Else
            ' No invoice line matches the scanned code.
            FrmMensaje_SoloAceptar.Show("Artículo no encontrado, porfavor verifique", "Información del sistema")
            Exit Sub
        End If

        'OBTENER EL PRECIO
        ds = Globales.Ws.GetArticuloConsultaPrecio(CodArticulo)

        ' Both a missing table and an empty one are treated as an unknown article.
        If ds.Tables.Count > 0 Then
            If ds.Tables(0).Rows.Count > 0 Then
                Precio = ds.Tables(0).Rows(0).Item(0)
            Else
                FrmMensaje_SoloAceptar.Show("Artículo no encontrado, porfavor verifique", "Información del sistema")
                Exit Sub
            End If
        Else
            FrmMensaje_SoloAceptar.Show("Artículo no encontrado, porfavor verifique", "Información del sistema")
            Exit Sub
        End If

        ' The combo check reads the chosen line again through index rather than the CodCombo
        ' variable.
        If DatosFactura.Tables("LINE").Rows(index)("CodCombo") = "COMBO" Then

            ' Combos are added by AgregarComboNC and the totals are recalculated here; the other
            ' branches leave that to the code they call.
            AgregarComboNC(Precio, CodigoAlmacen, CodCombo, NumLinea)
            SumaNotaCredito()

            'LIMPIAR CAMPOS
            txt_barra.Text = ""
            txt_barra.Focus()
        ElseIf Globales.ConfigPOS.VentArticIMEI = True Or Globales.ConfigPOS.VentArticSerializado = True Then
            ' With grouping on, serialized articles go straight to BuscarArticulosFactura without
            ' any per-unit check.
            If Globales.ConfigPOS.AgruparArtSerializados = True Then
                BuscarArticulosFactura(Precio, CodigoAlmacen, CodCombo, "", "", NumLinea, UMVenta)
            Else
                ' The serialized flag is tested before the IMEI flag, so a line marked with both
                ' goes to the serial form.
                If CBool(DatosFactura.Tables("LINE").Rows(index)("ArtSerializado")) Then
                    '------ VERIFICAR LOS SERIALES EN EL FORMULARIO DE VERIFICAR SERIAL ---------
                    If Not Frm_VerificarSerial.Created Then
                        Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen

                        'AQUI SE ASIGNAN LOS DATOS DEL ARTICULO QUE SE VAN A UTILIZAR PARA LA VALIDACION DEL SERIAL
                        Frm_VerificarSerial.Lbl_CodigoArticulo.Text = Precio
                        Frm_VerificarSerial.Lbl_Descripcion.Text = DatosFactura.Tables("LINE").Rows(index)("Descripcion")

                        Frm_VerificarSerial.Caso = "NCREDITO"
                        Frm_VerificarSerial.CodAlmacen = CodigoAlmacen
                        Frm_VerificarSerial.CodCombo = CodCombo
                        ' A new form is shown modally, so this method waits until it closes.
                        Frm_VerificarSerial.ShowDialog()
                    Else
                        'AQUI SE ASIGNAN LOS DATOS DEL ARTICULO QUE SE VAN A UTILIZAR PARA LA VALIDACION DEL SERIAL
                        Frm_VerificarSerial.Lbl_CodigoArticulo.Text = Precio
                        Frm_VerificarSerial.Lbl_Descripcion.Text = DatosFactura.Tables("LINE").Rows(index)("Descripcion")

                        Frm_VerificarSerial.Caso = "NCREDITO"
                        Frm_VerificarSerial.CodAlmacen = CodigoAlmacen
                        Frm_VerificarSerial.CodCombo = CodCombo
                        ' An already created form is only brought forward and this method returns
                        ' without waiting for it.
                        Frm_VerificarSerial.BringToFront()
                    End If

                    '----------------- VERIFICA LOS IMEIS DE LOS A RTICULOS --------------------

                ElseIf CBool(DatosFactura.Tables("LINE").Rows(index)("ArtIMEI")) Then
                    '------ VERIFICAR LOS SERIALES EN EL FORMULARIO DE VERIFICAR IMEI ---------
                    If Not Frm_VerificarImei.Created Then
                        Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen

                        'AQUI SE ASIGNAN LOS DATOS DEL ARTICULO QUE SE VAN A UTILIZAR PARA LA VALIDACION DEL SERIAL
                        Frm_VerificarImei.Lbl_CodigoArticulo.Text = Precio
                        Frm_VerificarImei.Lbl_Descripcion.Text = DatosFactura.Tables("LINE").Rows(index)("Descripcion")

                        Frm_VerificarImei.Caso = "NCREDITO"
                        Frm_VerificarImei.CodAlmacen = CodigoAlmacen
                        Frm_VerificarImei.CodCombo = CodCombo
                        ' Modal, as with the serial form.
                        Frm_VerificarImei.ShowDialog()
                    Else
                        'AQUI SE ASIGNAN LOS DATOS DEL ARTICULO QUE SE VAN A UTILIZAR PARA LA VALIDACION DEL SERIAL
                        Frm_VerificarImei.Lbl_CodigoArticulo.Text = Precio
                        Frm_VerificarImei.Lbl_Descripcion.Text = DatosFactura.Tables("LINE").Rows(index)("Descripcion")

                        Frm_VerificarImei.Caso = "NCREDITO"
                        Frm_VerificarImei.CodAlmacen = CodigoAlmacen
                        Frm_VerificarImei.CodCombo = CodCombo
                        ' An existing IMEI form is reused without waiting.
                        Frm_VerificarImei.BringToFront()

                    End If

                Else
                    ' A line with neither flag set is added like any other article; the two empty
                    ' arguments are passed the same way in each call here.
                    BuscarArticulosFactura(Precio, CodigoAlmacen, CodCombo, "", "", NumLinea, UMVenta)
                End If
            End If
        Else
            ' With serial and IMEI sales both disabled, every non-combo line is added through
            ' BuscarArticulosFactura.
            BuscarArticulosFactura(Precio, CodigoAlmacen, CodCombo, "", "", NumLinea, UMVenta)
        End If
    End Sub
End Class
