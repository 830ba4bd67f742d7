' Handles an article code entered in the quote form. It loads the article into DatosArticulos from
' the web service, using the price list from ConfigPOS when the article has a fixed price, and
' keeps that result in DatosArticuloRecalculoPromo so a promotion recalculation can reuse it. It
' works out the sales unit of measure, opening a selection dialog when the unit group offers
' several. It then decides whether the article gets its own row in the LINE table of
' DatosCotizacion or matches an existing row. Combo codes are expanded into one
' AgregarComboFactura call per component. VerificarUnidadMedidaAlternativa and SeleccionarUndMed
' read row 0 of DatosArticulos, so ObtenerDatosArticulo must fill it before they run.
Imports System.Security
Imports DevComponents.DotNetBar

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form


#Region "Validaciones txt_Barra"

    ''' <summary>
    ''' Returns True when the article needs a new LINE row and False when an existing row matches
    ''' it. Row 0 of DsArticulo is read, so it must exist. ArtSerializado and ArtIMEI are only ever
    ''' set to True here, never reset, so the caller must clear them before the call.
    ''' </summary>
    Private Function VerificaAgregarNuevaLinea(ByVal DsArticulo As DataSet, ByRef ArtSerializado As Boolean, ByRef ArtIMEI As Boolean, Optional ByVal CodigoAlmacen As String = "", Optional CodCombo As String = "", Optional CodListaP As String = "", Optional UndMed As String = "") As Boolean

        ' Without grouping, CasoVentaArticulo sets which tracked articles always get their own
        ' row. Case "1" covers serial and IMEI, "2" serial only, "3" IMEI only, and any other
        ' value neither.
        If Not ConfigPOS.AgruparArtSerializados Then
            Select Case CasoVentaArticulo
                Case "1"
                    ' VB's Or does not short-circuit, so Existe runs and the serial and HasImei
                    ' columns are read even when an earlier operand is already True. Null values
                    ' in those columns reach the comparisons.
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or
                        DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Or
                        DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then

                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                            ArtSerializado = True
                        End If
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                            ArtIMEI = True
                        End If
                        Return True
                    Else
                        ' When a matching row exists, a weighable article still gets a new row if
                        ' weighable grouping is off. For example, with AgruparArtPesables False
                        ' and Pesable "si", UCase gives "SI", which is not "NO", so the result is
                        ' True.
                        If Not ConfigPOS.AgruparArtPesables And
                            UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) <> "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                ' Case "2" example: serial "si" becomes "SI", so ArtSerializado is set and True is
                ' returned even when a matching row exists. HasImei is not read here.
                Case "2"
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or
                       DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                            ArtSerializado = True
                        End If
                        Return True
                    Else
                        If Not ConfigPOS.AgruparArtPesables And
                            UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) <> "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                ' Case "3" reacts only to HasImei. A serialized article falls through to the
                ' Existe and weighable test.
                Case "3"
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or
                        DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then

                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                            ArtIMEI = True
                        End If
                        Return True
                    Else
                        If Not ConfigPOS.AgruparArtPesables And
                           UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) <> "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                ' Any other CasoVentaArticulo value ignores serial and IMEI, and the outcome
                ' depends only on Existe and the weighable rule.
                Case Else
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                        Return True
                    Else
                        If Not ConfigPOS.AgruparArtPesables And
                          UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) <> "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
            End Select
        Else
            ' With serialized grouping on, the same case codes only set the ByRef flags. The
            ' new-row decision below ignores them, so a serialized article that already has a row
            ' gets False.
            Select Case CasoVentaArticulo
                Case "1"
                    If DsArticulo.Tables(0).Rows(0).Item("serial").toupper() = "SI" Or
                        DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then

                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper() = "SI" Then
                            ArtSerializado = True
                        End If
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                            ArtIMEI = True
                        End If
                    End If
                Case "2"
                    If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                        ArtSerializado = True
                    End If
                Case "3"
                    If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                        ArtIMEI = True
                    End If
            End Select
            If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                Return True
            Else
                If Not ConfigPOS.AgruparArtPesables And
                    UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) <> "NO" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds a DataTable.Select filter over the LINE table and returns True on the first matching
    ''' row not marked Deleted. Almacen, CodListaPrecio and UndMed are added only when non-blank.
    ''' Example: Existe("A1", "01", "", "", "UND") filters "(CodArticulo = 'A1') And CodigoAlmacen =
    ''' '01' and CodCombo = '' and ArtUMVenta = 'UND' ".
    ''' </summary>
    Function Existe(ByVal IdArticulo As String, Optional ByVal Almacen As String = "", Optional CodCombo As String = "", Optional CodListaPrecio As String = "", Optional UndMed As String = "") As Boolean
        Dim condicion As String = ""
        condicion = String.Format("(CodArticulo = '{0}') ", IdArticulo)
        If Len(Trim(Almacen)) > 0 Then
            condicion += String.Format("And CodigoAlmacen = '{0}' ", Almacen)
        End If
        ' CodCombo is always part of the filter, so a call with the default "" matches only rows
        ' whose CodCombo is an empty string, never rows that belong to a combo.
        condicion += String.Format("and CodCombo = '{0}' ", CodCombo)

        If Len(Trim(CodListaPrecio)) > 0 Then
            condicion += String.Format("and CodigoListaPrecio = '{0}' ", CodListaPrecio)

        End If
        If Len(Trim(UndMed)) > 0 Then
            condicion += String.Format("and ArtUMVenta = '{0}' ", UndMed)
        End If
        Dim filas() As DataRow = DatosCotizacion.Tables("LINE").Select(condicion)
        For Each Fila As DataRow In filas
            Dim i As Integer = DatosCotizacion.Tables("LINE").Rows.IndexOf(Fila)
            If Not DatosCotizacion.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Fills the form-level DatosArticulos for Codigo. A price list is re-queried only when the
    ''' first result has PrecioFijo True, and the second query replaces the first. GArtVerificado is
    ''' set to True here but never cleared.
    ''' </summary>
    Private Sub ObtenerDatosArticulo(ByVal Codigo As String)
        If GRecalculoPromo Then
            If DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    ' During a promotion recalculation, the cached DataSet is reused without a
                    ' web-service call only when both the article code and the current price list
                    ' match its first row.
                    If Codigo = DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodArticulo") And
                         GCodListaPrecioActual = DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodigoListaPrecio") Then

                        DatosArticulos = DatosArticuloRecalculoPromo
                        GArtVerificado = True
                    Else

                        ' Fixed-price articles are fetched again with
                        ' ConfigPOS.ListaPrecio.CodListaDePrecioBs instead of
                        ' GCodListaPrecioActual.
                        DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                        If DatosArticulos.Tables.Count > 0 Then
                            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                                If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                                    DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                                End If
                            End If
                        End If
                    End If
                Else
                    DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                    If DatosArticulos.Tables(0).Rows.Count > 0 Then
                        If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                        End If
                    End If
                End If
            Else
                DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                If DatosArticulos.Tables(0).Rows.Count > 0 Then
                    If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                        DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                    End If
                End If
            End If
        Else

            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                    DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                End If
            End If

            ' Outside recalculation the article is always fetched fresh. GArtVerificado is still
            ' raised when the previous cached DataSet was for the same code, whatever its price
            ' list.
            If DatosArticuloRecalculoPromo.Tables.Count > 0 AndAlso
                 DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 AndAlso
                 Codigo = DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodArticulo") Then
                GArtVerificado = True
            End If
        End If
        ' The result becomes the cache for the next call on every path, including an empty DataSet
        ' returned by the service.
        DatosArticuloRecalculoPromo = DatosArticulos

    End Sub


    ''' <summary>
    ''' Resolves the sales unit and returns it through UndMed. It returns False only when the user
    ''' cancels the unit dialog. A non-blank UndMed is treated as a chosen unit and written into
    ''' UMVenta and FactorUM of row 0.
    ''' </summary>
    Private Function VerificarUnidadMedidaAlternativa(ByRef UndMed As String) As Boolean
        If Len(Trim(UndMed)) = 0 Then
            Dim ds As New DataSet
            ds = Ws.GetUnidadesMedidaByGrupoUM(DatosArticulos.Tables(0).Rows(0).Item("IDGrpUndMedida"))

            If ds.Tables.Count > 0 Then
                ' The dialog opens only when the article's unit group returns more than one unit.
                ' With zero or one unit, or no table, the article's UMVenta is used as it is.
                If ds.Tables(0).Rows.Count > 1 Then
                    ' DatosArticulos is passed ByRef, so SeleccionarUndMed may replace the
                    ' form-level DataSet with a reloaded one. UMVenta is then read from that new
                    ' DataSet.
                    If SeleccionarUndMed(DatosArticulos) Then
                        UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                    Else
                        Return False
                    End If
                Else
                    UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                End If
            Else
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            End If
        Else
            ' An explicit unit equal to UMVenta needs no lookup. Otherwise, row 0 of the lookup
            ' result overwrites the unit and its conversion factor.
            If UndMed <> DatosArticulos.Tables(0).Rows(0).Item("UMVenta") Then
                Dim dsx As New DataSet
                ' For PROFIT, or SAP with sub-type R3, the lookup is per article and returns
                ' Id_UMProfit. Other ERPs look the code up alone and return Id_UndMd.
                If (ConfigPOS.TipoERP = "PROFIT") OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                    dsx = Ws.GetUndMedidaByCodigoProfit(UndMed, Trim(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")))
                    DatosArticulos.Tables(0).Rows(0).Item("UMVenta") = dsx.Tables(0).Rows(0).Item("Id_UMProfit")
                    DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = dsx.Tables(0).Rows(0).Item("FactorUndMd")
                Else
                    dsx = Ws.GetUndMedidaByCodigo(UndMed)
                    DatosArticulos.Tables(0).Rows(0).Item("UMVenta") = dsx.Tables(0).Rows(0).Item("Id_UndMd")
                    DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = dsx.Tables(0).Rows(0).Item("FactorUndMd")
                End If
                ' UndMed is replaced with the stored id, so callers and Existe use the same value
                ' as UMVenta.
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens Frm_UndMedAltSelect2 and, when Show returns 1, writes the chosen unit and factor into
    ''' row 0 of DsArticulo. It has no declared return type, so it returns a boxed Boolean: True
    ''' when the unit was applied, False otherwise.
    ''' </summary>
    Private Function SeleccionarUndMed(ByRef DsArticulo As DataSet)
        Dim newrow As DataRow
        Dim CodGrupoUM, UMAlterna As String
        Dim FilaGrupoUnidad As String
        ' For PROFIT or SAP R3, the group key is composed as article code, "-", then UMVenta, for
        ' example "A1-UND". Other ERPs pass IDGrpUndMedida.
        If (ConfigPOS.TipoERP = "PROFIT") OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
            CodGrupoUM = DsArticulo.Tables(0).Rows(0).Item("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0).Item("UMVenta")
        Else
            CodGrupoUM = DsArticulo.Tables(0).Rows(0).Item("IDGrpUndMedida")
        End If
        Dim ds As New DataSet
        ds = Ws.GetUndMedidaDeVentaDefaultByCodigo(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"))


        ' UMAlterna is the unit treated as the default. If the default-unit query returns no table
        ' or row, the exception falls back to the article's current UMVenta.
        Try
            If (ConfigPOS.TipoERP = "PROFIT") OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                UMAlterna = DsArticulo.Tables(0).Rows(0).Item("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0).Item("UMVenta")
            Else
                UMAlterna = ds.Tables(0).Rows(0).Item("UMVenta")
            End If
        Catch ex As Exception
            UMAlterna = DsArticulo.Tables(0).Rows(0).Item("UMVenta")
        End Try
        FilaGrupoUnidad = ""
        FilaGrupoUnidad = DsArticulo.Tables(0).Rows(0).Item("CodigoListaPrecio")
        ' FilaGrupoUnidad starts as the article's price list code and, after the dialog, serves as
        ' the price list for the reload below.
        If Frm_UndMedAltSelect2.Show(DsArticulo.Tables(0).Rows(0).Item("IDGrpUndMedida"), CodGrupoUM, newrow, UMAlterna, FilaGrupoUnidad) = 1 Then

            If (ConfigPOS.TipoERP = "PROFIT") OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then

                ' Picking a unit other than UMAlterna reloads the article with FilaGrupoUnidad as
                ' the price list, replacing the caller's DataSet before the new unit is written
                ' into it.
                If newrow("Id_UndMd") <> UMAlterna Then
                    DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), FilaGrupoUnidad)
                End If
                DsArticulo.Tables(0).Rows(0).Item("UMVenta") = newrow("Id_UMProfit")
            Else
                If newrow("Id_UndMd") <> UMAlterna Then
                    DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), FilaGrupoUnidad)
                End If
                DsArticulo.Tables(0).Rows(0).Item("UMVenta") = newrow("Id_UndMd")
            End If
            DsArticulo.Tables(0).Rows(0).Item("FactorUM") = newrow("FactorUndMd")
            ' AcceptChanges leaves the edited unit and factor as the row's original values, so the
            ' row is no longer in the Modified state.
            DsArticulo.AcceptChanges()
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Adds every component of combo Codigo to the quote. Table 0 row 0 carries the inactive flag,
    ''' and table 1 lists the components with their price, location, quantity and alternate list.
    ''' EvaluarCombo and AumentaCantCombo are False again when the method ends.
    ''' </summary>
    Friend Sub ConsultarLineaCombo(Codigo As String)
        Dim ds As New DataSet
        ds = Ws.ConsultarLineaCodigo(Codigo)

        ' Both flags are raised before any component is added, so AgregarComboFactura can see that
        ' a combo is being processed.
        EvaluarCombo = True
        AumentaCantCombo = True
        If ds.Tables(0).Rows(0).Item("inactivo") = True Then
            EvaluarCombo = False
            AumentaCantCombo = False
            FrmMensaje_SoloAceptar.Show("Combo inactivo favor verificar.", "Información del Sistema")
            txt_barra.Focus()

        Else
            Dim IndexCombo As Integer = -1
            ' Components are added from the last row to the first. AumentaCantCombo is True only
            ' for the first call. For example, with three rows, row 2 sees True while rows 1 and 0
            ' see False. IndexCombo starts at -1 and is passed to each of these calls.
            For i = ds.Tables(1).Rows.Count - 1 To 0 Step -1
                AgregarComboFactura(ds.Tables(1).Rows(i).Item("CodProducto"), ds.Tables(1).Rows(i).Item("PrecioComboDolares"), Almacen.CodigoAlmacen, ds.Tables(1).Rows(i).Item("CodUbicacion"), Codigo, ds.Tables(1).Rows(i).Item("Cantidad"), ds.Tables(1).Rows(i).Item("CodListaArtAlt"), IndexCombo)
                AumentaCantCombo = False
            Next


            ' The flags are cleared after the loop so that later article entries are not treated
            ' as combo components.
            EvaluarCombo = False
            AumentaCantCombo = False

        End If
    End Sub


#End Region


End Class
