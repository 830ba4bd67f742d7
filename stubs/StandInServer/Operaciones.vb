' Handlers of the stand-in services' operations (see Servidor.vb), each named as the operation
' (or <Servicio>_<Operación> where two services share a name) and taking its parameters. They work on
' the tables of Datos.vb. This file holds the start path: sign-in, the register's configuration,
' the opening of the register and its float.
Imports System.Reflection

Partial Public NotInheritable Class Operaciones
    ' The type the running operation returns, for answers made of the proxy's own classes.
    Private Shared Respuesta As Type

    Public Shared Function Ejecutar(metodo As MethodInfo, args() As Object) As Object
        Dim f As BindingFlags = BindingFlags.Public Or BindingFlags.Static
        Dim h As MethodInfo = If(GetType(Operaciones).GetMethod(metodo.DeclaringType.Name & "_" & metodo.Name, f), GetType(Operaciones).GetMethod(metodo.Name, f))
        If h Is Nothing Then Throw New NotImplementedException("El servidor de prueba no atiende " & metodo.DeclaringType.Name & "." & metodo.Name)
        Respuesta = metodo.ReturnType
        Return h.Invoke(Nothing, args)
    End Function

#Region "Sesión y usuarios"
    ' The user whose password, as Globales.Encripta stores it, is Pass. Password2 holds the user's
    ' former password: the service still knows the user by it, and the program then refuses it.
    Private Shared Function Usuario(Pass As String) As DataRow
        If String.IsNullOrEmpty(Pass) Then Return Nothing
        Return If(Fila("Usuarios", "Password1", Pass), Fila("Usuarios", "Password2", Pass))
    End Function

    Public Shared Function GetToken(Pass As String) As String
        Dim u As DataRow = Usuario(Pass)
        If u Is Nothing Then Return ""
        Dim token As String = Guid.NewGuid().ToString("N")
        Agregar("Tokens", "Token", token, "Id_Usuario", u("Id_Usuario"), "Fecha", Now)
        Guardar()
        Return token
    End Function

    Public Shared Function Login(Pass As String) As DataSet
        Dim u As DataRow = Usuario(Pass)
        Return Conjunto(Tabla("Usuarios", If(u Is Nothing, {}, {u})))
    End Function

    Public Shared Function DataUserLogin(Pass As String) As DataSet
        Return Login(Pass)
    End Function

    Public Shared Function HasAccessFRONT(UserID As String, Window As String) As Boolean
        Return Fila("Accesos", "Id_Usuario", UserID, "Ventana", Window) IsNot Nothing
    End Function

    Public Shared Function CreateAuditoria(IdUsuario As String, Fecha As Date, Modulo As String, Accion As String, TipoAccion As String, AprobadoPor As String) As String
        Agregar("Auditoria", "IdUsuario", IdUsuario, "Fecha", Fecha, "Modulo", Modulo, "Accion", Accion, "TipoAccion", TipoAccion, "AprobadoPor", AprobadoPor)
        Guardar()
        Return "0"
    End Function

    Public Shared Function GetFechaServidor() As Date
        Return Now
    End Function
#End Region

