''' <summary>Number helpers of the cash-count closings (Frm_ArqueoCaja_X).</summary>
Module Funciones

    ''' <summary>
    ''' An amount in bolivars expressed at a rate, rounded to cents: 3650 at 36.5 gives 100.
    ''' Rate 1 leaves the amount as it is. Text is read with the current culture.
    ''' </summary>
    Public Function CDblTalla(Valor As Object, Tasa As Decimal) As Double
        Return Math.Round(CDbl(Valor) / CDbl(Tasa), 2)
    End Function

End Module

Module SQL_Conexion

    ''' <summary>A stored amount rounded to cents; DBNull counts as 0.</summary>
    Public Function NumberToRound(Valor As Object) As Decimal
        Return If(IsDBNull(Valor), 0D, Math.Round(CDec(Valor), 2))
    End Function

End Module
