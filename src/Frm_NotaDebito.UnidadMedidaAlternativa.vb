' Works out which unit of measure the first row of DatosArticulos uses, and loads combo
' components. VerificarUnidadMedidaAlternativa takes the row's UMVenta when no unit is given, or
' lets the user pick one through SeleccionarUndMed. When a different unit is given, it looks that
' unit up through Ws and writes its id and factor into the row. ConfigPOS.TipoERP selects the
' lookup path: PROFIT, and SAP with subtype R3, use codes tied to the article, while other values
' use unit ids. ConsultarLineaCombo sets EvaluarCombo and AumentaCantCombo while it makes its
' AgregarCombo calls.
Imports EVSAZA.Procedimientos
Imports EVSAZA.ProcesosPOS
Imports System.Management
Imports EVSAZA.classReaderSerial
Imports System.Net.NetworkInformation

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns False only when the user cancels the unit picker. On True, the ByRef UndMed holds
    ''' the unit now stored in the first article row.
    ''' </summary>
    Private Function VerificarUnidadMedidaAlternativa(ByRef UndMed As String) As Boolean
        If Len(Trim(UndMed)) = 0 Then
            Dim DatUndMedida As New DataSet
            DatUndMedida = Ws.GetUnidadesMedidaByGrupoUM(DatosArticulos.Tables(0).Rows(0)("IDGrpUndMedida"))
            If DatUndMedida.Tables.Count > 0 Then
                ' The picker opens only when the article's group has more than one unit and the
                ' configuration asks for it. Otherwise the article's current UMVenta is used
                ' unchanged.
                If DatUndMedida.Tables(0).Rows.Count > 1 AndAlso ConfigPOS.PreguntarUndMedAgregar Then
                    If SeleccionarUndMed(DatosArticulos) Then
                        UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                    Else
                        Return False
                    End If
                Else
                    UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                End If
            Else
                UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
            End If
        Else
            ' A unit that differs from the row's UMVenta is looked up. The row's UMVenta and
            ' FactorUM are then overwritten with the result, so later calculations use the new
            ' conversion factor.
            If UndMed <> DatosArticulos.Tables(0).Rows(0)("UMVenta") Then
                Dim dsunidadmedida As New DataSet
                '****Si es profit hay que buscar la Unidad de Medida****
                If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                    ' For these ERP types, the unit code is looked up together with the article
                    ' code, and the row stores Id_UMProfit rather than Id_UndMd.
                    dsunidadmedida = Ws.GetUndMedidaByCodigoProfit(UndMed, Trim(DatosArticulos.Tables(0).Rows(0)("CodArticulo")))
                    DatosArticulos.Tables(0).Rows(0)("UMVenta") = dsunidadmedida.Tables(0).Rows(0)("Id_UMProfit")
                    DatosArticulos.Tables(0).Rows(0)("FactorUM") = dsunidadmedida.Tables(0).Rows(0)("FactorUndMd")
                Else
                    dsunidadmedida = Ws.GetUndMedidaByCodigo(UndMed)
                    DatosArticulos.Tables(0).Rows(0)("UMVenta") = dsunidadmedida.Tables(0).Rows(0)("Id_UndMd")
                    DatosArticulos.Tables(0).Rows(0)("FactorUM") = dsunidadmedida.Tables(0).Rows(0)("FactorUndMd")
                End If
                UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows Frm_UndMedAltSelect2. When it returns 1, the chosen unit and factor are written into
    ''' DsArticulo. DsArticulo is ByRef because it may be replaced by a newly fetched article
    ''' dataset.
    ''' </summary>
    Private Function SeleccionarUndMed(ByRef DsArticulo As DataSet)
        Dim row As DataRow
        Dim Grupo As String
        '****Si es profit hay que enviar el codigo del articulo con la Unidad de Medida****
        If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
            ' For example, article code A100 with unit CJ gives Grupo "A100-CJ". In the other
            ' branch, Grupo is the unit group id.
            Grupo = DsArticulo.Tables(0).Rows(0)("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0)("UMVenta")
        Else
            Grupo = DsArticulo.Tables(0).Rows(0)("IDGrpUndMedida")
        End If
        Dim Dtd As New DataSet
        Dtd = Ws.GetUndMedidaDeVentaDefaultByCodigo(DsArticulo.Tables(0).Rows(0)("CodArticulo"))
        Dim um As String
        ' um is the unit the selection is compared against. If reading the default-unit result
        ' throws, the catch falls back to the article's current UMVenta.
        Try
            '****Si es profit hay que enviar el codigo del articulo con la Unidad de Medida****
            If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                um = DsArticulo.Tables(0).Rows(0)("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0)("UMVenta")
            Else
                um = Dtd.Tables(0).Rows(0)("UMVenta")
            End If
        Catch ex As Exception
            um = DsArticulo.Tables(0).Rows(0)("UMVenta")
        End Try
        Dim CodigoListaArticulo As String = ""

        CodigoListaArticulo = DsArticulo.Tables(0).Rows(0)("CodigoListaPrecio")

        If My.Forms.Frm_UndMedAltSelect2.Show(DsArticulo.Tables(0).Rows(0)("IDGrpUndMedida"), Grupo, row, um, CodigoListaArticulo) = 1 Then
            '****Si es profit hay que buscar el articulo con la Unidad de Medida****
            If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                ' Picking a unit other than um re-fetches the article for the same price list.
                ' That replaces DsArticulo before the chosen unit is written into it.
                If row("Id_UndMd") <> um Then
                    DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoListaArticulo)
                End If
                DsArticulo.Tables(0).Rows(0)("UMVenta") = row("Id_UMProfit")
            Else
                If row("Id_UndMd") <> um Then
                    DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoListaArticulo)
                End If
                DsArticulo.Tables(0).Rows(0)("UMVenta") = row("Id_UndMd")
            End If

            DsArticulo.Tables(0).Rows(0)("FactorUM") = row("FactorUndMd")
            ' Marks the edited row as unchanged.
            DsArticulo.AcceptChanges()
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' An inactive combo only shows a message and returns focus to the barcode box. Otherwise, each
    ''' component row is added through AgregarCombo.
    ''' </summary>
    Friend Sub ConsultarLineaCombo(Codigo As String)
        Dim dts As New DataSet
        dts = Ws.ConsultarLineaCodigo(Codigo)
        EvaluarCombo = True
        AumentaCantCombo = True
        If dts.Tables(0).Rows(0)("inactivo") = True Then
            EvaluarCombo = False
            AumentaCantCombo = False
            FrmMensaje_SoloAceptar.Show("Combo inactivo favor verificar.", "Información del Sistema")
            txt_barra.Focus()
        Else
            Dim i As Integer = -1
            ' Rows are added from last to first. AumentaCantCombo is True only for the first call,
            ' which handles the last row, and is cleared right after it.
            For pl As Integer = dts.Tables(1).Rows.Count - 1 To 0 Step -1
                AgregarCombo(dts.Tables(1).Rows(pl)("CodProducto"), dts.Tables(1).Rows(pl)("PrecioComboDolares"),
                              Almacen.CodigoAlmacen, dts.Tables(1).Rows(pl)("CodUbicacion"), Codigo, dts.Tables(1).Rows(pl)("Cantidad"), dts.Tables(1).Rows(pl)("CodListaArtAlt"), i)
                AumentaCantCombo = False
            Next
            ' Both flags end False on either branch, so they are True only while this method is
            ' running.
            EvaluarCombo = False
            AumentaCantCombo = False
        End If
    End Sub


End Class