#Region "Configuración de la tienda y la caja"
    Public Shared Function GetCajaSelect(CodCaja As String) As DataSet
        Return Consulta("Cajas", "CodCaja", CodCaja)
    End Function

    Public Shared Function GetConfiguracionSitefByCaja(CodCaja As String) As DataSet
        Return Consulta("ConfigSitef", "CodCaja", CodCaja)
    End Function

    Public Shared Function GetConfiguracionInstaPagoByCaja(CodCaja As String) As DataSet
        Return Consulta("ConfigInstaPago", "CodCaja", CodCaja)
    End Function

    Public Shared Function GetParametrizacionSelectAll() As DataSet
        Return Tablas("Principal", "Almacen", "Sucursal", "ConfigCamposAdicionales", "ConfigRFID")
    End Function

    Public Shared Function GetInfoAppPOS(Caso As String) As DataSet
        Return Consulta("InfoAppPOS", "Caso", Caso)
    End Function

    Public Shared Function GetCamposAdicionalFactElectronica() As DataSet
        Return Tablas("CamposAdicionalesFECabecera", "CamposAdicionalesFEDetalle")
    End Function

    Public Shared Function Get_ParametrizacionImpresoraFiscal() As DataTable
        Return Db.Tables("ImpresoraFiscal").Copy()
    End Function

    Public Shared Function CargarEmpresa() As DataSet
        Return Tablas("Empresa")
    End Function

    Public Shared Function Get_ParametrizacionTickera() As DataSet
        Return Tablas("Tickera")
    End Function

    Public Shared Function GetParametrizacionBalanzasSelectByCodigo(CodModelo As String) As DataSet
        Return Consulta("Balanzas", "CodModeloBalanza", CodModelo)
    End Function

    Public Shared Function GetMonedasTiendaAll() As DataSet
        Return Tablas("Monedas")
    End Function
#End Region

