' Builds short text codes from card fields: a color code from the mana cost, type line and ability
' text, a half-step rounding of rating strings, and corrected spellings of artist credits.
' MTG_Color works through each "//" half of the cost and appends a letter for each color symbol it
' finds. Words in the type line and "is <color>" sentences then replace the colorless "C", and
' optional hybrid and multicolor markers are added last. Those markers and the rounding read
' option objects on every call, so results follow the current settings. The functions share no
' state, so they can be called in any order.
Partial Module MTG_Functions


    ''' <summary>
    ''' Returns letters such as "GW", "A" or "R // U", plus " (H)" or " (O)" markers. The code is
    ''' built by appending to one string, so the order of the steps below decides the result.
    ''' </summary>
    Public Function MTG_Color(ByVal mana_string As String, ByVal type As String, ByVal capa As String, ByVal nom As String) As String
        Dim color_code As String = ""
        Dim tempcolor As String = ""
        Dim manasplit() As String
        Dim tempcolorcode As Integer = 0
        Dim i As Integer
        Dim counter_gold As Integer

        ' A cost containing "//" is treated as two halves. Only manasplit(0) and manasplit(1) are
        ' read, so any third half is ignored.
        If InStr(mana_string, "//") > 0 Then tempcolorcode = 1
        manasplit = Split(mana_string, "//")
        ' tempcolorcode is reused as a counter further down, but VB evaluates the For upper bound
        ' once, so that does not change the number of passes.
        For i = 0 To tempcolorcode
            tempcolor = manasplit(i)
            If i = 1 Then color_code &= " // "
            ' Bare letters are tested, not braced symbols, so any G, W, U, B or R anywhere in the
            ' half counts as a color. "C" goes in first so the type and text rules below can strip
            ' it.
            If InStr(tempcolor, "G") = 0 And InStr(tempcolor, "W") = 0 And InStr(tempcolor, "U") = 0 And InStr(tempcolor, "B") = 0 And InStr(tempcolor, "R") = 0 Then color_code &= "C"
            ' Replace runs on the whole string built so far, so it also removes a "C" written for
            ' the first half. For example, "{3}" with an Artifact type gives "C" and then "A".
            If InStr(type, "Artifact") > 0 Then color_code = Replace(color_code, "C", "") & "A"
            If InStr(type, "Land") > 0 Then color_code = Replace(color_code, "C", "") & "L"
            If InStr(tempcolor, "G") > 0 Then color_code &= "G"
            If InStr(tempcolor, "W") > 0 Then color_code &= "W"
            If InStr(tempcolor, "U") > 0 Then color_code &= "U"
            If InStr(tempcolor, "R") > 0 Then color_code &= "R"
            If InStr(tempcolor, "B") > 0 Then color_code &= "B"
            If InStr(type, "Plane ") > 0 Then color_code = Replace(color_code, "C", "") & "P"
            If InStr(type, "Scheme") > 0 Then color_code = Replace(color_code, "C", "") & "S"
            If InStr(type, "Phenomenon") > 0 Then color_code = Replace(color_code, "C", "") & "E"


            ' Text such as "<name> is blue" drops the "C" and adds the letter. If the cost already
            ' has that color, the letter appears twice.
            If InStr(capa, nom & " is all colors") > 0 Then color_code = Replace(color_code, "C", "") & "WUBRG"
            If InStr(capa, nom & " is blue") > 0 Then color_code = Replace(color_code, "C", "") & "U"
            If InStr(capa, nom & " is black") > 0 Then color_code = Replace(color_code, "C", "") & "B"
            If InStr(capa, nom & " is red") > 0 Then color_code = Replace(color_code, "C", "") & "R"
            If InStr(capa, nom & " is green") > 0 Then color_code = Replace(color_code, "C", "") & "G"
            If InStr(capa, nom & " is white") > 0 Then color_code = Replace(color_code, "C", "") & "W"
            ' A colorless statement removes every color letter from the whole string, earlier half
            ' included, and appends "C".
            If InStr(capa, nom & " is colorless") > 0 Or InStr(LCase(capa), "this card has no color") > 0 Then color_code = Replace(Replace(Replace(Replace(Replace(color_code, "R", ""), "W", ""), "U", ""), "G", ""), "B", "") & "C"

            'hybrides
            If Options_Specify_Hybrid.Value = True Then
                ' Checks the ten listed two-color hybrid pairs. " (H)" is added only when no
                ' single colored symbol is present, so "{GW}{GW}" becomes "GW (H)" but "{GW}{G}"
                ' gets no marker.
                If InStr(tempcolor, "{BG}") > 0 Or InStr(tempcolor, "{BR}") > 0 Or InStr(tempcolor, "{GU}") > 0 Or InStr(tempcolor, "{GW}") > 0 Or InStr(tempcolor, "{RG}") > 0 Or InStr(tempcolor, "{RW}") > 0 Or InStr(tempcolor, "{UB}") > 0 Or InStr(tempcolor, "{UR}") > 0 Or InStr(tempcolor, "{WB}") > 0 Or InStr(tempcolor, "{WU}") > 0 Then
                    If InStr(tempcolor, "{W}") = 0 And InStr(tempcolor, "{U}") = 0 And InStr(tempcolor, "{B}") = 0 And InStr(tempcolor, "{R}") = 0 And InStr(tempcolor, "{G}") = 0 Then color_code &= " (H)"
                End If
            End If

            'or
            If Options_Specify_Gold.Value = True Then
                ' The count is reset for each half, so the markers are decided per half.
                counter_gold = 0
                If InStr(tempcolor, "{W}") > 0 Then counter_gold += 1
                If InStr(tempcolor, "{U}") > 0 Then counter_gold += 1
                If InStr(tempcolor, "{B}") > 0 Then counter_gold += 1
                If InStr(tempcolor, "{R}") > 0 Then counter_gold += 1
                If InStr(tempcolor, "{G}") > 0 Then counter_gold += 1
                ' A half is marked " (O)" when it has a single colored symbol plus a hybrid pair,
                ' or at least two different single symbols. For example, "{2}{G}{W}" gives "GW
                ' (O)". The "is all colors" text also earns the mark.
                If counter_gold >= 1 And (InStr(tempcolor, "{BG}") > 0 Or InStr(tempcolor, "{BR}") > 0 Or InStr(tempcolor, "{GU}") > 0 Or InStr(tempcolor, "{GW}") > 0 Or InStr(tempcolor, "{RG}") > 0 Or InStr(tempcolor, "{RW}") > 0 Or InStr(tempcolor, "{UB}") > 0 Or InStr(tempcolor, "{UR}") > 0 Or InStr(tempcolor, "{WB}") > 0 Or InStr(tempcolor, "{WU}") > 0) Then
                    color_code &= " (O)"
                ElseIf counter_gold >= 2 Then
                    color_code &= " (O)"
                ElseIf InStr(capa, nom & " is all colors") > 0 Then
                    color_code &= " (O)"
                End If

                'phyrex
                tempcolorcode = 0
                ' Counts the different "{2X}" symbols in this half.
                If InStr(tempcolor, "{2W}") > 0 Then tempcolorcode += 1
                If InStr(tempcolor, "{2U}") > 0 Then tempcolorcode += 1
                If InStr(tempcolor, "{2B}") > 0 Then tempcolorcode += 1
                If InStr(tempcolor, "{2R}") > 0 Then tempcolorcode += 1
                If InStr(tempcolor, "{2G}") > 0 Then tempcolorcode += 1
                If tempcolorcode > 1 Then
                    ' With more than one such symbol, " (O)" is added unless the text after the
                    ' last "//" already holds "(O". When there is no "//", InStrRev returns 0, so
                    ' the whole string is searched.
                    If InStr(Mid(color_code, InStrRev(color_code, "//") + 1), "(O") = 0 Then color_code &= " (O)"
                End If

            End If

        Next i

        ' Only these exact strings are collapsed to "C". Colorless results that picked up a marker
        ' therefore return plain "C".
        If color_code = "C (O)" Or color_code = "C (H)" Or color_code = "C (H) (O)" Then color_code = "C"
        ' A fixed list of names gets a hard-set code that discards everything computed above,
        ' including any " // " half and markers. Only one entry adds " (O)" again, and only when
        ' the gold option is on.
        If nom = "Perfected Form" Then
            color_code = "U"
        ElseIf nom = "Infectious Curse" Then
            color_code = "B"
        ElseIf nom = "Avacyn, the Purifier" Then
            color_code = "R"
        ElseIf nom = "Arlinn, Embraced by the Moon" Then
            color_code = "RG"
            If Options_Specify_Gold.Value = True Then color_code &= " (O)"
        ElseIf nom = "Ancient of the Equinox" Then
            color_code = "G"
        ElseIf nom = "Lunarch Inquisitors" Then
            color_code = "W"
        ElseIf nom = "Neck Breaker" Then
            color_code = "R"
        ElseIf nom = "Branded Howler" Then
            color_code = "R"
        ElseIf nom = "Bearer of Overwhelming Truths" Then
            color_code = "U"
        ElseIf nom = "Krallenhorde Howler" Then
            color_code = "G"
        ElseIf nom = "Insidious Mist" Then
            color_code = "U"
        ElseIf nom = "Gatstaf Ravagers" Then
            color_code = "R"
        ElseIf nom = "Vildin-Pack Alpha" Then
            color_code = "R"
        ElseIf nom = "Westvale Cult Leader" Then
            color_code = "W"
        ElseIf nom = "Scrounged Scythe" Then
            color_code = "A"
        ElseIf nom = "Heir to the Night" Then
            color_code = "B"
        ElseIf nom = "Lone Wolf of the Natterknolls" Then
            color_code = "G"
        ElseIf nom = "Timber Shredder" Then
            color_code = "G"
        ElseIf nom = "Flameheart Werewolf" Then
            color_code = "R"
        ElseIf nom = "Demon-Possessed Witch" Then
            color_code = "B"
        ElseIf nom = "Lambholt Butcher" Then
            color_code = "G"
        ElseIf nom = "Ashmouth Blade" Then
            color_code = "A"
        ElseIf nom = "Wayward Disciple" Then
            color_code = "B"
        ElseIf nom = "Werewolf of Ancient Hunger" Then
            color_code = "G"
        ElseIf nom = "Skin Shedder" Then
            color_code = "R"
        ElseIf nom = "One of the Pack" Then
            color_code = "G"
        ElseIf nom = "Persistent Nightmare" Then
            color_code = "U"
        ElseIf nom = "Awoken Horror" Then
            color_code = "U"
        ElseIf nom = "Stonewing Antagonizer" Then
            color_code = "A"
        ElseIf nom = "Incited Rabble" Then
            color_code = "R"
        ElseIf nom = "Unimpeded Trespasser" Then
            color_code = "U"
        ElseIf nom = "Moonrise Intruder" Then
            color_code = "R"

        ElseIf nom = "Chandra, Roaring Flame" Then
            color_code = "R"
        ElseIf nom = "Jace, Telepath Unbound" Then
            color_code = "U"
        ElseIf nom = "Gideon, Battle-Forged" Then
            color_code = "W"
        ElseIf nom = "Liliana, Defiant Necromancer" Then
            color_code = "B"
        ElseIf nom = "Nissa, Sage Animist" Then
            color_code = "G"
        End If
        ' Tokens get a "K" prefix. An Emblem type then removes every "K" and prefixes "KM", so
        ' "Token Emblem" gives "KM" once rather than "KMK".
        If InStr(type, "Token") > 0 Then color_code = "K" & color_code
        If InStr(type, "Emblem") > 0 Then color_code = "KM" & Replace(color_code, "K", "")
        Return color_code
    End Function
    ''' <summary>
    ''' When rounding is on, the value is snapped to the nearest half step from 0 to 5, with each
    ''' upper bound exclusive. For example, "3.3" falls in [3.25, 3.75) and returns "3.5", and
    ''' "0.75" returns "1". Val reads only the leading number with a period as decimal point, so
    ''' text that is not a number gives 0 and returns "0". Values below zero match no branch and
    ''' reach Return Nothing.
    ''' </summary>
    Public Function Approx(ByVal str As String) As String
        If Options_RoundingRatings.Value = True Then
            If Val(str) >= 0.0 And Val(str) < 0.25 Then
                Return "0"
            ElseIf Val(str) >= 0.25 And Val(str) < 0.75 Then
                Return "0.5"
            ElseIf Val(str) >= 0.75 And Val(str) < 1.25 Then
                Return "1"
            ElseIf Val(str) >= 1.25 And Val(str) < 1.75 Then
                Return "1.5"
            ElseIf Val(str) >= 1.75 And Val(str) < 2.25 Then
                Return "2"
            ElseIf Val(str) >= 2.25 And Val(str) < 2.75 Then
                Return "2.5"
            ElseIf Val(str) >= 2.75 And Val(str) < 3.25 Then
                Return "3"
            ElseIf Val(str) >= 3.25 And Val(str) < 3.75 Then
                Return "3.5"
            ElseIf Val(str) >= 3.75 And Val(str) < 4.25 Then
                Return "4"
            ElseIf Val(str) >= 4.25 And Val(str) < 4.75 Then
                Return "4.5"
            ElseIf Val(str) >= 4.75 Then
                Return "5"
            End If
        Else
            ' With rounding off, the input is returned unchanged.
            Return str
        End If
        Return Nothing
    End Function
    Public Function MTG_CorrectionArtist(ByVal artist As String) As String
        ' The substring rules run in order, each on the result of the previous one, so a later
        ' rule sees what earlier ones wrote. Replace here compares case-sensitively.
        Dim res As String
        res = Replace(artist, "Christoper Rush", "Christopher Rush")
        res = Replace(res, "John J. Muth", "Jon J Muth")
        res = Replace(res, "Steve Belledin", "Steven Belledin")
        res = Replace(res, "Kaja & Phil Foglio", "Kaja Foglio & Phil Foglio")
        res = Replace(res, "William Murai", "Willian Murai")
        res = Replace(res, "Daven Kendall", "Dave Kendall")
        res = Replace(res, "Trevon Claxton", "Trevor Claxton")
        res = Replace(res, "Anthony Waters", "Anthony S. Waters")
        res = Replace(res, "Brian Snõddy", "Brian Snoddy")
        res = Replace(res, "Dennis Detwiler", "Dennis Detwiller")
        res = Replace(res, "Denise Detwiler", "Dennis Detwiller")
        res = Replace(res, "DiTerrlizzi", "DiTerlizzi")
        res = Replace(res, "Gabot Szikszai", "Gabor Szikszai")
        res = Replace(res, "Scott M. Fisher", "Scott M. Fischer")
        res = Replace(res, "Sam Woods", "Sam Wood")
        res = Replace(res, "Richard Kane-Ferguson", "Richard Kane Ferguson")
        res = Replace(res, "L.A. Williams", "L. A. Williams")
        res = Replace(res, "G. Darrow and I. Rabarot", "G. Darrow & I. Rabarot")
        res = Replace(res, "Ken Meyer  Jr.", "Ken Meyer, Jr.")
        res = Replace(res, "Edward Beard, Jr.", "Edward P. Beard, Jr.")
        res = Replace(res, "Edward Beard, Jr.", "Edward P. Beard, Jr.")
        res = Replace(res, "Edward P. Beard Jr.", "Edward P. Beard, Jr.")
        res = Replace(res, "Matt Steward", "Matt Stewart")

        ' These rules need the whole credit to match exactly. A substring Replace of a short name
        ' would also fire inside credits that already carry the full name and duplicate part of
        ' it. The second check matches the output of the second Replace above, so a lone credit of
        ' that name is rewritten twice.
        If res = "Parente" Then res = "Paolo Parente"
        If res = "Jon J Muth" Then res = "Jon J. Muth"
        If res = "Melissa Benson" Then res = "Melissa A. Benson"
        If res = "Greg & Tim Hildebrandt" Then res = "Greg Hildebrandt & Tim Hildebrandt"
        If res = "Randy Asplund" Then res = "Randy Asplund-Faith"
        If res = "Allan Pollack" Then res = "Alan Pollack"
        Return res

    End Function


End Module
