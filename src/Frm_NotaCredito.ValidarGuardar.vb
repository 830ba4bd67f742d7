' Checks, in a fixed order, whether the credit note on screen may be saved, returning False at the
' first failed check after showing a message and True only when every check passes. Grid rows, the
' printer's article limit and the credit-note reason come first. Serial numbers, lots and
' locations follow, and these may be filled in automatically in DatosNotaCredito along the way.
' For the "Financiera" type it checks line prices and the total; for any other type it asks the
' web service how much of each invoiced line can still be returned.
Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

#Region "Funciones"


    Private Function ValidarGuardar(ByVal Manual As Boolean) As Boolean
        ' With no rows, the splash screen is closed and the buttons are re-enabled so the user can
        ' keep editing; any error while closing the splash is ignored.
        If Me.grd_articulos.Rows.Count <= 0 Then
            Try
                Globales.CerrarSplashRobusto()
            Catch
            End Try
            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True

            FrmMensaje_SoloAceptar.Show("El documento esta incompleto, no se puede procesar la nota de crédito", "Información de sistema")

            Return False
        End If

        Try
            ' Only the FormaLibre printer model has a row limit, compared without regard to case;
            ' for example, with a limit of 20, a 21-row grid is rejected.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And grd_articulos.Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                FrmMensaje_SoloAceptar.Show("La cantidad de artículos supera el limite permitido para el modelo de impresora actual", "Información del Sistema")
                Return False
            End If

            If ConfigPOS.Modulos.NotaCredito.ManejaMotivoNC Then
                If Me.Cbo_MotivosNCredito.SelectedValue Is Nothing OrElse Me.Cbo_MotivosNCredito.SelectedValue.ToString = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar un Motivo de Nota de Crédito", "Información del Sistema")
                    Return False
                End If
            End If

        Catch ex As Exception
        End Try

        Try
            ' When serialized articles are not grouped, one row per serial is added first, so the
            ' serial check below sees those rows.
            If Not ConfigPOS.AgruparArtSerializados Then
                AgregarRegistrosSerialesNoAgrupados()
            End If

            If ConfigPOS.VentArticSerializado Or (ConfigPOS.VentArticIMEI) Then

                If Not ValidarSerialesAsignados() Then
                    KeyPreview = True
                    Return False
                End If
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
            Return False
        End Try


        ' FIFO or LIFO assigns lots automatically, and any result other than "0" counts as a
        ' failure; any other method requires lots that were already chosen.
        If ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or ConfigPOS.MetodoGestionInv.ToUpper = "LIFO" Then
            If AutoAsignarLotes(DatosNotaCredito, ConfigPOS.MetodoGestionInv) <> "0" Then
                KeyPreview = True
                Return False
            End If
        Else
            If Not ValidarLotes() Then
                KeyPreview = True
                Return False
            End If
        End If


        ' Locations are assigned automatically for every note type, and again only "0" means
        ' success.
        If AutoAsignarUbicaciones(DatosNotaCredito) <> "0" Then
            KeyPreview = True
            Return False
        End If

        If Me.Cbo_TipoNotaCredito.Text = "Financiera" Then
            ' A financial note is rejected if any line has a price of exactly zero.
            If DatosNotaCredito.Tables("LINE").AsEnumerable.Where(Function(r) (r.Field(Of Decimal)("Precio")) = 0).Count > 0 Then
                Dim ms As String
                ms = "El documento esta incompleto, existen conceptos que no poseen un Precio/Monto asignado"

                FrmMensaje_SoloAceptar.Show(ms, "Información del Sistema")
                Me.KeyPreview = True
                Return False
            End If

            ' The currency symbol is removed from the total text before it is converted to a
            ' number.
            If CDec(RemCurSymbol(Txt_Total.Text)) <= 0 Then

                Dim ms As String
                ms = "El documento esta incompleto, el total del documento debe ser mayor a cero"

                FrmMensaje_SoloAceptar.Show(ms, "Información del Sistema")
                Me.KeyPreview = True
                Return False
            End If
        End If
        If Me.Cbo_TipoNotaCredito.Text <> "Financiera" Then
            Try
                Dim ds As New DataSet

                Dim DsFacturaLineExistencia As New DataSet

                Dim FacturaAfectada As String = CStr(DatosNotaCredito.Tables("HDR").Rows(0).Item("FacturaAfectada"))


                ds = Ws.GetFacturaLineExistencia(FacturaAfectada, CStr(DatosFactura.Tables(0).Rows(0).Item("CodApertura")), CStr(DatosFactura.Tables(0).Rows(0).Item("CodCaja")))

                For Cont As Integer = 0 To grd_articulos.RowCount - 1

                    DsFacturaLineExistencia = Ws.GetFacturaLineExistenciaNC(FacturaAfectada, CStr(DatosFactura.Tables(0).Rows(0).Item("CodApertura")), CStr(DatosFactura.Tables(0).Rows(0).Item("CodCaja")), CStr(grd_articulos.Rows(Cont).Cells("CodArticulo").Value), CInt(grd_articulos.Rows(Cont).Cells("NumLineaFacturaAfectada").Value))

                    ' Each row may return at most the invoiced Cantidad minus
                    ' CantidadPiezasDevueltas for its article and invoice line; for example, 10
                    ' invoiced with 7 already returned leaves 3, so a row asking for 4 fails.
                    If DsFacturaLineExistencia.Tables(0).Rows(0).Item("Cantidad") - DsFacturaLineExistencia.Tables(0).Rows(0).Item("CantidadPiezasDevueltas") < grd_articulos.Rows(Cont).Cells("Cantidad").Value Then
                        FrmMensaje_SoloAceptar.Show("Ya no existen cantidades disponibles para devolver", "Información del Sistema")
                        Return False
                    End If
                Next
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Return False
            End Try
        End If

        Return True
    End Function

#End Region

End Class