#Region "Apertura de caja"
    ' AperturaCaja holds one row per opening of a register; AperturaCajaUser one per cashier's turn
    ' in it (with the opening's data), open until the cashier's count (Arqueado).
    Public Shared Function GetNextAperturaCajaNumberNew(CodCaja As String) As String
        Return Siguiente("AperturaCaja", CodCaja)
    End Function

    Public Shared Function VerificaNextAperturaCajaNumberDisponible(CodApertura As String) As Boolean
        Return Fila("AperturaCaja", "CodApertura", CodApertura) Is Nothing
    End Function

    Public Shared Function GetApertura_VerifyCajaAbierta(CodCaja As String) As String
        Dim a As DataRow = Fila("AperturaCaja", "CodCaja", CodCaja, "Cerrada", False)
        Return If(a Is Nothing, "", CStr(a("CodApertura")))
    End Function

    ' How many cashiers' turns the opening has had.
    Public Shared Function GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura As String) As String
        Return Filas("AperturaCajaUser", "CodApertura", CodApertura).Length.ToString()
    End Function

    ' The opening with its open turn; with none open, its last turn with no cashier.
    Public Shared Function GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura As String) As DataSet
        Dim t As DataTable = Tabla("AperturaCajaUser", Filas("AperturaCajaUser", "CodApertura", CodApertura, "Arqueado", False))
        Dim a As DataRow = Fila("AperturaCaja", "CodApertura", CodApertura)
        If t.Rows.Count = 0 AndAlso a IsNot Nothing Then
            Dim turnos = Filas("AperturaCajaUser", "CodApertura", CodApertura)
            Dim r As DataRow = t.NewRow()
            Copiar(a, r)
            Asignar(r, "CodigoVendedorPOS", "", "NombreVendedorPOS", "", "CodigoVendedorSAP", "", "NombreVendedorSAP", "",
                    "Orden", turnos.Select(Function(u) CInt(u("Orden"))).DefaultIfEmpty(0).Max(),
                    "NroTurno", turnos.Select(Function(u) CInt(u("NroTurno"))).DefaultIfEmpty(0).Max(), "Arqueado", True)
            t.Rows.Add(r)
            t.AcceptChanges()
        End If
        Return Conjunto(t)
    End Function

    ' The cashier's turns, open (Cerrado False) or counted, in openings not yet closed.
    Public Shared Function AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS As String, Cerrado As Boolean) As DataSet
        Return Conjunto(Tabla("AperturaCajaUser", Filas("AperturaCajaUser", "CodigoVendedorPOS", CodigoVendedorPOS, "Arqueado", Cerrado).
            Where(Function(u) Fila("AperturaCaja", "CodApertura", u("CodApertura"), "Cerrada", False) IsNot Nothing)))
    End Function

    ' Whether the opening already has an X count.
    Public Shared Function NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura As String, CodCaja As String) As Boolean
        Return Filas("CortesX", "CodApertura", CodApertura, "CodCaja", CodCaja).Length > 0
    End Function

    Public Shared Function CreateUpdateAperturaCaja(CodApertura As String, CodCaja As String, NomCaja As String, MontoApertura As Decimal, CodigoVendedorSAP As String, NombreVendedorSAP As String, CodigoVendedorPOS As String, NombreVendedorPOS As String, Usuario As String, Orden As Integer, NroTurno As Integer) As String
        Dim a As DataRow = Fila("AperturaCaja", "CodApertura", CodApertura)
        If a Is Nothing Then
            If GetApertura_VerifyCajaAbierta(CodCaja) <> "" Then Throw New InvalidOperationException("La caja " & CodCaja & " ya tiene una apertura abierta")
            a = Agregar("AperturaCaja", "CodApertura", CodApertura, "FechaApertura", Now)
            Consumir("AperturaCaja", CodCaja, CodApertura)
        End If
        Asignar(a, "CodCaja", CodCaja, "NomCaja", NomCaja, "MontoApertura", MontoApertura, "Usuario", Usuario)
        Dim u As DataRow = If(Fila("AperturaCajaUser", "CodApertura", CodApertura, "CodigoVendedorPOS", CodigoVendedorPOS, "Arqueado", False), Agregar("AperturaCajaUser"))
        Copiar(a, u)
        Asignar(u, "CodigoVendedorSAP", CodigoVendedorSAP, "NombreVendedorSAP", NombreVendedorSAP, "CodigoVendedorPOS", CodigoVendedorPOS,
                "NombreVendedorPOS", NombreVendedorPOS, "Orden", Orden, "NroTurno", NroTurno, "FechaAsignacion", Now)
        Guardar()
        Return "0"
    End Function

    ' A new cashier's turn in an open register.
    Public Shared Function CreateUpdateAperturaCajaUser(CodApertura As String, CodigoVendedorPOS As String, NombreVendedorPOS As String, NroTurno As Integer) As String
        Dim a As DataRow = Fila("AperturaCaja", "CodApertura", CodApertura, "Cerrada", False)
        If a Is Nothing Then Throw New InvalidOperationException("No hay una apertura abierta " & CodApertura)
        Dim v As DataRow = Fila("Usuarios", "Id_Usuario", CodigoVendedorPOS)
        Dim u As DataRow = Agregar("AperturaCajaUser")
        Copiar(a, u)
        Asignar(u, "CodigoVendedorSAP", v?("CodVenSap"), "NombreVendedorSAP", v?("NomVenSap"), "CodigoVendedorPOS", CodigoVendedorPOS, "NombreVendedorPOS", NombreVendedorPOS,
                "Orden", Filas("AperturaCajaUser", "CodApertura", CodApertura).Select(Function(x) CInt(x("Orden"))).Max() + 1,
                "NroTurno", NroTurno, "MontoApertura", 0D, "FechaAsignacion", Now)
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Fondo de caja"
    Public Shared Function GetNextNumberFDC(CodCaja As String) As String
        Return Siguiente("FondoCaja", CodCaja)
    End Function

    ' The float of a cashier's turn: header (HDR) and a line per currency (LINE).
    Public Shared Function GetFondoDeCaja(CodCaja As String, CodApertuara As String, CodVendedorPOS As String) As DataSet
        Dim h = Filas("FondoCajaHDR", "CodCaja", CodCaja, "CodApertura", CodApertuara, "CodVendedorPOS", CodVendedorPOS)
        Dim l = Db.Tables("FondoCajaLINE").Rows.Cast(Of DataRow)().Where(Function(r) h.Any(Function(x) x("NroFDC").Equals(r("NroFDC"))))
        Return Conjunto(Tabla("HDR", h, "FondoCajaHDR"), Tabla("LINE", l, "FondoCajaLINE"))
    End Function

    ' Saves a float (the opening's or an increase); the floats of the cashier's turn add up to its opening amount.
    Public Shared Function CreateUpdateFondoDeCaja(DatosFDC As DataSet) As String
        For Each h As DataRow In DatosFDC.Tables("HDR").Rows
            Dim nro As String = h("NroFDC")
            Dim r As DataRow = Fila("FondoCajaHDR", "NroFDC", nro)
            If r Is Nothing Then
                r = Agregar("FondoCajaHDR")
                Consumir("FondoCaja", h("CodCaja"), nro)
            End If
            Copiar(h, r)
            For Each l As DataRow In Filas("FondoCajaLINE", "NroFDC", nro)
                l.Delete()
            Next
            For Each l As DataRow In DatosFDC.Tables("LINE").Rows
                If nro.Equals(Convert.ToString(l("NroFDC"))) Then Copiar(l, Agregar("FondoCajaLINE"))
            Next
            Dim u As DataRow = Fila("AperturaCajaUser", "CodApertura", h("CodApertura"), "CodigoVendedorPOS", h("CodVendedorPOS"), "Arqueado", False)
            If u IsNot Nothing Then u("MontoApertura") = Filas("FondoCajaHDR", "CodApertura", h("CodApertura"), "CodVendedorPOS", h("CodVendedorPOS"), "NroTurno", h("NroTurno")).Sum(Function(x) CDec(x("MontoApertura")))
        Next
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Avisos al abrirse la pantalla principal"
    ' Delivery notes not yet invoiced from an earlier month (and not yet reported).
    Public Shared Function GetNotaDeEntregaPorFacturarPeriodosAnteriores() As Integer
        Dim mes As New Date(Today.Year, Today.Month, 1)
        Return Filas("NotasEntrega", "Facturada", False, "Enviado", False).Count(Function(n) CDate(n("Fecha")) < mes)
    End Function

    ' Delivery notes not yet invoiced after 48 hours.
    Public Shared Function GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio() As Integer
        Return Filas("NotasEntrega", "Facturada", False).Count(Function(n) CDate(n("Fecha")) <= Now.AddHours(-48))
    End Function

    Public Shared Function GetCantidadCombosyPromocionesActivas() As Integer
        Return Filas("Promociones", "Activa", True).Count(Function(p) CDate(p("FechaInicio")) <= Now AndAlso Today <= CDate(p("FechaFin")))
    End Function
