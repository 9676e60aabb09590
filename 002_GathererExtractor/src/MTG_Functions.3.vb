' Derives a compact mana-symbol string for a card from its ability text, type line and name. The
' ability text is scanned clause by clause for "add" effects, and basic land types in the type
' line add their colours. Fixed phrases and lists of card names then widen or override the result.
' Finally the string is converted to symbols, reordered and optionally tagged with energy.
Partial Module MTG_Functions


    ''' <summary>
    ''' Colours collect in MTG_mana without duplicates. Colorless output is kept as the word
    ''' "Colorless" until the end, and its leading C also stops the {c} check from adding it a
    ''' second time.
    ''' </summary>
    Function MTG_Mana_produit(ByVal capa As String, ByVal type As String, ByVal nom As String) As String
        Dim MTG_mana, capa_mana As String
        Dim debut As Integer
        Dim fin As Integer
        Dim add_E As Boolean

        MTG_mana = ""
        capa_mana = ""
        add_E = False
        Dim capa_full As String = LCase(capa)

        ' Energy is only detected when the option is on, and {E} is appended after reordering, so
        ' it always ends the result.
        If Options_IncludeE.Value Then
            If InStr(LCase(capa), "you get {e}") > 0 Then add_E = True
        End If

        ' Any mention of " to the ante" skips the whole scan. Each pass handles the first "add "
        ' and the text up to the first period, then drops everything through that period.
        While InStr(LCase(capa), "add ") > 0 And InStr(LCase(capa), " to the ante") = 0

            '****Mana

            debut = InStr(LCase(capa), "add ")
            fin = InStr(LCase(capa), ".")

            ' Takes the text between "add " and the period: for "{t}: add {r}." debut is 6 and fin
            ' is 13, giving Substring(9, 3) = "{r}". A shorter span leaves capa_mana as it was
            ' from the previous pass.
            If fin >= debut + 5 Then capa_mana = LCase(capa).Substring(debut + 3, fin - debut - 4)

            If capa_mana <> "" Then

                ' Matching "{w" or "w}" also catches hybrid symbols such as {w/u}; each colour is
                ' appended only once.
                If InStr(MTG_mana, "W") = 0 Then If InStr(capa_mana, "{w") > 0 Or InStr(capa_mana, "w}") > 0 Then MTG_mana += "{W}"
                If InStr(MTG_mana, "U") = 0 Then If InStr(capa_mana, "{u") > 0 Or InStr(capa_mana, "u}") > 0 Then MTG_mana += "{U}"
                If InStr(MTG_mana, "G") = 0 Then If InStr(capa_mana, "{g") > 0 Or InStr(capa_mana, "g}") > 0 Then MTG_mana += "{G}"
                If InStr(MTG_mana, "R") = 0 Then If InStr(capa_mana, "{r") > 0 Or InStr(capa_mana, "r}") > 0 Then MTG_mana += "{R}"
                If InStr(MTG_mana, "B") = 0 Then If InStr(capa_mana, "{b") > 0 Or InStr(capa_mana, "b}") > 0 Then MTG_mana += "{B}"
                If InStr(MTG_mana, "C") = 0 Then If InStr(capa_mana, "{c") > 0 Or InStr(capa_mana, "c}") > 0 Then MTG_mana += "Colorless"
                ' Any X or digit symbol counts as generic mana and is recorded as Colorless.
                If InStr(MTG_mana, "Colorless") = 0 Then If InStr(capa_mana, "{x") > 0 Or _
                   InStr(capa_mana, "{1") > 0 Or InStr(capa_mana, "1}") > 0 Or _
                   InStr(capa_mana, "{2") > 0 Or InStr(capa_mana, "2}") > 0 Or _
                   InStr(capa_mana, "{3") > 0 Or InStr(capa_mana, "3}") > 0 Or _
                   InStr(capa_mana, "{4") > 0 Or InStr(capa_mana, "4}") > 0 Or _
                   InStr(capa_mana, "{5") > 0 Or InStr(capa_mana, "5}") > 0 Or _
                   InStr(capa_mana, "{6") > 0 Or InStr(capa_mana, "6}") > 0 Or _
                   InStr(capa_mana, "{7") > 0 Or InStr(capa_mana, "7}") > 0 Or _
                   InStr(capa_mana, "{8") > 0 Or InStr(capa_mana, "8}") > 0 Or _
                   InStr(capa_mana, "{9") > 0 Or InStr(capa_mana, "9}") > 0 Then MTG_mana += "Colorless"
                ' Any-colour wording replaces the collected colours with all five, keeping
                ' Colorless if it was already found.
                If InStr(capa_mana, "mana of any color") > 0 Or InStr(capa_mana, "mana of any one color") > 0 Or InStr(capa_mana, "mana of the chosen color") > 0 Or _
                   InStr(capa_mana, "mana of that type") Or InStr(capa_mana, "mana of that color") Then
                    If InStr(MTG_mana, "Colorless") = 0 Then MTG_mana = "{W}{U}{B}{R}{G}" Else MTG_mana = "{W}{U}{B}{R}{G}Colorless"
                End If

            End If

            ' Without a period the rest of the text cannot be split, so the scan stops.
            If fin = 0 Then Exit While

            ' fin is 1-based, so Substring(fin) starts just after the period; the text shrinks on
            ' every pass, which ends the loop.
            capa = LCase(capa).Substring(fin, capa.Length - fin)

        End While

        '****Basic Land

        If InStr(MTG_mana, "W") = 0 And InStr(LCase(type), "plains") > 0 Then MTG_mana += "{W}"
        If InStr(MTG_mana, "U") = 0 And InStr(LCase(type), "island") > 0 Then MTG_mana += "{U}"
        If InStr(MTG_mana, "G") = 0 And InStr(LCase(type), "forest") > 0 Then MTG_mana += "{G}"
        If InStr(MTG_mana, "R") = 0 And InStr(LCase(type), "mountain") > 0 Then MTG_mana += "{R}"
        If InStr(MTG_mana, "B") = 0 And InStr(LCase(type), "swamp") > 0 Then MTG_mana += "{B}"

        ' Runs on the full ability text, as it was before the loop trimmed capa.
        If InStr(capa_full, "add to your mana pool one mana of any color") > 0 Or InStr(capa_full, "player adds one mana to his or her mana pool of the same type") Or _
           InStr(capa_full, "add one mana of the type") Or InStr(capa_full, "add to your mana pool one mana of any type") > 0 Then
            If InStr(MTG_mana, "Colorless") = 0 Then MTG_mana = "{W}{U}{B}{R}{G}" Else MTG_mana = "{W}{U}{B}{R}{G}Colorless"
        End If

        ' These named cards are forced to all five colours, whatever the text patterns produced.
        If nom = "Extraplanar Lens" Or nom = "Reflecting Pool" Or nom = "Elemental Resonance" Or nom = "Doubling Cube" Or nom = "Dawn's Reflection" Or nom = "Winter's Night" Or nom = "Piracy" Or _
           nom = "Heartbeat of Spring" Or nom = "Mana Flare" Or nom = "Fertile Ground" Or nom = "Utopia Sprawl" Or nom = "Mirari's Wake" Or nom = "Chrome Mox" Or nom = "Command Tower" Then
            If InStr(MTG_mana, "Colorless") = 0 Then MTG_mana = "{W}{U}{B}{R}{G}" Else MTG_mana = "{W}{U}{B}{R}{G}Colorless"
        End If

        ' The name checks from here on overwrite the whole result with a single colour, or with an
        ' empty string for one card.
        If nom = "Urborg, Tomb of Yawgmoth" Then MTG_mana = "{B}"
        If nom = "Priest of Yawgmoth" Then MTG_mana = "{B}"
        If nom = "Sacrifice" Then MTG_mana = "{B}"
        If nom = "Soldevi Adnate" Then MTG_mana = "{B}"

        If nom = "Magus of the Vineyard" Then MTG_mana = "{G}"
        If nom = "Eladamri's Vineyard" Then MTG_mana = "{G}"
        If nom = "Wild Growth" Then MTG_mana = "{G}"
        If nom = "Valleymaker" Then MTG_mana = "{G}"
        If nom = "Viridian Joiner" Then MTG_mana = "{G}"

        If nom = "High Tide" Then MTG_mana = "{U}"
        If nom = "Island Fish Jasconius" Then MTG_mana = ""

        'Transform into mana symbols
        MTG_mana = Replace(MTG_mana, "Colorless", "{C}")
        ' The conversion to {C} happens before reordering, so {C} is included in the reordering.
        MTG_mana = Rearrange_ordre_mana(MTG_mana)

        If add_E Then MTG_mana += "{E}"

        Return MTG_mana

    End Function


End Module
