Partial Module MTG_Functions

    ''' <summary>
    ''' Converts a Gatherer-style mana cost string into the style used by MWS
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GEtoMWSManaCost(ByVal str As String) As String
        'The characters used for symbols in MWS's font are a bit random.  It's easiest just to do this lookup table thing.  Could use a better repalce function too.
        'Note: {C} is not actually a valid symbol.  It's there as a fallback.  Just use the number.

        Dim ret As String = str
        ' Each lookup needs its braces intact, so these must all run before the braces are
        ' removed.
        ret = Replace(ret, "{GU}", "%S")
        ret = Replace(ret, "{GW}", "%A")
        ret = Replace(ret, "{BG}", "%Q")
        ret = Replace(ret, "{BR}", "%K")
        ret = Replace(ret, "{RG}", "%L")
        ret = Replace(ret, "{RW}", "%P")
        ret = Replace(ret, "{UB}", "%V")
        ret = Replace(ret, "{UR}", "%I")
        ret = Replace(ret, "{WB}", "%O")
        ret = Replace(ret, "{WU}", "%D")
        ret = Replace(ret, "{2G}", "%M")
        ret = Replace(ret, "{2W}", "%E")
        ret = Replace(ret, "{2U}", "%F")
        ret = Replace(ret, "{2B}", "%H")
        ret = Replace(ret, "{2R}", "%J")
        ret = Replace(ret, "{PW}", "%!")
        ret = Replace(ret, "{PG}", "%@")
        ret = Replace(ret, "{PU}", "%`")
        ret = Replace(ret, "{PB}", "%$")
        ret = Replace(ret, "{PR}", "%^")
        ret = Replace(ret, "{C}", "%&")

        ' Braces are stripped only after every lookup, so unmapped symbols keep their text:
        ' "{3}{G}{GU}" becomes "3G%S".
        ret = Replace(ret, "{", "")
        ret = Replace(ret, "}", "")

        Return ret
    End Function

    ''' <summary>
    ''' Gets a short color representation
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GEtoMWSColor(ByVal str As String) As String
        Dim ret As String

        ' A single color letter passes through unchanged unless it is one of A, L, C, P or S.
        If Len(str) = 1 And InStr(str, "A") < 1 And InStr(str, "L") < 1 And InStr(str, "C") < 1 And InStr(str, "P") < 1 And InStr(str, "S") < 1 Then
            ret = str
        ElseIf Len(str) > 1 And InStr(str, "L") < 1 And InStr(str, "C") < 1 And InStr(str, "P") < 1 And InStr(str, "S") < 1 Then
            ret = "Gld"
        ElseIf InStr(str, "A") > 0 Then
            ret = "Art"
        ElseIf InStr(str, "L") > 0 Then
            ret = "Lnd"
        ElseIf InStr(str, "C") > 0 Or InStr(str, "P") > 0 Or InStr(str, "S") > 0 Then
            ret = "Art"
        End If


        ' When no branch matches, as for an empty string, this returns Nothing.
        Return ret
    End Function


    ''' <summary>
    ''' Converts a card number such as "10a" or "K10" to a sortable value
    ''' </summary>
    ''' <param name="number"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function numberToInteger(ByVal number) As Decimal
        If Not IsDBNull(number) Then
            Dim offset As Decimal = 0

            Dim ret As Decimal = 0

            If number.ToString.StartsWith("K") Then
                ' Numbers starting with K sort after every plain number: "K10" gives 100010.
                offset = 100000
            End If
            ' "b" anywhere adds half, so "10b" gives 10.5 and sorts after "10a", which gives 10.
            If InStr(number, "b") > 0 Then offset += 0.5

            Try
                ret = CInt(Replace(Replace(Replace(Replace(number, "K", ""), "(*F)", ""), "a", ""), "b", "")) + offset
            Catch ex As Exception
                ret = 0
            End Try

            Return ret

        Else
            ' In a Decimal function, Nothing returns 0.
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Removes some characters that are forbidden in file names. 
    ''' Mostly removes / which appears in some split cards' names
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoveForbiddenChar(ByVal str As String) As String
        Dim ret As String = str
        ' The whole split-card separator goes first so its spaces go with it: "Fire // Ice"
        ' becomes "FireIce".
        ret = Replace(ret, " // ", "")
        ret = Replace(ret, "/", "")
        ret = Replace(ret, "\", "")
        ret = Replace(ret, ":", "")
        ret = Replace(ret, "*", "")
        ret = Replace(ret, "?", "")
        ret = Replace(ret, Chr(34), "")
        ret = Replace(ret, ">", "")
        ret = Replace(ret, "<", "")
        ret = Replace(ret, "|", "")
        Return ret
    End Function


    ''' <summary>
    ''' Cleans out all those ugly &lt;a href= &gt; links from vars
    ''' </summary>
    ''' <date>17.01.2008</date>
    ''' <changes></changes>
    Public Function RemoveLink(ByVal str As String) As String
        Dim retour As String = str
        ' Escaped tags are decoded first so the tag searches below can match them.
        retour = Replace(retour, "&lt;", "<")
        retour = Replace(retour, "&gt;", ">")
        retour = Replace(retour, "</a>", "")
        retour = Replace(retour, "</u>", "")
        retour = Replace(retour, "<u>", "")
        Dim i, j As Integer
        Dim Ch_A As String
        While InStr(retour, "<a href") > 0
            i = InStr(retour, "<a href")
            j = InStr(i, retour, ">")
            If j = 0 Then j = Len(retour)
            Ch_A = Mid(retour, i, j - i + 1)
            ' Replace also removes every identical copy of this tag.
            retour = Replace(retour, Ch_A, "")
        End While

        Return retour
    End Function

    ''' <summary>
    ''' Removes all those annoying accents and non ascii characters from a string
    ''' </summary>
    ''' <date>17.01.2008</date>
    ''' <changes></changes>
    Public Function NoAccent(ByVal str As String) As String
        Dim retour As String = str
        retour = Replace(retour, "Â", "A")
        retour = Replace(retour, "â", "a")
        retour = Replace(retour, "Ä", "A")
        retour = Replace(retour, "ä", "a")
        retour = Replace(retour, "À", "A")
        retour = Replace(retour, "à", "a")
        retour = Replace(retour, "Á", "A")
        retour = Replace(retour, "á", "a")
        ' Æ and æ become two letters, so the result can be longer than the input.
        retour = Replace(retour, "Æ", "AE")
        retour = Replace(retour, "æ", "ae")
        retour = Replace(retour, "Ê", "E")
        retour = Replace(retour, "ê", "e")
        retour = Replace(retour, "Ë", "E")
        retour = Replace(retour, "ë", "e")
        retour = Replace(retour, "È", "E")
        retour = Replace(retour, "è", "e")
        retour = Replace(retour, "É", "E")
        retour = Replace(retour, "é", "e")
        retour = Replace(retour, "Î", "I")
        retour = Replace(retour, "î", "i")
        retour = Replace(retour, "Ï", "I")
        retour = Replace(retour, "ï", "i")
        retour = Replace(retour, "Ì", "I")
        retour = Replace(retour, "ì", "i")
        retour = Replace(retour, "Í", "I")
        retour = Replace(retour, "í", "i")
        retour = Replace(retour, "Ô", "O")
        retour = Replace(retour, "ô", "o")
        retour = Replace(retour, "Ö", "O")
        retour = Replace(retour, "ö", "o")
        retour = Replace(retour, "Ò", "O")
        retour = Replace(retour, "ò", "o")
        retour = Replace(retour, "Ó", "O")
        retour = Replace(retour, "ó", "o")
        retour = Replace(retour, "Û", "U")
        retour = Replace(retour, "û", "u")
        retour = Replace(retour, "Ü", "U")
        retour = Replace(retour, "ü", "u")
        retour = Replace(retour, "Ù", "U")
        retour = Replace(retour, "ù", "u")
        retour = Replace(retour, "Ú", "U")
        retour = Replace(retour, "ú", "u")
        Return retour
    End Function
End Module
