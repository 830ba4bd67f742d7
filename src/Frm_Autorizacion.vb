''' <summary>
''' Supervisor authorisation for an action the user's own rights do not cover. The caller sets Caso
''' (with PermisoSolicitado for a payment method), lbl_Permiso and, for a line edit, Fila, shows the
''' form modally and then reads the grant from Globales: Autorizado, or Autoriz for FACTURAR
''' NEGATIVO and AUTORIZAR PROMOCION FORMA PAGO, or AutorizaCantMax for FACTURAR CANTIDAD LIMITE.
''' The supervisor's name is left in NombreAutorizado and his data in DatosSuperv.
''' </summary>
Public Class Frm_Autorizacion
    Public Caso As String = ""
    Public PermisoSolicitado As String = ""
    Public Fila As Integer

    ''' <summary>
    ''' The FRONT right the supervisor must hold: the one the caller checked for the user. A Caso
    ''' whose caller checks none needs only the supervisor's AutorizaTransFront flag.
    ''' </summary>
    Private Function PermisoCaso() As String
        If PermisoSolicitado <> "" Then Return PermisoSolicitado
        Select Case Caso
            Case "ABRIR GAVETA" : Return "FRONT_AbrirGaveta"
            Case "AMPLIAR_FONDO_DE_CAJA" : Return "FRONT_Ampliar_Fondo_de_Caja"
            Case "ANULAEGRESO" : Return "FRONT_AnularEgreso"
            Case "ANULAR MERCHANT" : Return "FRONT_AnularTransaccionMerchant"
            Case "APLICAR DESCUENTO" : Return "FRONT_AplicarDescuento"
            Case "AUTORIZAR PAGO MOVIL REFERENCIA DUPLICADA" : Return "FRONT_Aprobación_Pago_móvil"
            Case "AUTORIZAR PROMOCION FORMA PAGO" : Return "FRONT_AutorizaPromoFormaPago"
            Case "BUSCAR PRODUCTO MAIN" : Return "FRONT_BuscarProductoMain"
            Case "CAMBIAR AGENTE RETENCION" : Return "FRONT_CambioAgenteRetencion"
            Case "CAMBIAR ALMACEN" : Return "FRONT_CambioAlmacen"
            Case "CAMBIAR CLIENTE A CREDITO" : Return "FRONT_CambioClienteACredito"
            Case "CAMBIAR REPARTIDOR" : Return "FRONT_CambiarRepartidor"
            Case "CAMBIAR TASA CONTABILIZACION" : Return "FRONT_CambiarTasaCambioEnFechaContabilizacion"
            Case "CAMBIAR VENDEDOR" : Return "FRONT_CambiarVendedor"
            Case "CAMBIAR_LISTA_PRECIO" : Return "FRONT_CambiarListaPrecio"
            Case "CAMBIAR_UNIDADMEDIDA" : Return "FRONT_CambiarUnidad_Medida_Venta"
            Case "CANCELAR VENTA" : Return "FRONT_CancelarVenta"
            Case "CARGAR ANTICIPO" : Return "FRONT_Cargar_AnticipoCliente"
            Case "CARGAR RETENCION" : Return "FRONT_CargarRetencion"
            Case "CASHBACK FIDELIZACION" : Return "FRONT_CashBackFidelizacion"
            Case "COBRO FACTURA CREDITO" : Return "FRONT_CobrarFacturaCredito"
            Case "CONSULTAR PRECIO" : Return "FRONT_ConsultarPrecio"
            Case "CONSULTAR SALDO GIFT CARD" : Return "FRONT_ConsultarSaldoGiftCard"
            Case "CONSULTAR SALDO WALLET" : Return "FRONT_ConsultarSaldoWallet"
            Case "COPIAR FACTURA" : Return "FRONT_AutorizaCopiarFactura"
            Case "CORTE X" : Return "FRONT_CerrarCaja_X"
            Case "CORTE Z" : Return "FRONT_CerrarCaja"
            Case "DEVOLVER A ALMACEN GARANTIA" : Return "FRONT_Devolver_Almacen_Garantia"
            Case "EDITAR CANTIDAD", "EDITAR CANTIDADNC", "EDITAR CANTIDAD NOTA DEBITO" : Return "FRONT_ModificarCantidad"
            Case "EDITAR PRECIO" : Return "FRONT_ModificarPrecio"
            Case "EDITAR_CLIENTE" : Return "FRONT_Editar_Cliente"
            Case "EGRESO CAJA" : Return "FRONT_Egresos"
            Case "ELIMINA COBRO MERCHANT" : Return "FRONT_EliminarLineaCobroMerchant"
            Case "ELIMINAR CASHBACK FIDELIZACION" : Return "FRONT_CancelarPagosCashBack"
            Case "ELIMINAR LINEA FRONT" : Return "FRONT_BorrarLinea"
            Case "ELIMINAR VUELTOS COBRO" : Return "FRONT_EliminarVueltoEnCobro"
            Case "FACTURA EN ESPERA" : Return "FRONT_ColocarVentaenEspera"
            Case "FACTURACREDITO" : Return "FRONT_FacturaCredito"
            Case "FACTURAR CANTIDAD LIMITE" : Return "FRONT_FacturarCantidadLimiteSinAutorizar"
            Case "FACTURAR EXEDENTE CREDITO" : Return "FRONT_Autoriza_ExedenteCreditoCliente"
            Case "FACTURAR EXHIBICION" : Return "FRONT_Permitir_VentaArticuloExhibicion"
            Case "FACTURAR NEGATIVO" : Return "FRONT_FacturarNegativo"
            Case "FECHA CONTABILIZACION" : Return "FRONT_CambiarFechaContabilizacion"
            Case "FIDELIZACION" : Return "FRONT_Fidelizacion"
            Case "GENERACONTIGENCIA" : Return "FRONT_contingencia"
            Case "GENERAR COTIZACION" : Return "FRONT_Cotizacion"
            Case "GENERAR NOTA DE ENTREGA" : Return "FRONT_NotaDeEntrega"
            Case "LOTE VENCIDO" : Return "FRONT_PermitirVentaLoteVencido"
            Case "MARCAESPERA" : Return "FRONT_MarcaEspera"
            Case "NOTA DE CREDITO" : Return "FRONT_NotadeCredito"
            Case "NOTA DE DEBITO" : Return "FRONT_NotadeDebito"
            Case "OPCIONES MERCHANT" : Return "FRONT_OpcionesMerchant"
            Case "OPCIONES SITEF" : Return "FRONT_OpcionesSitef"
            Case "PASE A BOVEDA" : Return "FRONT_PaseaBoveda"
            Case "RECUPERAR COTIZACION" : Return "FRONT_Recuperar_Cotizacion"
            Case "RECUPERAR NOTA DE ENTREGA" : Return "FRONT_Recuperar_Nota_de_Entrega"
            Case "REIMPRIMIR" : Return "FRONT_Reimprimir"
            Case "TasaAlterna" : Return "FRONT_Tasa_alterna"
            Case "TOKEN PUNTOS FIDELIDAD" : Return "FRONT_PuntosFidelidad"
        End Select
        Return ""
    End Function

    Private Sub ValidarClave()
        If Txt_con.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe introducir la contraseña", "Información de sistema")
            Txt_con.Focus()
            Exit Sub
        End If

        ' Globales.Encripta is applied to the typed password both for the lookup and for the
        ' comparison, as at the login.
        Dim Clave As String = Encripta(Txt_con.Text)
        Dim result As DataSet = Ws.Login(Clave)
        Dim Motivo As String = ""
        Dim Superv As DataRow = Nothing
        If result.Tables.Count = 0 OrElse result.Tables(0).Rows.Count = 0 Then
            Motivo = "Usuario incorrecto"
        Else
            Superv = result.Tables(0).Rows(0)
            If Superv("Password1") <> Clave Then
                Motivo = "Contraseña incorrecta"
            ElseIf Superv("Bloqueado") = True Then
                Motivo = "El usuario se encuentra bloqueado, por favor contacte al administrador del sistema"
            ElseIf Superv("AutorizaTransFront") = False Then
                Motivo = "El usuario no posee privilegios para autorizar esta transacción"
            ElseIf PermisoCaso() <> "" AndAlso Not Ws.HasAccessFRONT(Superv("Id_Usuario"), PermisoCaso()) Then
                Motivo = "No posee privilegios para realizar esta acción"
            End If
        End If

        ' A refusal closes the form with nothing granted, so the caller reads False.
        If Motivo <> "" Then
            FrmMensaje_SoloAceptar.Show(Motivo, "Información de sistema")
            Me.Close()
            Exit Sub
        End If

        NombreAutorizado = Superv("Nombre")
        DatosSuperv = Ws.DataUserLogin(Clave)
        Select Case Caso
            Case "FACTURAR NEGATIVO", "AUTORIZAR PROMOCION FORMA PAGO"
                Autoriz = True
            Case "FACTURAR CANTIDAD LIMITE"
                AutorizaCantMax = True
            Case "GUARDARFACTURA"
                ' The manual and contingency invoices are saved by Frm_SelcNumCorrelativo once
                ' their number is typed.
                PedirNumeroFactura("FACTURAMANUAL", "Factura Manual N°")
            Case "FACTURACONTINGENCIA"
                PedirNumeroFactura("FACTURACONTINGENCIA", "Factura Contingencia N°")
            Case Else
                Autorizado = True
        End Select
        Me.Close()
    End Sub

    Private Sub PedirNumeroFactura(CasoNumero As String, Etiqueta As String)
        Dim Frm As New Frm_SelcNumCorrelativo
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = CasoNumero
        Frm.Text = "Ingrese N° Factura"
        Frm.txt_filtro.MaxLength = 15
        Frm.Lbl_nombre.Text = "Factura"
        Frm.Label1.Text = Etiqueta
        Frm.txt_filtro.Enabled = True
        Frm.txt_filtro.Text = ""
        Frm.Fila = 1
        Frm.Show()
        Frm.TopMost = True
        Frm.BringToFront()
    End Sub

    Private Sub Frm_Autorizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' Only a grant made while this form is open counts.
        Select Case Caso
            Case "FACTURAR NEGATIVO", "AUTORIZAR PROMOCION FORMA PAGO"
                Autoriz = False
            Case "FACTURAR CANTIDAD LIMITE"
                AutorizaCantMax = False
            Case Else
                Autorizado = False
        End Select
        Txt_con.Focus()
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so F2 and Esc reach this handler from any focused control. A disabled
    ''' Cancelar ignores Esc.
    ''' </summary>
    Private Sub Frm_Autorizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_con_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_con.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ValidarClave()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default instance is disposed on closing, so the next caller gets a fresh form with an
    ''' empty Caso and PermisoSolicitado and Created False.
    ''' </summary>
    Private Sub Frm_Autorizacion_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.TopMost = False
        Me.Dispose()
    End Sub
End Class
