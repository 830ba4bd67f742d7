' Gives callers one method per remote operation and sends each one through EjecutarConFallback
' instead of calling a service object directly. Every method builds two lambdas with identical
' argument lists: the first calls Globales.Ws and the second calls Globales.WsSTDA. Each method
' also tags the call as TipoOperacion.Lectura or TipoOperacion.Escritura and passes its own name
' through NameOf. Which delegate runs, and when, is decided inside EjecutarConFallback, not here.
' The methods keep no state of their own beyond those globals, and no method here calls another.
' The type argument given to EjecutarConFallback is the method's return type, so both lambdas of a
' pair must return that type.
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Partial Public Class WSProxySTDA
    Implements IDisposable


    ''' <summary>
    ''' Forwards the DataSet and the five scalar arguments, in signature order, to
    ''' CreateUpdateCotizacion on the service that EjecutarConFallback invokes. The result is
    ''' whatever EjecutarConFallback yields as a String. NumDocAnt, CodCajaAnt and CodAperturaAnt
    ''' are passed through as given, so any link between them and NuevoDocumento is handled by the
    ''' service, not by this method.
    ''' </summary>
    Public Function CreateUpdateCotizacion(DatosCotizacion As DataSet, ContabilizarFecha As Boolean, NuevoDocumento As Boolean, NumDocAnt As String, CodCajaAnt As String, CodAperturaAnt As String) As String

        ' Tagged Escritura. Both lambdas close over the same parameters, so if both run they
        ' receive the same DataSet reference and the same scalar values, not copies made here.
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
             Function() As String
                 ' First delegate, bound to Globales.Ws. Its argument list must stay identical to
                 ' the one in the second delegate, or the two services would receive different
                 ' requests for one logical call.
                 Return Globales.Ws.CreateUpdateCotizacion(DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt)
             End Function,
             Function() As String
                 ' Second delegate, bound to Globales.WsSTDA. This is the only place that reaches
                 ' that service for this operation, so a new parameter has to be added here as
                 ' well as above.
                 Return Globales.WsSTDA.CreateUpdateCotizacion(DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt)
             End Function,
            NameOf(WSProxySTDA.CreateUpdateCotizacion)
        )
    End Function

    ''' <summary>
    ''' Writes with four positional arguments. Status is the only non-String one, so a mix-up among
    ''' NumDoc, CodCaja and CodApertura still compiles. Callers must keep this method's order of
    ''' NumDoc, then CodCaja, then CodApertura.
    ''' </summary>
    Public Function UpdateCotizacionEnviadaCorreo(NumDoc As String, CodCaja As String, CodApertura As String, Status As Boolean) As String
        ' Typed Of String because both service methods return String. Changing the return type of
        ' one service method means changing this type argument and the signature together.
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
             Function() As String
                 Return Globales.Ws.UpdateCotizacionEnviadaCorreo(NumDoc, CodCaja, CodApertura, Status)
             End Function,
             Function() As String
                 Return Globales.WsSTDA.UpdateCotizacionEnviadaCorreo(NumDoc, CodCaja, CodApertura, Status)
             End Function,
            NameOf(WSProxySTDA.UpdateCotizacionEnviadaCorreo)
        )
    End Function

    ''' <summary>
    ''' Read returning a DataSet. CodApertuara is forwarded as the second positional argument of
    ''' GetFondoDeCaja, so only its position matters to the service, not its spelling here.
    ''' </summary>
    Public Function GetFondoDeCaja(CodCaja As String, CodApertuara As String, CodVendedorPOS As String) As DataSet
        ' The Lectura tag, the two delegates and the name are everything EjecutarConFallback
        ' receives for this call. Any difference in how it treats reads and writes comes from this
        ' tag alone.
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetFondoDeCaja(CodCaja, CodApertuara, CodVendedorPOS)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetFondoDeCaja(CodCaja, CodApertuara, CodVendedorPOS)
             End Function,
            NameOf(WSProxySTDA.GetFondoDeCaja)
        )
    End Function

    ''' <summary>
    ''' Returns the next number as a String but is tagged Lectura, not Escritura. Nothing in this
    ''' method reserves or stores the number; it only relays what the service returns.
    ''' </summary>
    Public Function GetNextNumberFDC(CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
             Function() As String
                 Return Globales.Ws.GetNextNumberFDC(CodCaja)
             End Function,
             Function() As String
                 Return Globales.WsSTDA.GetNextNumberFDC(CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetNextNumberFDC)
        )
    End Function

    ''' <summary>
    ''' Sends the whole DatosFDC DataSet in one write, so the table layout the service expects must
    ''' be built by the caller before this call.
    ''' </summary>
    Public Function CreateUpdateFondoDeCaja(DatosFDC As DataSet) As String
        ' Tagged Escritura, like every other CreateUpdate method in this class.
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.CreateUpdateFondoDeCaja(DatosFDC)
            End Function,
            Function() As String
                Return Globales.WsSTDA.CreateUpdateFondoDeCaja(DatosFDC)
            End Function,
           NameOf(WSProxySTDA.CreateUpdateFondoDeCaja)
       )
    End Function

    ''' <summary>
    ''' Takes only CodApertura and CodVendedorPOS, with no CodCaja, unlike GetFondoDeCaja. Both
    ''' service calls receive exactly these two values in this order.
    ''' </summary>
    Public Function GetTotalFondoCajaByCodApertura(CodApertura As String, CodVendedorPOS As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 ' The call is split over two lines, but the argument order is the same as in the
                 ' second delegate below.
                 Return Globales.Ws.GetTotalFondoCajaByCodApertura(CodApertura,
                                                                   CodVendedorPOS)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetTotalFondoCajaByCodApertura(CodApertura,
                                                                       CodVendedorPOS)
             End Function,
            NameOf(WSProxySTDA.GetTotalFondoCajaByCodApertura)
        )
    End Function

    ''' <summary>
    ''' Has no parameters, so the two lambdas differ only in the target service. The closures
    ''' capture nothing from the method.
    ''' </summary>
    Public Function GetTipoEgresoAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() As DataSet
                Return Globales.Ws.GetTipoEgresoAll()
            End Function,
            Function() As DataSet
                Return Globales.WsSTDA.GetTipoEgresoAll()
            End Function,
            NameOf(WSProxySTDA.GetTipoEgresoAll)
        )
    End Function

    ''' <summary>
    ''' Returns its correlative inside a DataSet, whereas GetNextNumberFDC and
    ''' GetNextAperturaCajaNumberNew return a String. Callers must read this value from the returned
    ''' tables.
    ''' </summary>
    Public Function GetEgresoCorrelativo(CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetEgresoCorrelativo(CodCaja)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetEgresoCorrelativo(CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetEgresoCorrelativo)
        )
    End Function

    ''' <summary>
    ''' Forwards eighteen parameters by position. Several neighbours share a type: Monto and
    ''' MontoUsd are Decimal, TasaUSD, TasaEUR and TasaCOP are Decimal, and CodTipoEgreso,
    ''' TipoEgreso and CuentaContable are String. Swapping any two of them compiles without warning
    ''' and only shows up in the stored data.
    ''' </summary>
    Public Function CreateUpdateArqueoCaja_Egresos(CodEgreso As String,
                                                   Fecha As Date,
                                                   CodApertura As String,
                                                   CodCaja As String,
                                                   CodigoVendedorPOS As String,
                                                   Orden As Integer,
                                                   CodTipoEgreso As String,
                                                   TipoEgreso As String,
                                                   CuentaContable As String,
                                                   Monto As Decimal,
                                                   MontoUsd As Decimal,
                                                   Id_Usuario As String,
                                                   NombreUsuario As String,
                                                   Comentario As String,
                                                   TasaUSD As Decimal,
                                                   TasaEUR As Decimal,
                                                   TasaCOP As Decimal,
                                                   NroTurno As Integer) As String
        ' Tagged Escritura. The String returned is what EjecutarConFallback yields from whichever
        ' delegate it runs.
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                ' This argument list must match both the signature order and the list in the
                ' second delegate. For example, swapping Monto and MontoUsd here alone would send
                ' the two amounts to different fields on Globales.Ws only.
                Return Globales.Ws.CreateUpdateArqueoCaja_Egresos(CodEgreso,
                                                                  Fecha,
                                                                  CodApertura,
                                                                  CodCaja,
                                                                  CodigoVendedorPOS,
                                                                  Orden,
                                                                  CodTipoEgreso,
                                                                  TipoEgreso,
                                                                  CuentaContable,
                                                                  Monto,
                                                                  MontoUsd,
                                                                  Id_Usuario,
                                                                  NombreUsuario,
                                                                  Comentario,
                                                                  TasaUSD,
                                                                  TasaEUR,
                                                                  TasaCOP,
                                                                  NroTurno)
            End Function,
            Function() As String
                ' Mirror of the list above for Globales.WsSTDA. Orden and NroTurno are both
                ' Integer, so keep each one in its own slot.
                Return Globales.WsSTDA.CreateUpdateArqueoCaja_Egresos(CodEgreso,
                                                                      Fecha,
                                                                      CodApertura,
                                                                      CodCaja,
                                                                      CodigoVendedorPOS,
                                                                      Orden,
                                                                      CodTipoEgreso,
                                                                      TipoEgreso,
                                                                      CuentaContable,
                                                                      Monto,
                                                                      MontoUsd,
                                                                      Id_Usuario,
                                                                      NombreUsuario,
                                                                      Comentario,
                                                                      TasaUSD,
                                                                      TasaEUR,
                                                                      TasaCOP,
                                                                      NroTurno)
            End Function,
           NameOf(WSProxySTDA.CreateUpdateArqueoCaja_Egresos)
       )
    End Function

    ''' <summary>
    ''' Read keyed by CodApertura and then CodCaja. UpdateArqueoCajaEgresoAnulado takes CodCaja
    ''' before CodApertura, so the two methods cannot share an argument order.
    ''' </summary>
    Public Function GetArqueoCaja_EgresosSinAnular(CodApertura As String, CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_EgresosSinAnular(CodApertura, CodCaja)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_EgresosSinAnular(CodApertura, CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_EgresosSinAnular)
        )
    End Function

    ''' <summary>
    ''' Write whose parameters are all String and ordered NroEgreso, CodCaja, CodApertura. Arguments
    ''' passed in the order used by GetArqueoCaja_EgresosSinAnular would compile and still send the
    ''' keys swapped.
    ''' </summary>
    Public Function UpdateArqueoCajaEgresoAnulado(NroEgreso As String, CodCaja As String, CodApertura As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.UpdateArqueoCajaEgresoAnulado(NroEgreso, CodCaja, CodApertura)
            End Function,
            Function() As String
                Return Globales.WsSTDA.UpdateArqueoCajaEgresoAnulado(NroEgreso, CodCaja, CodApertura)
            End Function,
           NameOf(WSProxySTDA.UpdateArqueoCajaEgresoAnulado)
       )
    End Function

    ''' <summary>
    ''' Read with CodApertura first and CodCaja second, the same order as
    ''' GetArqueoCaja_EgresosSinAnular.
    ''' </summary>
    Public Function GetEfectivoDisponibleEgresosCaja(CodApertura As String, CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetEfectivoDisponibleEgresosCaja(CodApertura, CodCaja)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetEfectivoDisponibleEgresosCaja(CodApertura, CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetEfectivoDisponibleEgresosCaja)
        )
    End Function

    ''' <summary>
    ''' Writes the DatosPaseBoveda DataSet as a single argument. As with the other DataSet writes,
    ''' both delegates hold the same instance.
    ''' </summary>
    Public Function CreateUpdatePaseBoveda(DatosPaseBoveda As DataSet) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.CreateUpdatePaseBoveda(DatosPaseBoveda)
            End Function,
            Function() As String
                Return Globales.WsSTDA.CreateUpdatePaseBoveda(DatosPaseBoveda)
            End Function,
           NameOf(WSProxySTDA.CreateUpdatePaseBoveda)
       )
    End Function

    ''' <summary>
    ''' Read keyed by NDocumento and CodCaja. Unlike GetPasesBovedaSelectAll, it takes no
    ''' CodApertura.
    ''' </summary>
    Public Function GetPaseBoveda(NDocumento As String, CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetPaseBoveda(NDocumento, CodCaja)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetPaseBoveda(NDocumento, CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetPaseBoveda)
        )
    End Function

    ''' <summary>
    ''' Returns its correlative inside a DataSet, in the same way as GetEgresoCorrelativo, and takes
    ''' only CodCaja.
    ''' </summary>
    Public Function GetPaseBovedaCorrelativo(CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetPaseBovedaCorrelativo(CodCaja)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetPaseBovedaCorrelativo(CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetPaseBovedaCorrelativo)
        )
    End Function

    ''' <summary>
    ''' Takes CodCaja before CodApertura, the opposite of GetEfectivoDisponibleEgresosCaja. Both are
    ''' String, so a caller copying arguments between the two must reorder them.
    ''' </summary>
    Public Function GetPasesBovedaSelectAll(CodCaja As String, CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetPasesBovedaSelectAll(CodCaja, CodApertura)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetPasesBovedaSelectAll(CodCaja, CodApertura)
             End Function,
            NameOf(WSProxySTDA.GetPasesBovedaSelectAll)
        )
    End Function

    ''' <summary>
    ''' Parameterless read. Its lambdas capture no values, so their results depend only on the
    ''' service that runs.
    ''' </summary>
    Public Function GetCajaOperativaAll() As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetCajaOperativaAll()
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetCajaOperativaAll()
             End Function,
            NameOf(WSProxySTDA.GetCajaOperativaAll)
        )
    End Function

    ''' <summary>
    ''' Returns a String number and is tagged Lectura. Whether the number is later used is up to the
    ''' caller, for example through VerificaNextAperturaCajaNumberDisponible and
    ''' CreateUpdateAperturaCaja, which both take a CodApertura.
    ''' </summary>
    Public Function GetNextAperturaCajaNumberNew(CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
             Function() As String
                 Return Globales.Ws.GetNextAperturaCajaNumberNew(CodCaja)
             End Function,
             Function() As String
                 Return Globales.WsSTDA.GetNextAperturaCajaNumberNew(CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetNextAperturaCajaNumberNew)
        )
    End Function

    ''' <summary>
    ''' Typed Of Boolean, so both lambdas return Boolean and the caller receives a Boolean with no
    ''' parsing here.
    ''' </summary>
    Public Function VerificaNextAperturaCajaNumberDisponible(CodApertura As String) As Boolean
        Return EjecutarConFallback(Of Boolean)(
            TipoOperacion.Lectura,
             Function() As Boolean
                 Return Globales.Ws.VerificaNextAperturaCajaNumberDisponible(CodApertura)
             End Function,
             Function() As Boolean
                 Return Globales.WsSTDA.VerificaNextAperturaCajaNumberDisponible(CodApertura)
             End Function,
            NameOf(WSProxySTDA.VerificaNextAperturaCajaNumberDisponible)
        )
    End Function

    ''' <summary>
    ''' Forwards eleven arguments. MontoApertura is the only Decimal, and Orden and NroTurno are
    ''' adjacent Integers. Each Codigo and Nombre pair is String, so the vendor code and vendor name
    ''' can be swapped without a compile error.
    ''' </summary>
    Public Function CreateUpdateAperturaCaja(CodApertura As String, CodCaja As String, NomCaja As String, MontoApertura As Decimal, CodigoVendedorSAP As String, NombreVendedorSAP As String, CodigoVendedorPOS As String, NombreVendedorPOS As String, Usuario As String, Orden As Integer, NroTurno As Integer) As String
        ' Tagged Escritura. The String result is relayed to the caller without inspection.
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                ' Keep this list aligned with the signature and with the Globales.WsSTDA list
                ' below. A value added to only one of them would make the two services receive
                ' different calls.
                Return Globales.Ws.CreateUpdateAperturaCaja(CodApertura,
                                                            CodCaja,
                                                            NomCaja,
                                                            MontoApertura,
                                                            CodigoVendedorSAP,
                                                            NombreVendedorSAP,
                                                            CodigoVendedorPOS,
                                                            NombreVendedorPOS,
                                                            Usuario,
                                                            Orden,
                                                            NroTurno)
            End Function,
            Function() As String
                Return Globales.WsSTDA.CreateUpdateAperturaCaja(CodApertura,
                                                                CodCaja,
                                                                NomCaja,
                                                                MontoApertura,
                                                                CodigoVendedorSAP,
                                                                NombreVendedorSAP,
                                                                CodigoVendedorPOS,
                                                                NombreVendedorPOS,
                                                                Usuario,
                                                                Orden,
                                                                NroTurno)
            End Function,
           NameOf(WSProxySTDA.CreateUpdateAperturaCaja)
       )
    End Function

    ''' <summary>
    ''' Writes a narrower set than CreateUpdateAperturaCaja, namely CodApertura, the POS vendor code
    ''' and name, and NroTurno, with no CodCaja or amount.
    ''' </summary>
    Public Function CreateUpdateAperturaCajaUser(CodApertura As String, CodigoVendedorPOS As String, NombreVendedorPOS As String, NroTurno As Integer) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.CreateUpdateAperturaCajaUser(CodApertura,
                                                                CodigoVendedorPOS,
                                                                NombreVendedorPOS,
                                                                NroTurno)
            End Function,
            Function() As String
                Return Globales.WsSTDA.CreateUpdateAperturaCajaUser(CodApertura,
                                                                    CodigoVendedorPOS,
                                                                    NombreVendedorPOS,
                                                                    NroTurno)
            End Function,
           NameOf(WSProxySTDA.CreateUpdateAperturaCajaUser)
       )
    End Function

    ''' <summary>
    ''' Read that forwards CodigoVendedorPOS together with the Cerrado flag. Cerrado is passed
    ''' through exactly as given.
    ''' </summary>
    Public Function AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS As String, Cerrado As Boolean) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS, Cerrado)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS, Cerrado)
             End Function,
            NameOf(WSProxySTDA.AperturaCaja_VerifyUserAllocate)
        )
    End Function

    ''' <summary>
    ''' Read that returns its answer as a String rather than a Boolean. Callers interpret the text
    ''' themselves.
    ''' </summary>
    Public Function GetApertura_VerifyCajaAbierta(CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
             Function() As String
                 Return Globales.Ws.GetApertura_VerifyCajaAbierta(CodCaja)
             End Function,
             Function() As String
                 Return Globales.WsSTDA.GetApertura_VerifyCajaAbierta(CodCaja)
             End Function,
            NameOf(WSProxySTDA.GetApertura_VerifyCajaAbierta)
        )
    End Function

    ''' <summary>
    ''' Takes the same single CodApertura as GetArqueoCaja_VerifyCajaArqueoAbierto but returns a
    ''' DataSet instead of a String. The two are separate remote calls.
    ''' </summary>
    Public Function GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos)
        )
    End Function

    ''' <summary>
    ''' String-returning counterpart of the _Datos method above. It uses the same Lectura tag and
    ''' the same single argument.
    ''' </summary>
    Public Function GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Lectura,
             Function() As String
                 Return Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura)
             End Function,
             Function() As String
                 Return Globales.WsSTDA.GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_VerifyCajaArqueoAbierto)
        )
    End Function

    ''' <summary>
    ''' Read with six arguments; TipoCobro comes before TipoReporte, and TipoMoneda is last.
    ''' NroTurno is the only non-String value, so the four trailing Strings rely on position alone.
    ''' </summary>
    Public Function GetArqueoCaja_Movimientos(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoCobro As String, TipoReporte As String, TipoMoneda As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_Movimientos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_Movimientos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_Movimientos)
        )
    End Function

    ''' <summary>
    ''' Same shape as GetArqueoCaja_Movimientos without TipoMoneda, so the first five arguments line
    ''' up in both methods.
    ''' </summary>
    Public Function GetArqueoCaja_MovimientosNC(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoCobro As String, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_MovimientosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_MovimientosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_MovimientosNC)
        )
    End Function

    ''' <summary>
    ''' TipoCobro and TipoCobro2 are adjacent Strings forwarded in this order. Swapping them at the
    ''' call site compiles and changes the request.
    ''' </summary>
    Public Function GetArqueoCaja_Vueltos(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoCobro As String, TipoCobro2 As String, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_Vueltos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_Vueltos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_Vueltos)
        )
    End Function

    ''' <summary>
    ''' Has no TipoCobro, so TipoReporte sits fourth and TipoMoneda fifth. This differs from
    ''' GetArqueoCaja_Movimientos, where TipoReporte is fifth.
    ''' </summary>
    Public Function GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String, TipoMoneda As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_Vueltos_Efectivo_EOM)
        )
    End Function

    ''' <summary>
    ''' Uses the four-argument shape CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, which
    ''' the following read methods repeat through GetArqueoCaja_IGTF.
    ''' </summary>
    Public Function GetArqueoCaja_FondoDeCaja(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_FondoDeCaja(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_FondoDeCaja(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_FondoDeCaja)
        )
    End Function

    Public Function GetArqueoCaja_Egresos(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_Egresos(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_Egresos(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_Egresos)
        )
    End Function

    ''' <summary>
    ''' Four-argument read; only the service method name differs from its neighbours.
    ''' </summary>
    Public Function GetArqueoCaja_Reintegros(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_Reintegros(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_Reintegros(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_Reintegros)
        )
    End Function

    ''' <summary>
    ''' Four-argument read that forwards the same values as GetArqueoCaja_Egresos to a different
    ''' service method.
    ''' </summary>
    Public Function GetArqueoCaja_EgresosNC(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_EgresosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_EgresosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_EgresosNC)
        )
    End Function

    ''' <summary>
    ''' Four-argument read; NroTurno is passed as an Integer, just as the caller provides it.
    ''' </summary>
    Public Function GetArqueoCaja_AnticiposGenerados(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_AnticiposGenerados(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_AnticiposGenerados(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_AnticiposGenerados)
        )
    End Function

    ''' <summary>
    ''' Four-argument read paired with GetArqueoCaja_FacturaCredito below, which has an identical
    ''' signature.
    ''' </summary>
    Public Function GetArqueoCaja_FacturaDeContado(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_FacturaDeContado(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_FacturaDeContado(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_FacturaDeContado)
        )
    End Function

    ''' <summary>
    ''' Four-argument read with the same inputs as GetArqueoCaja_FacturaDeContado.
    ''' </summary>
    Public Function GetArqueoCaja_FacturaCredito(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_FacturaCredito(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_FacturaCredito(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_FacturaCredito)
        )
    End Function

    ''' <summary>
    ''' Four-argument read whose name does not start with GetArqueoCaja, though its parameters and
    ''' Lectura tag match the group.
    ''' </summary>
    Public Function GetTotales_OM(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetTotales_OM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetTotales_OM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetTotales_OM)
        )
    End Function

    ''' <summary>
    ''' Four-argument read. The write for the same records goes through CreateUpdatePaseBoveda with
    ''' a DataSet instead.
    ''' </summary>
    Public Function GetArqueoCaja_PaseBoveda(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_PaseBoveda(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_PaseBoveda(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_PaseBoveda)
        )
    End Function

    ''' <summary>
    ''' Last method of the four-argument read group.
    ''' </summary>
    Public Function GetArqueoCaja_IGTF(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_IGTF(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_IGTF(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_IGTF)
        )
    End Function

    ''' <summary>
    ''' Read keyed only by CodApertura that returns a DataSet.
    ''' </summary>
    Public Function GetStructuraTablasCierre(CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetStructuraTablasCierre(CodApertura)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetStructuraTablasCierre(CodApertura)
             End Function,
            NameOf(WSProxySTDA.GetStructuraTablasCierre)
        )
    End Function

    ''' <summary>
    ''' Three-argument read with no TipoReporte, unlike the methods above.
    ''' </summary>
    Public Function GetArqueoCaja_MontosporVendedor(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetArqueoCaja_MontosporVendedor(CodApertura, CodigoVendedorPOS, NroTurno)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetArqueoCaja_MontosporVendedor(CodApertura, CodigoVendedorPOS, NroTurno)
             End Function,
            NameOf(WSProxySTDA.GetArqueoCaja_MontosporVendedor)
        )
    End Function

    ''' <summary>
    ''' The public name starts with KLK, but both delegates call NORVALORCierreDeCaja_X. NameOf
    ''' yields KLKCierreDeCaja_X, so EjecutarConFallback receives the proxy's name, not the service
    ''' method's name.
    ''' </summary>
    Public Function KLKCierreDeCaja_X(Datos As DataSet) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                ' Renaming the service method requires changing this line and the second delegate;
                ' the public method name can stay as it is.
                Return Globales.Ws.NORVALORCierreDeCaja_X(Datos)
            End Function,
            Function() As String
                Return Globales.WsSTDA.NORVALORCierreDeCaja_X(Datos)
            End Function,
           NameOf(WSProxySTDA.KLKCierreDeCaja_X)
       )
    End Function

    ''' <summary>
    ''' Read with four Strings ordered NCierre, CodApertura, CodCaja, CodigoVendedorPOS.
    ''' GetCierreCajaSelect takes CodCaja before CodApertura.
    ''' </summary>
    Public Function GetCierre_X_Reporte(NCierre As String, CodApertura As String, CodCaja As String, CodigoVendedorPOS As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetCierre_X_Reporte(NCierre, CodApertura, CodCaja, CodigoVendedorPOS)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetCierre_X_Reporte(NCierre, CodApertura, CodCaja, CodigoVendedorPOS)
             End Function,
            NameOf(WSProxySTDA.GetCierre_X_Reporte)
        )
    End Function

    ''' <summary>
    ''' Another KLK-named write that calls the NORVALOR-named method on both services. NCorteX is a
    ''' String and NroTurno an Integer, and both are forwarded in position.
    ''' </summary>
    Public Function KLK_ARQUEOCAJA_TURNO_Update_X(CodCaja As String, CodApertura As String, NCorteX As String, NroTurno As Integer) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.NORVALOR_ARQUEOCAJA_TURNO_Update_X(CodCaja, CodApertura, NCorteX, NroTurno)
            End Function,
            Function() As String
                Return Globales.WsSTDA.NORVALOR_ARQUEOCAJA_TURNO_Update_X(CodCaja, CodApertura, NCorteX, NroTurno)
            End Function,
           NameOf(WSProxySTDA.KLK_ARQUEOCAJA_TURNO_Update_X)
       )
    End Function

    ''' <summary>
    ''' Write taking Numero before CodCaja, both String. The String result comes back through
    ''' EjecutarConFallback.
    ''' </summary>
    Public Function UpdateCorrelativoCorteX(Numero As String, CodCaja As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.UpdateCorrelativoCorteX(Numero, CodCaja)
            End Function,
            Function() As String
                Return Globales.WsSTDA.UpdateCorrelativoCorteX(Numero, CodCaja)
            End Function,
           NameOf(WSProxySTDA.UpdateCorrelativoCorteX)
       )
    End Function

    ''' <summary>
    ''' Escritura call with only CodApertura. It has the same shape as UpdateCierreCajaRequerido but
    ''' targets a different service method.
    ''' </summary>
    Public Function UpdateArqueoCajaRequerido(CodApertura As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.UpdateArqueoCajaRequerido(CodApertura)
            End Function,
            Function() As String
                Return Globales.WsSTDA.UpdateArqueoCajaRequerido(CodApertura)
            End Function,
           NameOf(WSProxySTDA.UpdateArqueoCajaRequerido)
       )
    End Function

    ''' <summary>
    ''' Read where the third argument is the Integer Orden, not NroTurno as in the arqueo reads.
    ''' </summary>
    Public Function GetCierre_Z_MovimientosCaja(CodApertura As String, CodigoVendedorPOS As String, Orden As Integer) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetCierre_Z_MovimientosCaja(CodApertura, CodigoVendedorPOS, Orden)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetCierre_Z_MovimientosCaja(CodApertura, CodigoVendedorPOS, Orden)
             End Function,
            NameOf(WSProxySTDA.GetCierre_Z_MovimientosCaja)
        )
    End Function

    ''' <summary>
    ''' KLK-named read forwarding to NORVALOR_CIERRE_Z_ArqueosX. The arguments are split over two
    ''' lines but ordered CodApertura, then CodCaja, on both services.
    ''' </summary>
    Public Function KLK_CIERRE_Z_ArqueosX(CodApertura As String, CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.NORVALOR_CIERRE_Z_ArqueosX(CodApertura,
                                                          CodCaja)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.NORVALOR_CIERRE_Z_ArqueosX(CodApertura,
                                                              CodCaja)
             End Function,
            NameOf(WSProxySTDA.KLK_CIERRE_Z_ArqueosX)
        )
    End Function

    ''' <summary>
    ''' Boolean read, again KLK outside and NORVALOR inside. Typed Of Boolean so the two lambdas
    ''' agree.
    ''' </summary>
    Public Function KLK_CIERRE_Z_VerificaCantCierresX(CodApertura As String, CodCaja As String) As Boolean
        Return EjecutarConFallback(Of Boolean)(
            TipoOperacion.Lectura,
             Function() As Boolean
                 Return Globales.Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura,
                                                                      CodCaja)
             End Function,
             Function() As Boolean
                 Return Globales.WsSTDA.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura,
                                                                          CodCaja)
             End Function,
            NameOf(WSProxySTDA.KLK_CIERRE_Z_VerificaCantCierresX)
        )
    End Function

    ''' <summary>
    ''' Write with eight arguments ending in the DS_Arqueo DataSet. Orden is Integer while Numero is
    ''' String, so the two are not interchangeable by type.
    ''' </summary>
    Public Function CreateCierreDeCajaZ_Trans(NCierre As String, CodApertura As String, CodCaja As String, CodVendedor As String, NombreVendedorPos As String, Orden As Integer, Numero As String, DS_Arqueo As DataSet) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                ' Argument order here matches the signature exactly. Keep it identical in the
                ' Globales.WsSTDA call below.
                Return Globales.Ws.CreateCierreDeCajaZ_Trans(NCierre, CodApertura, CodCaja, CodVendedor, NombreVendedorPos, Orden, Numero, DS_Arqueo)
            End Function,
            Function() As String
                Return Globales.WsSTDA.CreateCierreDeCajaZ_Trans(NCierre, CodApertura, CodCaja, CodVendedor, NombreVendedorPos, Orden, Numero, DS_Arqueo)
            End Function,
           NameOf(WSProxySTDA.CreateCierreDeCajaZ_Trans)
       )
    End Function

    ''' <summary>
    ''' Read ordered NCierre, CodCaja, CodApertura, which differs from GetCierre_X_Reporte. Callers
    ''' must follow this method's own order.
    ''' </summary>
    Public Function GetCierreCajaSelect(NCierre As String, CodCaja As String, CodApertura As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetCierreCajaSelect(NCierre, CodCaja, CodApertura)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetCierreCajaSelect(NCierre, CodCaja, CodApertura)
             End Function,
            NameOf(WSProxySTDA.GetCierreCajaSelect)
        )
    End Function

    ''' <summary>
    ''' Read with the same shape as GetCierre_Z_MovimientosCaja: CodApertura, CodigoVendedorPOS and
    ''' the Integer Orden.
    ''' </summary>
    Public Function GetTotalFacturadoPorCaja(CodApertura As String, CodigoVendedorPOS As String, Orden As Integer) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetTotalFacturadoPorCaja(CodApertura, CodigoVendedorPOS, Orden)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetTotalFacturadoPorCaja(CodApertura, CodigoVendedorPOS, Orden)
             End Function,
            NameOf(WSProxySTDA.GetTotalFacturadoPorCaja)
        )
    End Function

    ''' <summary>
    ''' Read keyed only by NCorteZ. Unlike the other totals reads, no caja or apertura code is
    ''' passed.
    ''' </summary>
    Public Function GetTotalVentaPorZ(NCorteZ As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
             Function() As DataSet
                 Return Globales.Ws.GetTotalVentaPorZ(NCorteZ)
             End Function,
             Function() As DataSet
                 Return Globales.WsSTDA.GetTotalVentaPorZ(NCorteZ)
             End Function,
            NameOf(WSProxySTDA.GetTotalVentaPorZ)
        )
    End Function

    ''' <summary>
    ''' Escritura counterpart of UpdateArqueoCajaRequerido with the same single CodApertura
    ''' argument.
    ''' </summary>
    Public Function UpdateCierreCajaRequerido(CodApertura As String) As String
        Return EjecutarConFallback(Of String)(
           TipoOperacion.Escritura,
            Function() As String
                Return Globales.Ws.UpdateCierreCajaRequerido(CodApertura)
            End Function,
            Function() As String
                Return Globales.WsSTDA.UpdateCierreCajaRequerido(CodApertura)
            End Function,
           NameOf(WSProxySTDA.UpdateCierreCajaRequerido)
       )
    End Function

    ''' <summary>
    ''' Read keyed by CodCaja. Its lambdas are indented differently from the others, but they call
    ''' the two services in the same order.
    ''' </summary>
    Public Function GetDespachoReimpresion(CodCaja As String) As DataSet
        Return EjecutarConFallback(Of DataSet)(
            TipoOperacion.Lectura,
            Function() As DataSet
                Return Globales.Ws.GetDespachoReimpresion(CodCaja)
            End Function,
            Function() As DataSet
                Return Globales.WsSTDA.GetDespachoReimpresion(CodCaja)
            End Function,
            NameOf(WSProxySTDA.GetDespachoReimpresion)
        )
    End Function
End Class
