Imports DevComponents.DotNetBar
Imports QRCoder
Imports Newtonsoft.Json
Imports EVSAZA.Globales
Imports DevComponents.DotNetBar.Controls
Imports System.Management

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region
#Region "Metodos"
    Friend Sub ConsultarLineaCombo(Codigo As String)
        Dim Info As New DataSet
        ' Table 0 must hold at least one row, or the checks below throw.
        Info = Ws.ConsultarLineaCodigo(Codigo)
        EvaluarCombo = True
        '*=== Se Evalua el Combo colocado arriba para arranciar la busqueda de cada articulo.===*
        AumentaCantCombo = True
        Dim ItemPosition As Integer
        If Info.Tables(0).Rows(0)("PorExistencia") = True Then
            '*== Se evalua si el combo posee limitacion por existencia, en las siguientes lineas se traen las existencias del combo si no es porExistencia no debe recuperar data===*
            Dim CantCombo As Decimal = 0
            ' Apostrophes are doubled so codes that contain a quote still form a valid Select
            ' filter expression.
            Dim RowsCombo As DataRow() = DatosFactura.Tables("LINE").Select("CodArticulo = '" & Replace(Codigo, "'", "''") & "' And CodigoAlmacen = '" & Replace(Almacen.CodigoAlmacen, "'", "''") & "'")
            If RowsCombo.Length > 0 Then
                ' If several invoice lines match this combo and warehouse, only the last one's
                ' quantity is kept.
                For Each row As DataRow In RowsCombo
                    Dim rowIndex As Integer = DatosFactura.Tables("LINE").Rows.IndexOf(row)
                    CantCombo = DatosFactura.Tables("LINE").Rows(rowIndex)("Cantidad")
                Next
            End If
            ' Refuses when stock is zero or one more unit would exceed it; e.g. stock 3 with 3
            ' already invoiced gives 4 > 3, so it is blocked.
            If DatosArticulos.Tables(1).Rows(0)("Existencia") <= 0 Or CantCombo + 1 > DatosArticulos.Tables(1).Rows(0)("Existencia") Then
                EvaluarCombo = False
                AumentaCantCombo = False
                FrmMensaje_SoloAceptar.Show("Existencia del combo agotada", "Información del Sistema")
                txt_barra.Focus()
                Exit Sub
            End If
        End If
        ' The flags are reset before leaving so later entries are not treated as combo lines.
        If Info.Tables(0).Rows(0)("inactivo") = True Then
            '*== Se verifica si el combo esta inactivo.
            EvaluarCombo = False
            AumentaCantCombo = False
            FrmMensaje_SoloAceptar.Show("Combo inactivo favor verificar.", "Información del Sistema")
            txt_barra.Focus()
            Exit Sub
        End If
        ItemPosition = -1
        '*== Si el combo se encuentra activo y se pudo recuperar la informacion, se procede a agregar cada linea del combo a la factura.===*
        For i = Info.Tables(1).Rows.Count - 1 To 0 Step -1
            '*== Este proceso que se describe en el ciclo FOR, recorre cada linea de articulo del combo en la tabla de KLK.CuerpoCombo_VW
            AgregarComboFactura(Info.Tables(1).Rows(i)("CodProducto"), Info.Tables(1).Rows(i)("PrecioComboDolares"), Almacen.CodigoAlmacen, Info.Tables(1).Rows(i)("CodUbicacion"), Codigo, Info.Tables(1).Rows(i)("Cantidad"), Info.Tables(1).Rows(i)("CodListaArtAlt"), ItemPosition)
            ' Clearing this after the first pass means only the first line added sees
            ' AumentaCantCombo set.
            AumentaCantCombo = False
        Next
        EvaluarCombo = False
        AumentaCantCombo = False
        ' Any error from the display is swallowed so the invoice lines already added are kept.
        Try
            '*=== Para el visor del combo, se debe de evaluar si el visor exite ya que se puede importar el codigo desde FrmInterno y en ese caso, no existe visor y da error al llamarlo===*
            If Frm_Visor.Created Then
                Frm_Visor.Mostrar(RemCurSymbol(txt_total.Text), RemCurSymbol(Txt_TotalUSD.Text), Info.Tables(0).Rows(0)("CodCombo"), Info.Tables(0).Rows(0)("NombreCombo"), Info.Tables(0).Rows(0)("PrecioComboBolivares"), ItemPosition, "")
            End If
        Catch ex As Exception
            'No Existe visor
        End Try

    End Sub
#End Region

End Class
