' Normalizes card data read from Gatherer before it is stored: it overrides numbers for a fixed
' set of IDs, rewrites split, double-faced and flip card names against the Card_SplitReplacement,
' Card_BackReplacement and Card_FlipReplacement tables, flags token entries, maps rarity words to
' single letters, and reformats Fuse ability text. Every function is stateless apart from reading
' those module-level tables and the Options_* markup values. The name functions return an Object
' array whose element 0 is the resulting name and element 1 a Boolean saying whether any table row
' matched.
Imports System
Imports System.Net.WebClient
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Module MTG_Functions

    ''' <summary>
    ''' Looks up IDtoAdd in a fixed ID-to-number table and returns the paired string, so "9780"
    ''' gives "28". Any ID not listed, including an empty string, returns NumberToAdd unchanged
    ''' because the return value is seeded with it before the chain.
    ''' </summary>
    Public Function CorrectNumberAltered(ByVal IDtoAdd As String, ByVal NumberToAdd As String) As String
        CorrectNumberAltered = NumberToAdd
        If IDtoAdd = "195192" Then
            CorrectNumberAltered = "267"
        ElseIf IDtoAdd = "195158" Then
            CorrectNumberAltered = "266"
        ElseIf IDtoAdd = "195177" Then
            CorrectNumberAltered = "268"
        ElseIf IDtoAdd = "195183" Then
            CorrectNumberAltered = "269"
        ElseIf IDtoAdd = "195187" Then
            CorrectNumberAltered = "254"
        ElseIf IDtoAdd = "195165" Then
            CorrectNumberAltered = "255"
        ElseIf IDtoAdd = "195161" Then
            CorrectNumberAltered = "256"
        ElseIf IDtoAdd = "195170" Then
            CorrectNumberAltered = "257"
        ElseIf IDtoAdd = "195178" Then
            CorrectNumberAltered = "262"
        ElseIf IDtoAdd = "195171" Then
            CorrectNumberAltered = "263"
        ElseIf IDtoAdd = "195181" Then
            CorrectNumberAltered = "264"
        ElseIf IDtoAdd = "195184" Then
            CorrectNumberAltered = "265"
        ElseIf IDtoAdd = "195179" Then
            CorrectNumberAltered = "250"
        ElseIf IDtoAdd = "195173" Then
            CorrectNumberAltered = "251"
        ElseIf IDtoAdd = "195196" Then
            CorrectNumberAltered = "252"
        ElseIf IDtoAdd = "195163" Then
            CorrectNumberAltered = "253"
        ElseIf IDtoAdd = "195172" Then
            CorrectNumberAltered = "258"
        ElseIf IDtoAdd = "195194" Then
            CorrectNumberAltered = "259"
        ElseIf IDtoAdd = "195159" Then
            CorrectNumberAltered = "260"
        ElseIf IDtoAdd = "195157" Then
            CorrectNumberAltered = "261"
        ElseIf IDtoAdd = "201959" Then
            CorrectNumberAltered = "246"
        ElseIf IDtoAdd = "201962" Then
            CorrectNumberAltered = "247"
        ElseIf IDtoAdd = "201960" Then
            CorrectNumberAltered = "248"
        ElseIf IDtoAdd = "201961" Then
            CorrectNumberAltered = "249"
        ElseIf IDtoAdd = "201966" Then
            CorrectNumberAltered = "234"
        ElseIf IDtoAdd = "201964" Then
            CorrectNumberAltered = "235"
        ElseIf IDtoAdd = "201963" Then
            CorrectNumberAltered = "236"
        ElseIf IDtoAdd = "201965" Then
            CorrectNumberAltered = "237"
        ElseIf IDtoAdd = "201968" Then
            CorrectNumberAltered = "242"
        ElseIf IDtoAdd = "201967" Then
            CorrectNumberAltered = "243"
        ElseIf IDtoAdd = "201969" Then
            CorrectNumberAltered = "244"
        ElseIf IDtoAdd = "201970" Then
            CorrectNumberAltered = "245"
        ElseIf IDtoAdd = "201973" Then
            CorrectNumberAltered = "230"
        ElseIf IDtoAdd = "201972" Then
            CorrectNumberAltered = "231"
        ElseIf IDtoAdd = "201974" Then
            CorrectNumberAltered = "232"
        ElseIf IDtoAdd = "201971" Then
            CorrectNumberAltered = "233"
        ElseIf IDtoAdd = "201977" Then
            CorrectNumberAltered = "238"
        ElseIf IDtoAdd = "201978" Then
            CorrectNumberAltered = "239"
        ElseIf IDtoAdd = "201976" Then
            CorrectNumberAltered = "240"
        ElseIf IDtoAdd = "201975" Then
            CorrectNumberAltered = "241"
        ElseIf IDtoAdd = "21805" Then
            CorrectNumberAltered = "170"
        ElseIf IDtoAdd = "21808" Then
            CorrectNumberAltered = "173"
        ElseIf IDtoAdd = "21806" Then
            CorrectNumberAltered = "171"
        ElseIf IDtoAdd = "21807" Then
            CorrectNumberAltered = "172"
        ElseIf IDtoAdd = "21793" Then
            CorrectNumberAltered = "158"
        ElseIf IDtoAdd = "21794" Then
            CorrectNumberAltered = "159"
        ElseIf IDtoAdd = "21800" Then
            CorrectNumberAltered = "160"
        ElseIf IDtoAdd = "21795" Then
            CorrectNumberAltered = "161"
        ElseIf IDtoAdd = "21801" Then
            CorrectNumberAltered = "166"
        ElseIf IDtoAdd = "21802" Then
            CorrectNumberAltered = "167"
        ElseIf IDtoAdd = "21803" Then
            CorrectNumberAltered = "168"
        ElseIf IDtoAdd = "21804" Then
            CorrectNumberAltered = "169"
        ElseIf IDtoAdd = "21789" Then
            CorrectNumberAltered = "154"
        ElseIf IDtoAdd = "21790" Then
            CorrectNumberAltered = "155"
        ElseIf IDtoAdd = "21791" Then
            CorrectNumberAltered = "156"
        ElseIf IDtoAdd = "21792" Then
            CorrectNumberAltered = "157"
        ElseIf IDtoAdd = "21796" Then
            CorrectNumberAltered = "162"
        ElseIf IDtoAdd = "21797" Then
            CorrectNumberAltered = "163"
        ElseIf IDtoAdd = "21798" Then
            CorrectNumberAltered = "164"
        ElseIf IDtoAdd = "21799" Then
            CorrectNumberAltered = "165"
        ElseIf IDtoAdd = "9780" Then
            CorrectNumberAltered = "28"
        ElseIf IDtoAdd = "9844" Then
            CorrectNumberAltered = "29"
        End If
    End Function
    ''' <summary>
    ''' Turns either half of a split card, or the already joined form, into "name_front //
    ''' name_back". For a row with front "A" and back "B", input "B" returns {"A // B", True}; input
    ''' "C" with no matching row returns {"C", False}.
    ''' </summary>
    Public Function CorrectionNameSplitCards(ByVal name As String) As Object()
        Dim correction As Boolean = False
        Dim objCard(1) As Object
        ' Every row is scanned with no early exit. After a match, name holds the joined string, so
        ' later rows are compared against that value and the last matching row wins.
        For i As Integer = 0 To Card_SplitReplacement.Rows.Count - 1
            ' VB Or does not short-circuit, so all three comparisons run for each row.
            If name = Card_SplitReplacement.Rows(i).Item("name_front") Or name = Card_SplitReplacement.Rows(i).Item("name_back") Or name = Card_SplitReplacement.Rows(i).Item("name_front") + " // " + Card_SplitReplacement.Rows(i).Item("name_back") Then
                name = Card_SplitReplacement.Rows(i).Item("name_front") + " // " + Card_SplitReplacement.Rows(i).Item("name_back")
                correction = True
            End If
        Next
        objCard(0) = name
        objCard(1) = correction
        CorrectionNameSplitCards = objCard
    End Function
    ''' <summary>
    ''' Leaves the name unchanged and reports which face it is. Element 2 is "a" for a front name
    ''' and "b" for a back name, and element 3 is the opposite face's name. With no match the result
    ''' is {name, False, "", ""}.
    ''' </summary>
    Public Function CorrectionNameDoubleFaceCards(ByVal name As String) As Object()
        Dim correction As Boolean = False
        Dim part As String = ""
        Dim other_part As String = ""
        Dim objCard(3) As Object
        For i As Integer = 0 To Card_BackReplacement.Rows.Count - 1
            If name = Card_BackReplacement.Rows(i).Item("name_front") Then
                correction = True
                part = "a"
                other_part = Card_BackReplacement.Rows(i).Item("name_back")
            End If
            ' This check follows the front check within the same row, so a row whose front and
            ' back are equal ends with part "b". Across rows, the last matching row sets part and
            ' other_part.
            If name = Card_BackReplacement.Rows(i).Item("name_back") Then
                correction = True
                part = "b"
                other_part = Card_BackReplacement.Rows(i).Item("name_front")
            End If
        Next
        objCard(0) = name
        objCard(1) = correction
        objCard(2) = part
        objCard(3) = other_part
        CorrectionNameDoubleFaceCards = objCard
    End Function
    ''' <summary>
    ''' Runs in two passes. The first maps a back name to its front name. The second cuts any name
    ''' that begins with a front name down to exactly that front name.
    ''' </summary>
    Public Function CorrectionNameFlippingCards(ByVal name As String) As Object()
        Dim correction As Boolean = False
        Dim objCard(1) As Object
        For i As Integer = 0 To Card_FlipReplacement.Rows.Count - 1
            If name = Card_FlipReplacement.Rows(i).Item("name_back") Then
                name = Card_FlipReplacement.Rows(i).Item("name_front")
                correction = True
            End If
        Next
        ' StartsWith is also true when name equals a front name. An unmodified front name
        ' therefore still returns correction True, and a back name mapped in the first pass is
        ' confirmed here.
        For i As Integer = 0 To Card_FlipReplacement.Rows.Count - 1
            If name.StartsWith(Card_FlipReplacement.Rows(i).Item("name_front")) Then
                name = Card_FlipReplacement.Rows(i).Item("name_front")
                correction = True
            End If
        Next
        objCard(0) = name
        objCard(1) = correction
        CorrectionNameFlippingCards = objCard
    End Function
    ''' <summary>
    ''' Returns False only when name is one of the listed strings or id is "417494" or "417496";
    ''' every other input returns True. Matching is on whole strings, so "Goblin" and "Goblin token
    ''' card" are listed separately.
    ''' </summary>
    Public Function SupprimerTokensGatherer(ByVal name As String, ByVal id As String) As Boolean
        SupprimerTokensGatherer = True
        If name = "Demon" Or name = "Spirit" Or name = "Thrull" Or name = "Elemental" Or name = "Elemental Shaman" Or name = "Elf Warrior" Or name = "Goblin" Or name = "Hornet" Or name = "Minion" Or name = "Saproling" Or name = "Elephant" Or name = "Beast" Or name = "Goblin token card" Or name = "Pegasus token card" Or name = "Sheep token card" Or name = "Soldier token card" Or name = "Squirrel token card" Or name = "Zombie token card" Or name = "Kraken" Or name = "Eldrazi Spawn" Or name = "Hellion" Or name = "Plant" Or name = "Soldier" Or name = "Angel" Or name = "Human" Or name = "Zombie" Or id = "417494" Or id = "417496" Then SupprimerTokensGatherer = False
    End Function
    ''' <summary>
    ''' Converts a rarity word into one letter. Unknown or empty input falls through to the initial
    ''' "C". Note that "special" gives "R" and "basic" gives "C", so the output letter cannot be
    ''' mapped back to the input word.
    ''' </summary>
    Public Function MTG_Rarity(ByVal tmped As String) As String
        MTG_Rarity = "C"
        If tmped = "mythic" Then
            MTG_Rarity = "M"
        End If
        If tmped = "rare" Then
            MTG_Rarity = "R"
        End If
        If tmped = "uncommon" Then
            MTG_Rarity = "U"
        End If
        If tmped = "common" Then
            MTG_Rarity = "C"
        End If
        If tmped = "basic" Then
            MTG_Rarity = "C"
        End If
        If tmped = "special" Then
            MTG_Rarity = "R"
        End If
        If tmped = "tsts" Then
            MTG_Rarity = "T"
        End If
    End Function
    ''' <summary>
    ''' The parameter is untyped and converted with CStr. Options_SautLigne, Options_OuvreItalique
    ''' and Options_FermeItalique supply the line-break and italic markers that the search strings
    ''' are built from.
    ''' </summary>
    Public Function MTG_FuseCorrection(ByVal ability) As String
        Dim StrTmp As String = CStr(ability)
        ' First pass: when the Fuse line with its italic reminder text sits just before the " // "
        ' separator, it is removed, leaving line break + " // " + line break. With break S, italic
        ' open O and close F, "S" + "Fuse O(...)F // S" becomes "S // S".
        MTG_FuseCorrection = Replace(StrTmp, Options_SautLigne.Value + "Fuse " + Options_OuvreItalique.Value + "(You may cast one or both halves of this card from your hand.)" + Options_FermeItalique.Value + " // " + Options_SautLigne.Value, Options_SautLigne.Value + " // " + Options_SautLigne.Value)
        StrTmp = MTG_FuseCorrection
        ' Second pass: every remaining "Fuse " preceded by a break and followed by the italic
        ' opener gets two more breaks in front, three in all. It must run after the first pass, or
        ' the Fuse text removed there would already carry the extra breaks and no longer match.
        MTG_FuseCorrection = Replace(StrTmp, Options_SautLigne.Value + "Fuse " + Options_OuvreItalique.Value, Options_SautLigne.Value + Options_SautLigne.Value + Options_SautLigne.Value + "Fuse " + Options_OuvreItalique.Value)
    End Function
End Module
