' Handles adding an article to the invoice on the POS main form. ObtenerDatosArticulo loads the
' article into DatosArticulos, using the web service and a one-article cache kept in
' DatosArticuloRecalculoPromo. VerificarUnidadMedidaAlternativa and SeleccionarUndMed then settle
' the sale unit and factor on that same row, asking the user when needed.
' VerificaAgregarNuevaLinea uses Existe to search the invoice's LINE table and decide whether the
' article needs its own line or joins an existing one. CargarImagenRepositorio shows the article's
' picture.
Imports KLKDAL
Imports EVSAZA.WSTiendas
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls


Imports EVSAZA.Printing
Imports System.Net.Mail
Imports EVSAZA.HerramientasFront
Imports System.Drawing.Printing
Imports KLK_ComponentesVisuales
Imports System.Web.HttpUtility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GReaderApi
Imports TfhkaNet.IF.VE
Imports Newtonsoft.Json
Imports System.Drawing

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the article in row 0 of DsArticulo must get a new invoice line, and False
    ''' when it matches an existing line and may be merged. It also sets ArtSerializado and ArtIMEI
    ''' for the caller. These flags are only ever set to True here, never cleared.
    ''' </summary>
    Private Function VerificaAgregarNuevaLinea(ByVal DsArticulo As DataSet, ByRef ArtSerializado As Boolean, ByRef ArtIMEI As Boolean, Optional ByVal CodigoAlmacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaP As String = "", Optional ByVal UndMed As String = "") As Boolean
        ' When serialized articles are not grouped, each serial or IMEI article that the sale case
        ' tracks always gets its own line.
        If Not Globales.ConfigPOS.AgruparArtSerializados Then
            Select Case Globales.CasoVentaArticulo
                Case "1"
                    ' VB's Or does not short-circuit, so Existe runs here even for serial or IMEI
                    ' articles. Case "1" tracks both the serial flag and the IMEI flag.
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" _
                       Or DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then ArtSerializado = True
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then ArtIMEI = True
                        Return True
                    Else
                        ' A weighable article, meaning Pesable is anything other than "NO" in any
                        ' letter case, still gets a separate line when weighable grouping is off.
                        ' For example, Pesable "Si" with AgruparArtPesables False returns True
                        ' even though a matching line exists.
                        If Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                            Return True
                        End If
                        Return False
                    End If
                Case "2"
                    ' Case "2" tracks only serial numbers, so HasImei is ignored and ArtIMEI is
                    ' left untouched.
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then
                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then ArtSerializado = True
                        Return True
                    Else
                        If Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                            Return True
                        End If
                        Return False
                    End If
                Case "3"
                    ' Case "3" tracks only IMEI, so the serial column is ignored here.
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then ArtIMEI = True
                        Return True
                    Else
                        If Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                            Return True
                        End If
                        Return False
                    End If

                ' Any other sale case tracks neither flag, so only the existing-line check and the
                ' weighable rule apply.
                Case Else
                    If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                        Return True
                    Else
                        If Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
            End Select

        Else
            '----Se agrupara tambien los articulos serializados
            Select Case Globales.CasoVentaArticulo
                ' In grouping mode the flags are still reported, but they no longer force a new
                ' line. Sale cases other than "1" to "3" set no flag.
                Case "1"
                    If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Or DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then
                        If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then ArtSerializado = True
                        If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then ArtIMEI = True
                    End If
                Case "2"
                    If DsArticulo.Tables(0).Rows(0).Item("serial").toupper = "SI" Then ArtSerializado = True
                Case "3"
                    If DsArticulo.Tables(0).Rows(0).Item("HasImei") = True Then ArtIMEI = True
            End Select
            '-----
            If Not Existe(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                Return True
            Else
                If Not Globales.ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If


    End Function

    ''' <summary>
    ''' Searches the current invoice lines in DatosFactura's LINE table for a row that matches the
    ''' article and the given filters. Returns True on the first match that is not in the Deleted
    ''' state.
    ''' </summary>
    Public Function Existe(ByVal IdArticulo As String, Optional ByVal Almacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaPrecio As String = "", Optional ByVal UndMed As String = "") As Boolean
        Dim Clave As String = ""

        Dim dr() As DataRow
        ' The filter is assembled as a DataTable.Select expression. For example, ("A1", "", "",
        ' "L1", "") gives "(CodArticulo = 'A1') and CodCombo = '' and CodigoListaPrecio = 'L1' ".
        Clave = String.Format("(CodArticulo = '{0}') ", IdArticulo)
        If Len(Trim(Almacen)) > 0 Then
            Clave += String.Format("And CodigoAlmacen = '{0}' ", Almacen)
        End If
        ' CodCombo is always part of the filter. An empty argument therefore matches only lines
        ' whose CodCombo is empty, unlike warehouse, price list and unit, which are skipped when
        ' blank.
        Clave += String.Format("and CodCombo = '{0}' ", CodCombo)
        If Len(Trim(CodListaPrecio)) > 0 Then
            Clave += String.Format("and CodigoListaPrecio = '{0}' ", CodListaPrecio)
        End If

        If Len(Trim(UndMed)) > 0 Then
            Clave += String.Format("and ArtUMVenta = '{0}' ", UndMed)
        End If
        dr = DatosFactura.Tables("LINE").Select(Clave)
        For Each r As DataRow In dr
            Dim i As Integer
            i = DatosFactura.Tables("LINE").Rows.IndexOf(r)
            ' Each match is mapped back to its table index, and rows marked Deleted are skipped,
            ' so removed lines never count as existing.
            If DatosFactura.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then Continue For
            Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Fills DatosArticulos for the given code. DatosArticuloRecalculoPromo serves as a one-article
    ''' cache, and GArtVerificado is set when the code matches that cache.
    ''' </summary>
    Private Sub ObtenerDatosArticulo(ByVal Codigo As String)

        If GRecalculoPromo Then
            If DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    ' During a promotion recalculation, the cached dataset is reused without a web
                    ' call only if both the article code and the current price list match.
                    If Codigo = DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodArticulo") And GCodListaPrecioActual = DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodigoListaPrecio") Then
                        DatosArticulos = DatosArticuloRecalculoPromo : GArtVerificado = True
                    Else
                        DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                        If DatosArticulos.Tables.Count > 0 Then
                            If DatosArticulos.Tables(0).Rows.Count > 0 Then
                                ' A fixed-price article is fetched again with the Bs price list,
                                ' replacing the result from the current list.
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

            ' Outside a recalculation, the data is always refreshed from the service. Only the
            ' article code is compared with the cache to mark it verified, not the price list.
            If DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    If Codigo = DatosArticuloRecalculoPromo.Tables(0).Rows(0).Item("CodArticulo") Then
                        GArtVerificado = True
                    End If
                End If
            End If
        End If
        ' Whatever was loaded becomes the cache for the next call, so consecutive lookups of the
        ' same article during a recalculation skip the service.
        DatosArticuloRecalculoPromo = DatosArticulos
    End Sub

    ''' <summary>
    ''' Settles the sale unit in UndMed and in the DatosArticulos row. Returns False only when the
    ''' user cancels the unit selection dialog, and True otherwise.
    ''' </summary>
    Private Function VerificarUnidadMedidaAlternativa(ByRef UndMed As String) As Boolean

        If Len(Trim(UndMed)) = 0 Then
            Dim ds As New DataSet
            ds = Ws.GetUnidadesMedidaByGrupoUM(DatosArticulos.Tables(0).Rows(0).Item("IDGrpUndMedida"))
            If ds.Tables.Count > 0 Then
                ' The user is asked to choose only when the article's unit group has more than one
                ' unit and PreguntarUndMedAgregar is on. In every other case the article's default
                ' UMVenta is used.
                If ds.Tables(0).Rows.Count > 1 Then
                    If ConfigPOS.PreguntarUndMedAgregar = True Then
                        ' DatosArticulos is a field passed ByRef, so SeleccionarUndMed can replace
                        ' it with a freshly fetched dataset. The UMVenta read next comes from that
                        ' result.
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
        Else
            ' An explicit unit that differs from the article's current one is looked up, and it
            ' overwrites UMVenta and FactorUM in the row so later price and quantity steps use the
            ' new factor.
            If UndMed <> DatosArticulos.Tables(0).Rows(0).Item("UMVenta") Then

                Dim ds As New DataSet

                ' PROFIT and SAP R3 look the unit up per article and store Id_UMProfit. Other ERPs
                ' look it up by unit code alone and store Id_UndMd.
                If ConfigPOS.TipoERP = "PROFIT" Or (ConfigPOS.TipoERP = "SAP" And ConfigPOS.SubTipoERP = "R3") Then
                    ds = Ws.GetUndMedidaByCodigoProfit(UndMed, Trim(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")))
                    DatosArticulos.Tables(0).Rows(0).Item("UMVenta") = ds.Tables(0).Rows(0).Item("Id_UMProfit")
                    DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = ds.Tables(0).Rows(0).Item("FactorUndMd")
                Else
                    ds = Ws.GetUndMedidaByCodigo(UndMed)
                    DatosArticulos.Tables(0).Rows(0).Item("UMVenta") = ds.Tables(0).Rows(0).Item("Id_UndMd")
                    DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = ds.Tables(0).Rows(0).Item("FactorUndMd")
                End If
                ' UndMed is rewritten with the stored identifier, so the caller gets the form kept
                ' in the row, not the value it passed in.
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Shows the alternative-unit dialog for the article in DsArticulo and writes the chosen unit
    ''' and factor into it. Returns True on a selection and False otherwise. Because DsArticulo is
    ''' ByRef, it may come back as a different dataset.
    ''' </summary>
    Private Function SeleccionarUndMed(ByRef DsArticulo As DataSet)
        Dim dr As DataRow
        Dim Clave As String

        ' PROFIT and SAP R3 key units as "CodArticulo-UMVenta", while other ERPs key them by the
        ' unit group id.
        If ConfigPOS.TipoERP = "PROFIT" Or (ConfigPOS.TipoERP = "SAP" And ConfigPOS.SubTipoERP = "R3") Then
            Clave = DsArticulo.Tables(0).Rows(0).Item("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0).Item("UMVenta")
        Else
            Clave = DsArticulo.Tables(0).Rows(0).Item("IDGrpUndMedida")
        End If

        Dim ds As New DataSet

        ds = Ws.GetUndMedidaDeVentaDefaultByCodigo(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"))
        Dim IDUnidadVenta As String

        ' If the default sale unit lookup yields no usable row, the exception path falls back to
        ' the article's own UMVenta.
        Try
            If ConfigPOS.TipoERP = "PROFIT" Or (ConfigPOS.TipoERP = "SAP" And ConfigPOS.SubTipoERP = "R3") Then
                IDUnidadVenta = DsArticulo.Tables(0).Rows(0).Item("CodArticulo") & "-" & DsArticulo.Tables(0).Rows(0).Item("UMVenta")
            Else
                IDUnidadVenta = ds.Tables(0).Rows(0).Item("UMVenta")
            End If
        Catch ex As System.Exception
            IDUnidadVenta = DsArticulo.Tables(0).Rows(0).Item("UMVenta")
        End Try


        Dim CodListaPrecio As String = ""
        CodListaPrecio = DsArticulo.Tables(0).Rows(0).Item("CodigoListaPrecio")

        ' dr is read only when the dialog returns 1, and any other result counts as cancelled.
        Select Case Frm_UndMedAltSelect2.Show(DsArticulo.Tables(0).Rows(0).Item("IDGrpUndMedida"), Clave, dr, IDUnidadVenta, CodListaPrecio)
            Case 1
                If ConfigPOS.TipoERP = "PROFIT" Or (ConfigPOS.TipoERP = "SAP" And ConfigPOS.SubTipoERP = "R3") Then
                    ' When the chosen unit differs from the default sale unit, the article is
                    ' fetched again for the same price list before the unit is written.
                    If dr.Item("Id_UndMd") <> IDUnidadVenta Then
                        DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodListaPrecio)
                    End If
                    DsArticulo.Tables(0).Rows(0).Item("UMVenta") = dr.Item("Id_UMProfit")
                Else
                    If dr.Item("Id_UndMd") <> IDUnidadVenta Then
                        DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArticulo.Tables(0).Rows(0).Item("CodArticulo"), CodListaPrecio)
                    End If
                    DsArticulo.Tables(0).Rows(0).Item("UMVenta") = dr.Item("Id_UndMd")
                End If

                DsArticulo.Tables(0).Rows(0).Item("FactorUM") = dr.Item("FactorUndMd")
                ' AcceptChanges commits the unit and factor edits as the row's current original
                ' values, so they are not left pending as modifications.
                DsArticulo.AcceptChanges()
                Return True
            Case Else
                Return False
        End Select

    End Function
    ''' <summary>
    ''' Clears the last-article picture first, then loads the repository image stretched to fit. Any
    ''' failure leaves the box empty instead of showing the previous article's image.
    ''' </summary>
    Public Sub CargarImagenRepositorio(ByVal CodArticulo As String)
        Try
            Me.PictBoxUltArticulo.Image = Nothing
            Me.PictBoxUltArticulo.SizeMode = PictureBoxSizeMode.StretchImage
            Me.PictBoxUltArticulo.Image = Globales.CargarImagenArticulo(CodArticulo)
        Catch
            Me.PictBoxUltArticulo.Image = Nothing
        End Try
    End Sub
End Class