#End Region

#Region "Actualización de la copia local (StandAloneUpdateService)"
    ' The stand-in runs no SQL: it keeps the control table of the scripts the program sends.
    Public Shared Function AsegurarTablaControl() As Boolean
        Return Db.Tables.Contains("ControlScripts")
    End Function

    Public Shared Function ObtenerUltimoScriptEjecutado() As Integer
        Return Db.Tables("ControlScripts").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("Numero"))).DefaultIfEmpty(0).Max()
    End Function

    Public Shared Function ObtenerScriptsEjecutados() As Integer()
        Return Db.Tables("ControlScripts").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("Numero"))).ToArray()
    End Function

    Public Shared Function EjecutarScript(scriptNumber As Integer, scriptName As String, scriptContent As String) As Object
        Dim res As Object = Activator.CreateInstance(Respuesta)
        res.ScriptNumber = scriptNumber
        res.Success = Fila("ControlScripts", "Numero", scriptNumber) Is Nothing
        If res.Success Then
            Agregar("ControlScripts", "Numero", scriptNumber, "Nombre", scriptName, "Contenido", scriptContent, "Fecha", Now)
            Guardar()
            res.Message = "Script " & scriptName & " registrado"
        Else
            res.ErrorMessage = "El script " & scriptNumber & " ya fue ejecutado"
        End If
        Return res
    End Function
#End Region
End Class
