Imports System.Text
Public Class StringHelper
    ''' <summary>
    ''' FormD splits an accented letter into its base letter plus a combining mark, and the mark is
    ''' then dropped. For example, "Peñón" becomes "Penon".
    ''' </summary>
    Public Shared Function ReemplazarCaracteresEspeciales(textoOriginal As String) As String
        ' Verificar si el texto es nulo o vacío
        If String.IsNullOrEmpty(textoOriginal) Then
            Return String.Empty
        End If

        ' Eliminar acentos
        Dim textoNormalizado As String = textoOriginal.Normalize(System.Text.NormalizationForm.FormD)
        Dim sb As New StringBuilder()

        ' Procesar el texto caracter por caracter
        For Each c As Char In textoNormalizado
            Dim unicodeCategory As System.Globalization.UnicodeCategory = System.Char.GetUnicodeCategory(c)

            Select Case unicodeCategory
                Case System.Globalization.UnicodeCategory.NonSpacingMark
                    ' Omitir acentos
                    Continue For
                Case System.Globalization.UnicodeCategory.UppercaseLetter,
                     System.Globalization.UnicodeCategory.LowercaseLetter,
                     System.Globalization.UnicodeCategory.TitlecaseLetter,
                     System.Globalization.UnicodeCategory.OtherLetter
                    ' Reemplazar caracteres especiales por su equivalente
                    Select Case c
                        Case "Ñ"c, "ñ"c
                            sb.Append("n") ' Reemplazar ñ con n
                        Case "Ç"c, "ç"c
                            sb.Append("c") ' Reemplazar ç con c
                        Case Else
                            sb.Append(c) ' Mantener la letra
                    End Select
                ' Besides letters, only digits, whitespace, '/', '*' and '-' survive. For example,
                ' "A.B, 5%" becomes "AB 5".
                Case Else
                    ' Mantener únicamente letras, números, espacios, guiones y otros símbolos permitidos
                    If Char.IsLetterOrDigit(c) OrElse Char.IsWhiteSpace(c) OrElse c = "/"c OrElse c = "*"c OrElse c = "-"c Then
                        sb.Append(c)
                    End If
            End Select
        Next

        ' Obtener la cadena resultante y eliminar caracteres no ASCII
        Dim resultado As String = sb.ToString()
        ' Characters outside ASCII, such as "ß", are dropped by the empty encoder fallback.
        Dim bytes() As Byte = System.Text.Encoding.GetEncoding("us-ascii",
            New System.Text.EncoderReplacementFallback(""),
            New System.Text.DecoderReplacementFallback("")).GetBytes(resultado)

        ' Limpieza adicional para eliminar cualquier otro carácter no deseado
        Return System.Text.Encoding.ASCII.GetString(bytes)
    End Function
    ''' <summary>
    ''' Only the listed precomposed characters are replaced, and the case of the letter is kept. A
    ''' letter followed by a separate combining mark, or any other character, passes through
    ''' unchanged.
    ''' </summary>
    Public Shared Function ReemplazarCaracteresConDiccionario(textoOriginal As String) As String
        If String.IsNullOrEmpty(textoOriginal) Then
            Return String.Empty
        End If

        ' Diccionario de caracteres a reemplazar
        Dim reemplazos As New Dictionary(Of Char, String) From {
            {"á"c, "a"}, {"Á"c, "A"},
            {"é"c, "e"}, {"É"c, "E"},
            {"í"c, "i"}, {"Í"c, "I"},
            {"ó"c, "o"}, {"Ó"c, "O"},
            {"ú"c, "u"}, {"Ú"c, "U"},
            {"ñ"c, "n"}, {"Ñ"c, "N"},
            {"ü"c, "u"}, {"Ü"c, "U"},
            {"ç"c, "c"}, {"Ç"c, "C"},
            {"º"c, ""}, {"ª"c, ""}
        }

        ' Construir cadena limpia
        Dim resultado As New StringBuilder(textoOriginal)
        ' Order does not matter because no replacement value contains a key.
        For Each par In reemplazos
            resultado.Replace(par.Key.ToString(), par.Value)
        Next

        Return resultado.ToString()
    End Function
End Class
