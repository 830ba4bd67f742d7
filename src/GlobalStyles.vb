''' <summary>
''' Builds fonts and DataGridView cell styles from case-name strings, so forms can ask for a named
''' look instead of setting each property. FontLetrasFrm turns a name into a Segoe UI font, and the
''' two grid-style functions build their styles from it, so changing a font there changes every grid
''' style that uses it. Each call returns a new object, and a name that matches no case gives a
''' default rather than an error.
''' </summary>
Module GlobalStyles
    Friend Function FontLetrasFrm(Caso As String) As Font
        ' Any Caso that matches no case, including an empty string, keeps this regular 9-point
        ' default, so a misspelled name quietly gives plain text.
        Dim EstiloFUente As Font = New Font("Segoe UI", 9, FontStyle.Regular)
        Select Case Caso
            Case "FuenteDescripcion"
                EstiloFUente = New Font("Segoe UI", 9, FontStyle.Bold)
            Case "FuenteUmVenta"
                EstiloFUente = New Font("Segoe UI", 8, FontStyle.Regular)
            Case "FuenteBarra"
                EstiloFUente = New Font("Segoe UI", 8, FontStyle.Regular)
            Case "FuenteMonto"
                ' Only this case uses a separate font family, and it passes no style argument, so
                ' the font is regular.
                EstiloFUente = New Font("Segoe UI Semibold", 9)
            Case "FuenteBotones"
                EstiloFUente = New Font("Segoe UI", 7, FontStyle.Bold)
            Case "FuenteCodArticulo"
                EstiloFUente = New Font("Segoe UI", 8, FontStyle.Bold)
            Case "CabeceraBento"
                EstiloFUente = New Font("Segoe UI", 8.5, FontStyle.Bold)
        End Select
        Return EstiloFUente
    End Function
    Friend Function EstiloCabeceraGrd(Caso As String) As DataGridViewCellStyle
        ' If Caso matches no case, this style comes back with nothing set, so the grid's inherited
        ' header settings apply.
        Dim Cabecera = New DataGridViewCellStyle

        Select Case Caso
            Case "BentoAzul"
                Cabecera.BackColor = Color.FromArgb(0, 38, 151)
                Cabecera.ForeColor = Color.White
                Cabecera.Font = FontLetrasFrm("CabeceraBento")
                Cabecera.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' The selection color equals the back color, so a selected header looks the same
                ' as an unselected one.
                Cabecera.SelectionBackColor = Color.FromArgb(0, 38, 151)
            Case "BentoBlanco"
                Cabecera.BackColor = Color.White
                Cabecera.ForeColor = Color.Black
                Cabecera.Font = FontLetrasFrm("FuenteDescripcion")
                Cabecera.Alignment = DataGridViewContentAlignment.MiddleCenter

        End Select

        Return Cabecera
    End Function
    Friend Function EstiloFilaGrd(Caso As String) As DataGridViewCellStyle
        Dim fila = New DataGridViewCellStyle

        Select Case Caso
            Case "BentoAzul"
                fila.BackColor = Color.FromArgb(234, 241, 246)
                fila.ForeColor = Color.Black
                fila.Font = FontLetrasFrm("FuenteDescripcion")
                fila.SelectionBackColor = Color.FromArgb(179, 218, 255)
                fila.SelectionForeColor = Color.Black
                fila.Alignment = DataGridViewContentAlignment.MiddleLeft
            Case "BentoBlanco"
                fila.BackColor = Color.White
                fila.ForeColor = Color.DimGray
                ' These rows use the 8-point font and set no alignment, so the grid's own
                ' alignment applies.
                fila.Font = FontLetrasFrm("FuenteUmVenta")
                fila.SelectionBackColor = Color.FromArgb(245, 245, 245)
                fila.SelectionForeColor = Color.Black
            Case "BentoSimple"
                fila.BackColor = Color.White
                fila.ForeColor = Color.Black
                fila.Font = FontLetrasFrm("FuenteDescripcion")
                fila.SelectionBackColor = Color.FromArgb(245, 245, 245)
                fila.SelectionForeColor = Color.Black
                fila.Alignment = DataGridViewContentAlignment.MiddleLeft
        End Select


        Return fila
    End Function


End Module
