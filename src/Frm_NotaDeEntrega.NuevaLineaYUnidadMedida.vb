' Decides whether a scanned article becomes a new delivery-note line or merges into an existing
' one, and loads the article's price data and sale unit. ObtenerDatosArticulo fills the form's
' DatosArticulos dataset from the web service and caches it in
' Globales.DatosArticuloRecalculoPromo. VerificarUnidadMedidaAlternativa and SeleccionarUndMed
' then read row 0 of that dataset and rewrite its UMVenta and FactorUM, so the article must be
' loaded before they run. VerificaAgregarNuevaLinea asks Existe, which searches the LINE table of
' DatosNotaEntrega, to choose between a new line and a quantity update. ConsultarLineaCombo
' expands a combo into one AgregarComboFactura call per component while the EvaluarCombo and
' AumentaCantCombo flags are set.
Imports DevComponents.DotNetBar
Imports System.Math
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the article needs a new line and False when an existing line's quantity
    ''' should grow instead. Only row 0 of table 0 of DsArticulo is read. The ByRef flags are only
    ''' ever set to True, never reset, so the caller must pass them in as False.
    ''' </summary>
    Private Function VerificaAgregarNuevaLinea(ByVal DsArticulo As DataSet, ByRef ArtSerializado As Boolean, ByRef ArtIMEI As Boolean, Optional ByVal CodigoAlmacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaP As String = "", Optional ByVal UndMed As String = "") As Boolean

        ' With serialized grouping off, a serialized or IMEI article forces a new line even when
        ' Existe finds a matching line, so each unit can carry its own serial.
        If Not Globales.ConfigPOS.AgruparArtSerializados Then

            ' CasoVentaArticulo "1" checks both serial and IMEI, "2" checks only serial, "3"
            ' checks only IMEI, and any other value checks neither.
            Dim caso As String = Globales.CasoVentaArticulo

            Select Case caso
                ' The Or operators do not short-circuit, so Existe and both column reads run on
                ' every call even when the first test already decides the result.
                Case "1"
                    'AGREGA SIEMPRE CUANDO SEA UN ARTICULO SERIALIZADO O LLEVE IMEI
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) _
                   Or DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" _
                   Or DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then

                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                            ArtSerializado = True
                        End If
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                            ArtIMEI = True
                        End If

                        ' The else branch returns True only when weighable grouping is off and
                        ' Pesable is not "NO". Example: the line exists, AgruparArtPesables is
                        ' False and Pesable is "si", so the result is True and a new line is
                        ' added. If Pesable is "no", the result is False and the quantity is
                        ' updated.
                        Return True
                    Else

                        'Si el articulo es pesable NO debe actualizar la cantidad, en caso contrario SI
                        Return Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO"
                    End If

                Case "2"
                    'AGREGA SIEMPRE CUANDO SEA UN ARTICULO SERIALIZADO
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) _
                   Or DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then

                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                            ArtSerializado = True
                        End If

                        Return True
                    Else

                        'Si el articulo es pesable NO debe actualizar la cantidad, en caso contrario SI
                        Return Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO"
                    End If

                Case "3"
                    'AGREGA SIEMPRE CUANDO LLEVE IMEI
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) _
                Or DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then

                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                            ArtIMEI = True
                        End If

                        Return True
                    Else

                        'Si el articulo es pesable NO debe actualizar la cantidad, en caso contrario SI
                        Return Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO"
                    End If

                ' No flag is set in this case; only the existence test and the weighable rule
                ' decide.
                Case Else
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then

                        Return True
                    Else

                        'Si el articulo es pesable NO debe actualizar la cantidad, en caso contrario SI
                        Return Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO"
                    End If

            End Select

        Else

            ' With serialized grouping on, the flags are still set per case, but the decision at
            ' the end of the method ignores them. A serialized article that already has a line is
            ' therefore merged unless the weighable rule says otherwise.
            Dim caso As String = Globales.CasoVentaArticulo

            Select Case caso
                Case "1"
                    'AGREGA SIEMPRE CUANDO SEA UN ARTICULO SERIALIZADO O LLEVE IMEI
                    If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" _
                   Or DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then

                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                            ArtSerializado = True
                        End If
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                            ArtIMEI = True
                        End If

                    End If

                Case "2"
                    'AGREGA SIEMPRE CUANDO SEA UN ARTICULO SERIALIZADO
                    If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                        ArtSerializado = True
                    End If

                Case "3"
                    'AGREGA SIEMPRE CUANDO LLEVE IMEI
                    If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                        ArtIMEI = True
                    End If

            End Select

            ' This decision runs for every CasoVentaArticulo value, including ones not listed in
            ' the Select.
            If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                Return True
            Else
                'Si el articulo es pesable NO debe actualizar la cantidad, en caso contrario SI
                Return Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO"
            End If
        End If

    End Function


    ''' <summary>
    ''' Builds a DataTable.Select filter over the LINE table and reports whether any current row
    ''' matches. Single quotes are doubled so that codes containing quotes stay valid filter
    ''' literals.
    ''' </summary>
    Public Function Existe(ByVal IdArticulo As String, Optional ByVal Almacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaPrecio As String = "", Optional ByVal UndMed As String = "") As Boolean
        Dim cadena As String = ""

        ' Example: IdArticulo "A'1", blank Almacen and CodListaPrecio, CodCombo "" and UndMed "KG"
        ' give "(CodArticulo = 'A''1') and CodCombo = '' and ArtUMVenta = 'KG' ".
        cadena = String.Format("(CodArticulo = '{0}') ", Replace(IdArticulo, "'", "''"))

        ' Warehouse, price list and unit are added only when non-blank, so leaving them empty
        ' widens the match to any value.
        If Len(Trim(Almacen)) > 0 Then
            cadena = cadena & String.Format("And CodigoAlmacen = '{0}' ", Replace(Almacen, "'", "''"))
        End If

        ' CodCombo is always part of the filter. An empty CodCombo therefore matches only lines
        ' whose CodCombo equals '', which keeps plain articles apart from combo components.
        cadena = cadena & String.Format("and CodCombo = '{0}' ", Replace(CodCombo, "'", "''"))

        If Len(Trim(CodListaPrecio)) > 0 Then
            cadena = cadena & String.Format("and CodigoListaPrecio = '{0}' ", Replace(CodListaPrecio, "'", "''"))
        End If

        If Len(Trim(UndMed)) > 0 Then
            cadena = cadena & String.Format("and ArtUMVenta = '{0}' ", Replace(UndMed, "'", "''"))
        End If

        Dim Registros() As DataRow

        Registros = (DatosNotaEntrega.Tables("LINE").Select(cadena))

        ' Returns True at the first matching row that is not marked Deleted, and False when
        ' nothing matches.
        For Each Fila As DataRow In Registros
            Dim index As Int32 = (DatosNotaEntrega.Tables("LINE").Rows.IndexOf(Fila))

            If DatosNotaEntrega.Tables("LINE").Rows(index).RowState <> DataRowState.Deleted Then
                'Retornamos que el Existe es Verdadero
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Loads the article for Codigo into DatosArticulos using the current price list. When row 0
    ''' has PrecioFijo set, it queries again with the configured Bs price list. At the end it always
    ''' stores the result in Globales.DatosArticuloRecalculoPromo, so the next call can compare
    ''' against it.
    ''' </summary>
    Private Sub ObtenerDatosArticulo(ByVal Codigo As String)

        '****************************************************************************
        'VERIFICAR DATOSARITULO EN PROCESO DE RECALCULO SI LO ENCUENTRA NO HACER
        'LLAMADO AL WS
        If Globales.GRecalculoPromo Then
            ' During a promo recalculation, the cached dataset is reused without a web-service
            ' call, but only when both the article code and the current price list match its row
            ' 0.
            If Globales.DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If Globales.DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    'SI CODIGO INGRESADO EN ARVENTA Y DATOARTICULO SON IGUALES USAR EL
                    'DE DATOARTICULO SINO CARGAR WS
                    If Codigo = Globales.DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodArticulo") _
                        And Globales.GCodListaPrecioActual = Globales.DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodigoListaPrecio") Then
                        DatosArticulos = Globales.DatosArticuloRecalculoPromo
                        ' GArtVerificado marks that the article being added matches the cached
                        ' one.
                        Globales.GArtVerificado = True
                    Else
                        ' On a mismatch, the lookup runs the same way as outside a recalculation,
                        ' including the PrecioFijo re-query.
                        DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)

                        If DatosArticulos.Tables.Count > 0 Then
                            If DatosArticulos.Tables(0).Rows.Count > 0 Then

                                If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                                    DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                                End If

                            End If
                        End If
                    End If
                Else

                    ' Unlike the branch above, these lookups index Tables(0) without checking
                    ' Tables.Count first.
                    DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
                    If DatosArticulos.Tables(0).Rows.Count > 0 Then
                        If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                            DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                        End If
                    End If

                End If
            Else
                DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
                If DatosArticulos.Tables(0).Rows.Count > 0 Then
                    If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                        DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                    End If
                End If
            End If
        Else
            DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                If DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo") = True Then
                    DatosArticulos = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                End If
            End If

            ' Outside a recalculation, GArtVerificado is still set when the code matches the
            ' previously cached article, although the price list is not compared here.
            If Globales.DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If Globales.DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    If Codigo = Globales.DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodArticulo") Then
                        Globales.GArtVerificado = True
                    End If
                End If
            End If

        End If

        '*****************************************************************************
        'GUARDAR VALOR PUESTO POR WS, PARA VERIFICAR SI AGREGA ARTICULO CORRECTAMENTE
        Globales.DatosArticuloRecalculoPromo = DatosArticulos

        '*****************************************************************************
    End Sub


    ''' <summary>
    ''' Returns False only when the user cancels the unit-selection dialog. Otherwise it returns
    ''' True and leaves UndMed holding the sale unit now stored in DatosArticulos.
    ''' </summary>
    Private Function VerificarUnidadMedidaAlternativa(ByRef UndMed As String) As Boolean
        'Proceso que se encarga de buscar si el Articulo tiene unidades alternativas de venta y mostrarlas
        'para que sean seleccionadas en caso de que el campo UndMed sea vacio "", si recibe una unidadmedida
        'buscara la infomacion de la unidad y del articulo

        'VERIFICA CUANDO NO TIENE UN CODIGO DE UNIDAAD DE MEDIDAD 
        If Len(Trim(UndMed)) = 0 Then
            Dim ds As New DataSet
            ' Lists every unit in the article's unit group. A single unit, or no result, means
            ' there is nothing to choose, so the article's default UMVenta is used.
            ds = Globales.Ws.GetUnidadesMedidaByGrupoUM(DatosArticulos.Tables(0).Rows(0).Item("IDGrpUndMedida"))

            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 1 Then

                    ' The dialog appears only when the group has more than one unit and the
                    ' configuration asks for it.
                    If Globales.ConfigPOS.PreguntarUndMedAgregar Then

                        ' SeleccionarUndMed may replace DatosArticulos with a fresh query, because
                        ' its argument is ByRef. UMVenta is therefore read after the call.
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
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            End If
            'VERIFICA CUANDO TIENE UN CODIGO DE UNIDAD DE MEDIDAD EN EL PARAMETRO
            'MAS CUANDO ES DIFERENTE DE CADENA VACIA
        ElseIf UndMed <> DatosArticulos.Tables(0).Rows(0).Item("UMVenta") Then
            Dim ds As New DataSet

            ' PROFIT and SAP R3 look up the unit per article and use Id_UMProfit. The other ERP
            ' types look up the unit code on its own and use Id_UndMd.
            If Globales.ConfigPOS.TipoERP = "PROFIT" _
                OrElse (Globales.ConfigPOS.TipoERP = "SAP" AndAlso Globales.ConfigPOS.SubTipoERP = "R3") Then

                ds = Globales.Ws.GetUndMedidaByCodigoProfit(UndMed, Trim(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")))

                ' Overwriting UMVenta and FactorUM in the cached article row makes later quantity
                ' and price handling use the requested unit. Only row 0 of the lookup is read, so
                ' an unknown unit code raises an error here.
                DatosArticulos.Tables(0).Rows(0).Item("UMVenta") = ds.Tables(0).Rows(0).Item("Id_UMProfit")
                DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = ds.Tables(0).Rows(0).Item("FactorUndMd")

            Else
                ds = Globales.Ws.GetUndMedidaByCodigo(UndMed)
                DatosArticulos.Tables(0).Rows(0).Item("UMVenta") = ds.Tables(0).Rows(0).Item("Id_UndMd")
                DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = ds.Tables(0).Rows(0).Item("FactorUndMd")
            End If

            UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens the alternative-unit dialog for the article and, on acceptance, writes the chosen unit
    ''' and its factor into row 0 of DsArticulo. Returns True when a unit was chosen and False when
    ''' the dialog was dismissed.
    ''' </summary>
    Private Function SeleccionarUndMed(ByRef DsArticulo As DataSet)
        Dim Fila As DataRow

        Dim IdGrupoUnd As String
        If Globales.ConfigPOS.TipoERP = "PROFIT" _
            OrElse (Globales.ConfigPOS.TipoERP = "SAP" AndAlso Globales.ConfigPOS.SubTipoERP = "R3") Then

            ' For PROFIT and SAP R3, the group key is built from article and unit. For example,
            ' article "A100" with unit "UND" gives "A100-UND".
            IdGrupoUnd = DsArticulo.Tables(0).Rows(0).Item("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0).Item("UMVenta")

        Else
            IdGrupoUnd = DsArticulo.Tables(0).Rows(0).Item("IDGrpUndMedida")
        End If

        Dim ds As New DataSet
        ds = Globales.Ws.GetUndMedidaDeVentaDefaultByCodigo(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"))

        Dim UdMedidaVenta As String

        ' If the default-unit lookup returns no table or no row, the exception falls back to the
        ' article's own UMVenta.
        Try
            If Globales.ConfigPOS.TipoERP = "PROFIT" _
                OrElse (Globales.ConfigPOS.TipoERP = "SAP" AndAlso Globales.ConfigPOS.SubTipoERP = "R3") Then

                UdMedidaVenta = DsArticulo.Tables(0).Rows(0).Item("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0).Item("UMVenta")
            Else
                UdMedidaVenta = ds.Tables(0).Rows(0).Item("UMVenta")
            End If

        Catch ex As Exception
            UdMedidaVenta = DsArticulo.Tables(0).Rows(0).Item("UMVenta")
        End Try


        Dim CodListaArtAlt As String = ""
        ' The price list is passed to the dialog and is later used to reload the article when the
        ' unit changes.
        CodListaArtAlt = DsArticulo.Tables(0).Rows(0).Item("CodigoListaPrecio")

        ' Fila is read only after the dialog returns 1, so it relies on Show filling it.
        If Frm_UndMedAltSelect2.Show(DsArticulo.Tables(0).Rows(0).Item("IDGrpUndMedida"), IdGrupoUnd, Fila, UdMedidaVenta, CodListaArtAlt) = 1 Then
            If Globales.ConfigPOS.TipoERP = "PROFIT" _
                OrElse (Globales.ConfigPOS.TipoERP = "SAP" AndAlso Globales.ConfigPOS.SubTipoERP = "R3") Then

                ' When the chosen unit differs from the default, the article is reloaded with
                ' CodListaArtAlt to get that list's prices. UMVenta is then overwritten with the
                ' chosen unit.
                If Fila("Id_UndMd") <> UdMedidaVenta Then
                    DsArticulo = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodListaArtAlt)
                End If

                DsArticulo.Tables(0).Rows(0).Item("UMVenta") = Fila("Id_UMProfit")

            Else

                If Fila("Id_UndMd") <> UdMedidaVenta Then
                    DsArticulo = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodListaArtAlt)
                End If
                DsArticulo.Tables(0).Rows(0).Item("UMVenta") = Fila("Id_UndMd")
            End If

            DsArticulo.Tables(0).Rows(0).Item("FactorUM") = Fila("FactorUndMd")
            ' AcceptChanges commits the edited UMVenta and FactorUM so the row is no longer marked
            ' as modified.
            DsArticulo.AcceptChanges()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up a combo by code. Table 0 holds the header with the inactive flag, and table 1 holds
    ''' the components. Each component is added through AgregarComboFactura.
    ''' </summary>
    Friend Sub ConsultarLineaCombo(ByVal Codigo As String)

        Dim Dt As New DataSet
        Dt = Globales.Ws.ConsultarLineaCodigo(Codigo)

        ' Both flags are raised before any component is added and are lowered on every exit path,
        ' so they stay set only while the combo is being expanded.
        EvaluarCombo = True
        AumentaCantCombo = True

        ' An inactive combo adds nothing: the flags are cleared, a message is shown and focus
        ' returns to the barcode field.
        If Dt.Tables(0).Rows(0).Item("inactivo") = True Then
            EvaluarCombo = False
            AumentaCantCombo = False

            FrmMensaje_SoloAceptar.Show("Combo inactivo favor verificar.", "Información del Sistema")

            Me.txt_barra.Focus()
            Exit Sub
        End If

        ' Starts at -1 and is passed to every AgregarComboFactura call in the loop.
        Dim indexArticulo As Int32 = -1

        ' Components are walked from the last row to the first.
        For i As Integer = Dt.Tables(1).Rows.Count - 1 To 0 Step -1
            AgregarComboFactura(Dt.Tables(1).Rows(i).Item("CodProducto"),
                                Dt.Tables(1).Rows(i).Item("PrecioComboDolares"),
                                Me.Almacen.CodigoAlmacen,
                                Dt.Tables(1).Rows(i).Item("CodUbicacion"),
                                Codigo,
                                Dt.Tables(1).Rows(i).Item("Cantidad"),
                                Dt.Tables(1).Rows(i).Item("CodListaArtAlt"), indexArticulo)

            ' AumentaCantCombo is True only for the first component added, which is the last row
            ' of table 1, and False for the rest.
            AumentaCantCombo = False
        Next

        EvaluarCombo = False
        AumentaCantCombo = False

    End Sub


End Class
