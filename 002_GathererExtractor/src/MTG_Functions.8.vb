' Converts mana costs and rules text into one brace-based symbol notation. Bare cost symbols are
' wrapped in braces. Slashed hybrid, two-generic hybrid and Phyrexian symbols lose their slash,
' and Phyrexian symbols are reordered so P comes first. Ability text also has its HTML breaks and
' italics swapped for the markers held in the Options_ values. Each function is a fixed chain of
' Replace calls on one string, so every step sees the earlier steps' output and call order decides
' the result.
Partial Module MTG_Functions

    Function MTG_ManaMCtoTXT(ByVal mana As String) As String
        ' Numbers are wrapped from 20 down, so a two-digit value is braced before its single
        ' digits split it: "12" becomes "{12}", then "{1{2}}", then "{{1}{2}}", which the loop at
        ' the next digit pass rejoins.
        Dim num As Integer = 20
        For num = 20 To 0 Step -1
            mana = Replace(mana, num.ToString, "{" + num.ToString + "}")
        Next
        ' Letters are wrapped only after digits, and no letter occurs inside a brace produced so
        ' far, so "3RR" ends as "{3}{R}{R}".
        mana = Replace(mana, "X", "{X}")
        mana = Replace(mana, "B", "{B}")
        mana = Replace(mana, "U", "{U}")
        mana = Replace(mana, "W", "{W}")
        mana = Replace(mana, "R", "{R}")
        mana = Replace(mana, "G", "{G}")
        mana = Replace(mana, "S", "{S}")
        mana = Replace(mana, "Y", "{Y}")
        mana = Replace(mana, "Z", "{Z}")
        mana = Replace(mana, "C", "{C}")

        ' A slashed pair becomes two bare characters without braces: "2/W" is "{2}/{W}" here and
        ' ends as "2W".
        mana = Replace(mana, "{2}/{W}", "2W")
        mana = Replace(mana, "{2}/{U}", "2U")
        mana = Replace(mana, "{2}/{B}", "2B")
        mana = Replace(mana, "{2}/{G}", "2G")
        mana = Replace(mana, "{2}/{R}", "2R")
        mana = Replace(mana, "{G}/{W}", "GW")
        mana = Replace(mana, "{G}/{U}", "GU")
        mana = Replace(mana, "{B}/{G}", "BG")
        mana = Replace(mana, "{B}/{R}", "BR")
        mana = Replace(mana, "{R}/{G}", "RG")
        mana = Replace(mana, "{R}/{W}", "RW")
        mana = Replace(mana, "{U}/{B}", "UB")
        mana = Replace(mana, "{U}/{R}", "UR")
        mana = Replace(mana, "{W}/{B}", "WB")
        mana = Replace(mana, "{W}/{U}", "WU")

        mana = Replace(mana, "{R/W}", "{RW}")

        '{2}{R}: Create a 4/1 red Elemental creature token. It gains haste until end of turn.
        For num = 0 To 9
            ' Rejoins numbers split by the first loop: "{{1}{2}}" becomes "{12}", and "{{2}{0}}"
            ' becomes "{20}".
            mana = Replace(mana, "{1}/{" + num.ToString + "}", "1" + num.ToString + "")
            mana = Replace(mana, "{1}{" + num.ToString + "}", "1" + num.ToString + "")

            mana = Replace(mana, "{2}/{" + num.ToString + "}", "2" + num.ToString + "")
            mana = Replace(mana, "{2}{" + num.ToString + "}", "2" + num.ToString + "")
        Next

        ' P is never wrapped, so "RP" arrives as "{R}P" and leaves as "PR", with P moved to the
        ' front.
        mana = Replace(mana, "{R}P", "PR")
        mana = Replace(mana, "{U}P", "PU")
        mana = Replace(mana, "{W}P", "PW")
        mana = Replace(mana, "{G}P", "PG")
        mana = Replace(mana, "{B}P", "PB")

        ' Phyrexian symbols that were already braced get the same P-first order, so "{RP}" becomes
        ' "{PR}".
        mana = Replace(mana, "{RP}", "{PR}")
        mana = Replace(mana, "{UP}", "{PU}")
        mana = Replace(mana, "{WP}", "{PW}")
        mana = Replace(mana, "{GP}", "{PG}")
        mana = Replace(mana, "{BP}", "{PB}")

        Return mana
    End Function

    Function MTG_ManaSFtoTXT(ByVal mana As String) As String
        ' Input is already braced; only the slash is dropped, and Phyrexian symbols put P first,
        ' so "{W/P}" becomes "{PW}". Unlisted symbols pass through unchanged.
        mana = Replace(mana, "{2/W}", "{2W}")
        mana = Replace(mana, "{2/U}", "{2U}")
        mana = Replace(mana, "{2/B}", "{2B}")
        mana = Replace(mana, "{2/G}", "{2G}")
        mana = Replace(mana, "{2/R}", "{2R}")

        mana = Replace(mana, "{W/P}", "{PW}")
        mana = Replace(mana, "{U/P}", "{PU}")
        mana = Replace(mana, "{B/P}", "{PB}")
        mana = Replace(mana, "{G/P}", "{PG}")
        mana = Replace(mana, "{R/P}", "{PR}")

        mana = Replace(mana, "{G/W}", "{GW}")
        mana = Replace(mana, "{G/U}", "{GU}")
        mana = Replace(mana, "{B/G}", "{BG}")
        mana = Replace(mana, "{B/R}", "{BR}")
        mana = Replace(mana, "{R/G}", "{RG}")
        mana = Replace(mana, "{R/W}", "{RW}")
        mana = Replace(mana, "{U/B}", "{UB}")
        mana = Replace(mana, "{U/R}", "{UR}")
        mana = Replace(mana, "{W/B}", "{WB}")
        mana = Replace(mana, "{W/U}", "{WU}")

        Return mana
    End Function

    Function LogMCtoTXT(ByVal namecard As String, ByVal ability As String) As String
        ' The double break is replaced before the single one, so "<br><br>" yields one
        ' Options_SautLigne value rather than two.
        ability = Replace(ability, "<br><br>", Options_SautLigne.Value)
        ability = Replace(ability, "<br>", Options_SautLigne.Value)

        ability = Replace(ability, "<i>", Options_OuvreItalique.Value)
        ability = Replace(ability, "</i>", Options_FermeItalique.Value)

        ' Each parenthesised span gets the italic open marker before it and the close marker after
        ' it.
        ability = Replace(ability, "(", Options_OuvreItalique.Value + "(")
        ability = Replace(ability, ")", ")" + Options_FermeItalique.Value)

        ' Strips the "[ and ]" wrappers and collapses doubled quotes to a single quote.
        ability = Replace(ability, """[", "")
        ability = Replace(ability, "]""", "")
        ability = Replace(ability, """""", """")

        ability = Replace(ability, "{RP}", "{PR}")
        ability = Replace(ability, "{UP}", "{PU}")
        ability = Replace(ability, "{WP}", "{PW}")
        ability = Replace(ability, "{GP}", "{PG}")
        ability = Replace(ability, "{BP}", "{PB}")

        ability = Replace(ability, "{G/W}", "{GW}")
        ability = Replace(ability, "{G/U}", "{GU}")
        ability = Replace(ability, "{B/G}", "{BG}")
        ability = Replace(ability, "{B/R}", "{BR}")
        ability = Replace(ability, "{R/G}", "{RG}")
        ability = Replace(ability, "{R/W}", "{RW}")
        ability = Replace(ability, "{U/B}", "{UB}")
        ability = Replace(ability, "{U/R}", "{UR}")
        ability = Replace(ability, "{W/B}", "{WB}")
        ability = Replace(ability, "{W/U}", "{WU}")

        ability = Replace(ability, "{2}/{W}", "2W")
        ability = Replace(ability, "{2}/{U}", "2U")
        ability = Replace(ability, "{2}/{B}", "2B")
        ability = Replace(ability, "{2}/{G}", "2G")
        ability = Replace(ability, "{2}/{R}", "2R")

        '{2}{R}: Create a 4/1 red Elemental creature token. It gains haste until end of turn.
        For num As Integer = 0 To 9
            ' Joins adjacent or slashed digit braces, so "{1}{0}" becomes "10" with no braces.
            ability = Replace(ability, "{1}/{" + num.ToString + "}", "1" + num.ToString + "")
            ability = Replace(ability, "{1}{" + num.ToString + "}", "1" + num.ToString + "")

            ability = Replace(ability, "{2}/{" + num.ToString + "}", "2" + num.ToString + "")
            ability = Replace(ability, "{2}{" + num.ToString + "}", "2" + num.ToString + "")
        Next

        ' For these six card names the processed text is discarded and replaced by that land's
        ' single mana symbol.
        If namecard = "Island" Then ability = "{U}"
        If namecard = "Swamp" Then ability = "{B}"
        If namecard = "Mountain" Then ability = "{R}"
        If namecard = "Forest" Then ability = "{G}"
        If namecard = "Plains" Then ability = "{W}"
        If namecard = "Wastes" Then ability = "{C}"

        Return ability
    End Function

End Module
