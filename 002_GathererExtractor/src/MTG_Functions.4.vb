' Puts Magic mana symbols and colour letters into fixed orders and turns colour words into letter
' codes. Rearrange_ordre_mana works on braced strings such as "{U}{G}". Reorder_id_color works on
' bare letters such as "WG". MTG_ColorFaceBack builds letters from a text that names colours or
' card types. The three functions are independent: none calls another, and they share no state, so
' they can be called in any order.
Partial Module MTG_Functions

    ' ----------------------------------------------------------------------
    ' MANA COST AND COLOR_IND FUNCTIONS
    ' ----------------------------------------------------------------------    

    Function Rearrange_ordre_mana(ByVal manaprod As String) As String
        Dim incl_incol As Boolean
        incl_incol = False

        ' InStr returns the 1-based position or 0, so any nonzero position counts as True. Replace
        ' strips every "{C}" here so the lookups below only see coloured symbols, and the flag
        ' remembers that the symbol must be put back.
        If InStr(manaprod, "{C}") Then
            manaprod = Replace(manaprod, "{C}", "")
            incl_incol = True
        End If

        ' Each line below needs an exact match of the whole string, so extra symbols, repeats or
        ' hybrid symbols make every lookup fail and the value passes through unchanged. The checks
        ' run one after another, and each line is skipped unless its listed forms match.
        If manaprod = "{U}{G}" Then manaprod = "{G}{U}"
        If manaprod = "{G}{R}" Then manaprod = "{R}{G}"
        If manaprod = "{G}{B}" Then manaprod = "{B}{G}"
        If manaprod = "{W}{G}" Then manaprod = "{G}{W}"
        If manaprod = "{R}{B}" Then manaprod = "{B}{R}"
        If manaprod = "{R}{U}" Then manaprod = "{U}{R}"
        If manaprod = "{W}{R}" Then manaprod = "{R}{W}"
        If manaprod = "{B}{U}" Then manaprod = "{U}{B}"
        If manaprod = "{U}{W}" Then manaprod = "{W}{U}"
        If manaprod = "{B}{W}" Then manaprod = "{W}{B}"
        ' For three symbols, each line lists the other orderings of one colour set and replaces
        ' them with that set's single fixed order. For example, "{G}{B}{R}" becomes "{B}{R}{G}".
        If manaprod = "{R}{G}{B}" Or manaprod = "{R}{B}{G}" Or manaprod = "{B}{G}{R}" Or manaprod = "{G}{B}{R}" Or manaprod = "{G}{R}{B}" Then manaprod = "{B}{R}{G}"
        If manaprod = "{G}{W}{R}" Or manaprod = "{G}{R}{W}" Or manaprod = "{W}{G}{R}" Or manaprod = "{W}{R}{G}" Or manaprod = "{R}{W}{G}" Then manaprod = "{R}{G}{W}"
        If manaprod = "{U}{B}{G}" Or manaprod = "{U}{G}{B}" Or manaprod = "{B}{U}{G}" Or manaprod = "{B}{G}{U}" Or manaprod = "{G}{B}{U}" Then manaprod = "{G}{U}{B}"
        If manaprod = "{W}{U}{G}" Or manaprod = "{W}{G}{U}" Or manaprod = "{G}{U}{W}" Or manaprod = "{U}{G}{W}" Or manaprod = "{U}{W}{G}" Then manaprod = "{G}{W}{U}"
        If manaprod = "{B}{R}{U}" Or manaprod = "{B}{U}{R}" Or manaprod = "{R}{B}{U}" Or manaprod = "{R}{U}{B}" Or manaprod = "{U}{R}{B}" Then manaprod = "{U}{B}{R}"
        If manaprod = "{U}{B}{W}" Or manaprod = "{U}{W}{B}" Or manaprod = "{B}{U}{W}" Or manaprod = "{B}{W}{U}" Or manaprod = "{W}{B}{U}" Then manaprod = "{W}{U}{B}"
        If manaprod = "{W}{R}{U}" Or manaprod = "{W}{U}{R}" Or manaprod = "{U}{W}{R}" Or manaprod = "{U}{R}{W}" Or manaprod = "{R}{U}{W}" Then manaprod = "{R}{W}{U}"
        If manaprod = "{R}{U}{G}" Or manaprod = "{R}{G}{U}" Or manaprod = "{G}{R}{U}" Or manaprod = "{G}{U}{R}" Or manaprod = "{U}{G}{R}" Then manaprod = "{U}{R}{G}"
        If manaprod = "{G}{B}{W}" Or manaprod = "{G}{W}{B}" Or manaprod = "{W}{G}{B}" Or manaprod = "{W}{B}{G}" Or manaprod = "{B}{W}{G}" Then manaprod = "{B}{G}{W}"
        If manaprod = "{B}{R}{W}" Or manaprod = "{B}{W}{R}" Or manaprod = "{R}{W}{B}" Or manaprod = "{R}{B}{W}" Or manaprod = "{W}{B}{R}" Then manaprod = "{W}{R}{B}"

        ' The four-colour lines work the same way as the three-colour ones. For example,
        ' "{W}{R}{G}{B}" becomes "{B}{R}{G}{W}".
        If manaprod = "{B}{G}{R}{W}" Or manaprod = "{B}{G}{W}{R}" Or manaprod = "{B}{R}{W}{G}" Or manaprod = "{B}{W}{G}{R}" Or manaprod = "{B}{W}{R}{G}" Or manaprod = "{G}{B}{R}{W}" Or manaprod = "{G}{B}{W}{R}" Or manaprod = "{G}{R}{W}{B}" Or manaprod = "{G}{R}{B}{W}" Or manaprod = "{G}{W}{B}{R}" Or manaprod = "{G}{W}{R}{B}" Or manaprod = "{R}{G}{B}{W}" Or manaprod = "{R}{G}{W}{B}" Or manaprod = "{R}{W}{G}{B}" Or manaprod = "{R}{W}{B}{G}" Or manaprod = "{R}{B}{W}{G}" Or manaprod = "{R}{B}{G}{W}" Or manaprod = "{W}{G}{B}{R}" Or manaprod = "{W}{G}{R}{B}" Or manaprod = "{W}{B}{G}{R}" Or manaprod = "{W}{B}{R}{G}" Or manaprod = "{W}{R}{G}{B}" Or manaprod = "{W}{R}{B}{G}" Then manaprod = "{B}{R}{G}{W}"
        If manaprod = "{U}{B}{G}{R}" Or manaprod = "{U}{R}{B}{G}" Or manaprod = "{U}{R}{G}{B}" Or manaprod = "{U}{G}{B}{R}" Or manaprod = "{U}{G}{R}{B}" Or manaprod = "{B}{U}{G}{R}" Or manaprod = "{B}{U}{R}{G}" Or manaprod = "{B}{G}{U}{R}" Or manaprod = "{B}{G}{R}{U}" Or manaprod = "{B}{R}{U}{G}" Or manaprod = "{B}{R}{G}{U}" Or manaprod = "{G}{B}{U}{R}" Or manaprod = "{G}{B}{R}{U}" Or manaprod = "{G}{U}{B}{R}" Or manaprod = "{G}{U}{R}{B}" Or manaprod = "{G}{R}{U}{B}" Or manaprod = "{G}{R}{B}{U}" Or manaprod = "{R}{B}{U}{G}" Or manaprod = "{R}{B}{G}{U}" Or manaprod = "{R}{U}{B}{G}" Or manaprod = "{R}{U}{G}{B}" Or manaprod = "{R}{G}{U}{B}" Or manaprod = "{R}{G}{B}{U}" Then manaprod = "{U}{B}{R}{G}"
        If manaprod = "{R}{G}{U}{W}" Or manaprod = "{R}{W}{G}{U}" Or manaprod = "{R}{W}{U}{G}" Or manaprod = "{R}{U}{G}{W}" Or manaprod = "{R}{U}{W}{G}" Or manaprod = "{G}{R}{U}{W}" Or manaprod = "{G}{R}{W}{U}" Or manaprod = "{G}{W}{U}{R}" Or manaprod = "{G}{W}{R}{U}" Or manaprod = "{G}{U}{W}{R}" Or manaprod = "{G}{U}{R}{W}" Or manaprod = "{U}{R}{G}{W}" Or manaprod = "{U}{R}{W}{G}" Or manaprod = "{U}{W}{G}{R}" Or manaprod = "{U}{W}{R}{G}" Or manaprod = "{U}{G}{W}{R}" Or manaprod = "{U}{G}{R}{W}" Or manaprod = "{W}{G}{U}{R}" Or manaprod = "{W}{G}{R}{U}" Or manaprod = "{W}{U}{G}{R}" Or manaprod = "{W}{U}{R}{G}" Or manaprod = "{W}{R}{U}{G}" Or manaprod = "{W}{R}{G}{U}" Then manaprod = "{R}{G}{W}{U}"
        If manaprod = "{G}{W}{B}{U}" Or manaprod = "{G}{B}{W}{U}" Or manaprod = "{G}{B}{U}{W}" Or manaprod = "{G}{U}{W}{B}" Or manaprod = "{G}{U}{B}{W}" Or manaprod = "{W}{G}{B}{U}" Or manaprod = "{W}{G}{U}{B}" Or manaprod = "{W}{B}{G}{U}" Or manaprod = "{W}{B}{U}{G}" Or manaprod = "{W}{U}{G}{B}" Or manaprod = "{W}{U}{B}{G}" Or manaprod = "{B}{U}{G}{W}" Or manaprod = "{B}{U}{W}{G}" Or manaprod = "{B}{G}{U}{W}" Or manaprod = "{B}{G}{W}{U}" Or manaprod = "{B}{W}{G}{U}" Or manaprod = "{B}{W}{U}{G}" Or manaprod = "{U}{W}{B}{G}" Or manaprod = "{U}{W}{G}{B}" Or manaprod = "{U}{G}{W}{B}" Or manaprod = "{U}{G}{B}{W}" Or manaprod = "{U}{B}{W}{G}" Or manaprod = "{U}{B}{G}{W}" Then manaprod = "{G}{W}{U}{B}"
        If manaprod = "{W}{U}{R}{B}" Or manaprod = "{W}{B}{U}{R}" Or manaprod = "{W}{B}{R}{U}" Or manaprod = "{W}{R}{U}{B}" Or manaprod = "{W}{R}{B}{U}" Or manaprod = "{U}{W}{R}{B}" Or manaprod = "{U}{W}{B}{R}" Or manaprod = "{U}{R}{W}{B}" Or manaprod = "{U}{R}{B}{W}" Or manaprod = "{U}{B}{W}{R}" Or manaprod = "{U}{B}{R}{W}" Or manaprod = "{R}{U}{W}{B}" Or manaprod = "{R}{U}{B}{W}" Or manaprod = "{R}{W}{U}{B}" Or manaprod = "{R}{W}{B}{U}" Or manaprod = "{R}{B}{U}{W}" Or manaprod = "{R}{B}{W}{U}" Or manaprod = "{B}{U}{R}{W}" Or manaprod = "{B}{U}{W}{R}" Or manaprod = "{B}{R}{U}{W}" Or manaprod = "{B}{R}{W}{U}" Or manaprod = "{B}{W}{U}{R}" Or manaprod = "{B}{W}{R}{U}" Then manaprod = "{W}{U}{B}{R}"

        ' This test looks for the five letters anywhere in the string rather than matching exact
        ' forms, so it catches all orderings of the five symbols. It rewrites the whole string to
        ' "{W}{U}{B}{R}{G}".
        If InStr(manaprod, "W") > 0 And InStr(manaprod, "U") > 0 And InStr(manaprod, "B") > 0 And InStr(manaprod, "R") > 0 And InStr(manaprod, "G") > 0 Then manaprod = "{W}{U}{B}{R}{G}"

        ' "{C}" always goes back at the end, whatever order it had before. Trace: "{C}{U}{G}" is
        ' stripped to "{U}{G}", reordered to "{G}{U}", and returned as "{G}{U}{C}". A lone "{C}"
        ' becomes an empty string and then comes back as "{C}".
        If incl_incol Then manaprod = manaprod & "{C}"

        Return manaprod
    End Function

    ''' <summary>
    ''' The function's own name is its return value and starts as the input, so any code not listed
    ''' below comes back unchanged. Each listed code must match exactly, with no braces. For
    ''' example, "WG" gives "GW", and "UBG" gives "BGU".
    ''' </summary>
    Function Reorder_id_color(ByVal id_color As String) As String
        Reorder_id_color = id_color
        If id_color = "WG" Then Reorder_id_color = "GW"
        If id_color = "WR" Then Reorder_id_color = "RW"
        If id_color = "UG" Then Reorder_id_color = "GU"
        If id_color = "WBR" Then Reorder_id_color = "RWB"
        If id_color = "WRG" Then Reorder_id_color = "RGW"
        If id_color = "WUR" Then Reorder_id_color = "URW"
        If id_color = "UBG" Then Reorder_id_color = "BGU"
        If id_color = "WUG" Then Reorder_id_color = "GWU"
        If id_color = "URG" Then Reorder_id_color = "GUR"
        If id_color = "WBRG" Then Reorder_id_color = "BRGW"
        If id_color = "WURG" Then Reorder_id_color = "RGWU"
        If id_color = "WUBG" Then Reorder_id_color = "GWUB"
    End Function

    ''' <summary>
    ''' Returns one letter for each word found in mana_string, and skips a letter already present in
    ''' clr_already so the caller can add only new letters. The words and letters are White→W,
    ''' Blue→U, Black→B, Red→R, Green→G, Land→L, Artifact→A and Colorless→C.
    ''' </summary>
    Function MTG_ColorFaceBack(ByVal mana_string As String, ByVal clr_already As String) As String
        MTG_ColorFaceBack = ""
        ' The = comparison binds before And, so each test is a position And a Boolean. True is -1,
        ' whose bits are all set, so the result is the position itself. The test is nonzero only
        ' when the word is found and the letter is absent.
        If (InStr(mana_string, "White") And InStr(clr_already, "W") = 0) Then MTG_ColorFaceBack = "W" & MTG_ColorFaceBack
        ' Each hit is prepended, so the output runs in the reverse of the check order. For
        ' example, "White Blue" with an empty clr_already gives "UW".
        If (InStr(mana_string, "Blue") And InStr(clr_already, "U") = 0) Then MTG_ColorFaceBack = "U" & MTG_ColorFaceBack
        If (InStr(mana_string, "Black") And InStr(clr_already, "B") = 0) Then MTG_ColorFaceBack = "B" & MTG_ColorFaceBack
        If (InStr(mana_string, "Red") And InStr(clr_already, "R") = 0) Then MTG_ColorFaceBack = "R" & MTG_ColorFaceBack
        If (InStr(mana_string, "Green") And InStr(clr_already, "G") = 0) Then MTG_ColorFaceBack = "G" & MTG_ColorFaceBack
        If (InStr(mana_string, "Land") And InStr(clr_already, "L") = 0) Then MTG_ColorFaceBack = "L" & MTG_ColorFaceBack
        If (InStr(mana_string, "Artifact") And InStr(clr_already, "A") = 0) Then MTG_ColorFaceBack = "A" & MTG_ColorFaceBack
        ' When mana_string matches no word, or every letter is already in clr_already, the result
        ' stays the empty string set at the start. For example, "Black Green" with clr_already "B"
        ' returns just "G".
        If (InStr(mana_string, "Colorless") And InStr(clr_already, "C") = 0) Then MTG_ColorFaceBack = "C" & MTG_ColorFaceBack
    End Function

End Module
