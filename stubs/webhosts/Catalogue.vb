' Stand-in for the card-catalogue site: the advanced-search page with its set list, checklist
' result pages (PageSize cards a page, with a ">" link while more follow), card detail pages (a
' double-faced card as two face tables, other printings as variation links, rulings), the
' printed-text page and the language page of a card. The markers are written the way the program's
' parsers search for them (its fetchers drop line breaks and pairs of spaces first).
Public Module Catalogue

    Public Const PageSize As Integer = 4
    Private Const Ids As String = "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_"

    Private Function Head(title As String) As String
        Return "<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8"" /><title>" & Html(title) & " - Card catalogue</title></head><body>" & vbLf & "<form method=""post"" id=""aspnetForm"">" & vbLf
    End Function

    Private Const Foot As String = "</form>" & vbLf & "</body></html>" & vbLf

    Public Function Html(text As String) As String
        Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    End Function

    ''' <summary>The advanced-search page: the set dropdown lists the catalogue's sets.</summary>
    Public Function SetListPage() As String
        Dim sb As New StringBuilder(Head("Advanced Search"))
        sb.Append("<p>Card Set:</p><div class=""style-select""><select name=""ctl00$ctl00$MainContent$Content$SearchControls$setAddText"" id=""ctl00_ctl00_MainContent_Content_SearchControls_setAddText""><option value=""""></option>").Append(vbLf)
        For Each s In CardData.Sets.Where(Function(x) x.Site = "gatherer")
            Dim name As String = Html(s.Name).Replace("""", "&quot;")
            sb.Append("<option value=""").Append(name).Append(""">").Append(name).Append("</option>").Append(vbLf)
        Next
        sb.Append("</select></div>").Append(vbLf)
        sb.Append("<p>Format:</p><div class=""style-select""><select name=""ctl00$ctl00$MainContent$Content$SearchControls$formatAddText"" id=""ctl00_ctl00_MainContent_Content_SearchControls_formatAddText"">").Append(vbLf)
        sb.Append("<option value=""Open"">Open</option>").Append(vbLf)
        sb.Append("</select></div>").Append(vbLf)
        Return sb.Append(Foot).ToString()
    End Function

    ''' <summary>
    ''' Checklist page "page" (from 0) of the set named in set=["NAME"], restricted to the type words
    ''' of type=[A]|[B] when given. Each name is listed once per set (its first printing); a
    ''' double-faced card lists both faces. An unknown set gives an empty checklist.
    ''' </summary>
    Public Function ChecklistPage(setParam As String, typeParam As String, page As Integer) As String
        Dim name As String = Between(setParam, "[""", """]")
        Dim s As CardSet = CardData.Sets.FirstOrDefault(Function(x) x.Site = "gatherer" AndAlso x.Name = name)
        Dim types As List(Of String) = typeParam.Split("["c).Skip(1).Select(Function(t) t.Substring(0, t.IndexOf("]"c))).ToList()
        Dim faces As New List(Of Card)
        If s IsNot Nothing Then
            Dim seen As New HashSet(Of String)
            For Each c In CardData.CardsOf(s.Code)
                If Not seen.Add(c.V("name")) Then Continue For
                If types.Count > 0 AndAlso Not types.Any(Function(t) c.V("type").Contains(t)) Then Continue For
                faces.Add(c)
                If c.Back IsNot Nothing Then faces.Add(c.Back)
            Next
        End If

        Dim sb As New StringBuilder(Head("Search"))
        sb.Append("<table cellspacing=""0"" cellpadding=""2"" class=""checklist"">").Append(vbLf)
        sb.Append("<tr class=""headerRow""><th>#</th><th>Name</th><th>Artist</th><th>Rarity</th><th>Set</th></tr>").Append(vbLf)
        For Each f In faces.Skip(page * PageSize).Take(PageSize)
            sb.Append("<tr class=""cardItem""><td class=""number"">").Append(f.Number).Append("</td><td class=""name""><a class=""nameLink"" href=""../Card/Details.aspx?multiverseid=").Append(f.V("id")).Append(""" onclick=""return CardLinkAction(event, this, 'SameWindow');"">").Append(Html(f.V("name"))).Append("</a></td>")
            sb.Append("<td class=""artist"">").Append(Html(f.V("artist"))).Append("</td><td class=""rarity"">").Append(UCase(Left(f.Printing.V("rarity"), 1))).Append("</td><td class=""set"">").Append(Html(s.Name)).Append("</td></tr>").Append(vbLf)
        Next
        sb.Append("</table>").Append(vbLf)
        Dim pages As Integer = Math.Max(1, CInt(Math.Ceiling(faces.Count / PageSize)))
        sb.Append("<div class=""pagingcontrols"">")
        For i = 0 To pages - 1
            sb.Append(If(i = page, "<span>" & (i + 1) & "</span>", "<a href=""Default.aspx?page=" & i & """>" & (i + 1) & "</a>")).Append(" ")
        Next
        If page < pages - 1 Then sb.Append("<a href=""Default.aspx?page=" & (page + 1) & """>&gt;</a>")
        sb.Append("</div>").Append(vbLf)
        Return sb.Append(Foot).ToString()
    End Function

    ''' <summary>
    ''' The detail page of the printing with this multiverse id (either face of a double-faced
    ''' card), or Nothing for an id the catalogue does not have. printed only changes the title.
    ''' </summary>
    Public Function DetailsPage(id As String, printed As Boolean) As String
        Dim lang As String = Nothing
        Dim face As Card = CardData.FindById(id, lang)
        If face Is Nothing OrElse lang <> "en" OrElse CardData.FindSet(face.SetCode).Site <> "gatherer" Then Return Nothing
        Dim card As Card = face.Printing

        Dim sb As New StringBuilder(Head(card.V("name") & If(printed, " (printed)", "")))
        sb.Append("<div class=""contentTitle""><span id=""").Append(Ids).Append("subtitleDisplay"">").Append(Html(card.V("name"))).Append("</span></div>").Append(vbLf)
        If card.Back Is Nothing Then
            sb.Append(FaceTable(card, "", ""))
        Else
            sb.Append(FaceTable(card, "ctl02_", "a"))
            sb.Append(FaceTable(card.Back, "ctl03_", "b"))
        End If

        Dim printings As List(Of Card) = CardData.Printings(card)
        If printings.Count > 1 Then
            sb.Append("<div class=""row""><div class=""label"">Other Variations:<div id=""").Append(Ids).Append("variationLinks"" style=""display: inline;"">")
            For i = 0 To printings.Count - 1
                Dim vid As String = printings(i).V("id")
                sb.Append("<a class=""variationLink"" href=""Details.aspx?multiverseid=").Append(vid).Append(""" onclick=""return SwitchImage(event, '").Append(vid).Append("');"">").Append(i + 1).Append("</a> ")
            Next
            sb.Append("</div></div></div>").Append(vbLf)
        End If

        Dim rulings As List(Of String) = card.L("ruling")
        If rulings.Count > 0 Then
            sb.Append("<div class=""label"">Rulings</div>").Append(vbLf)
            sb.Append("<table class=""rulingsTable"" cellpadding=""0"" cellspacing=""0"">").Append(vbLf)
            For i = 0 To rulings.Count - 1
                Dim parts() As String = rulings(i).Split("|"c)
                Dim ctl As String = Ids & "ctl00_rulingsRepeater_ctl" & i.ToString("00") & "_"
                sb.Append(If(i Mod 2 = 0, "<tr class=""post oddItem"">", "<tr class=""post evenItem"" style=""background-color: #efefef;"">"))
                sb.Append("<td id=""").Append(ctl).Append("rulingDate"" style=""width: 70px; padding-left: 10px; font-weight: bold;"">").Append(parts(0).Trim()).Append("</td>")
                sb.Append("<td id=""").Append(ctl).Append("rulingText"" style=""width: 610px; padding-right: 5px;"">").Append(Symbols(Html(parts(1).Trim()), "small")).Append("</td></tr>").Append(vbLf)
            Next
            sb.Append("</table>").Append(vbLf)
        End If
        Return sb.Append(Foot).ToString()
    End Function

    ''' <summary>
    ''' One face's details table. ctl ("", "ctl02_" or "ctl03_") qualifies the flavor and artist
    ''' ids of a face of a double-faced card, suffix ("a", "b") its card number.
    ''' </summary>
    Private Function FaceTable(face As Card, ctl As String, suffix As String) As String
        Dim card As Card = face.Printing
        Dim sb As New StringBuilder
        sb.Append("<table class=""cardDetails cardComponent"" cellspacing=""0"" cellpadding=""0""><tr>").Append(vbLf)
        sb.Append("<td class=""leftCol""><img src=""../../Handlers/Image.ashx?multiverseid=").Append(face.V("id")).Append("&amp;type=card"" id=""").Append(Ids).Append(ctl).Append("cardImage"" alt=""").Append(Html(face.V("name"))).Append(""" /></td>").Append(vbLf)
        sb.Append("<td class=""rightCol"">").Append(vbLf)
        sb.Append(Row("Card Name:", "", Html(face.V("name"))))
        If face.V("mana") <> "" Then
            sb.Append(Row("Mana Cost:", "", Symbols(face.V("mana"), "medium")))
            sb.Append(Row("Converted Mana Cost:", "", card.V("cmc")))
        End If
        sb.Append(Row("Types:", "", Html(face.V("type"))))
        If face.V("text") <> "" Then
            sb.Append(Row("Card Text:", "", String.Concat(face.L("text").Select(Function(t) "<div class=""cardtextbox"">" & Symbols(Italic(Html(t)), "small") & "</div>"))))
        End If
        If face.V("flavor") <> "" Then
            Dim box As String = If(ctl = "", "flavortextbox", "cardtextbox")
            sb.Append(Row("Flavor Text:", Ids & ctl & "FlavorText", "<div class=""" & box & """>" & Html(face.V("flavor")) & "</div>"))
        End If
        If face.V("indicator") <> "" Then sb.Append(Row("Color Indicator:", "", face.V("indicator")))
        If face.V("power") <> "" Then sb.Append(Row("<b>P/T:</b>", "", face.V("power") & " / " & face.V("toughness")))
        If face.V("loyalty") <> "" Then sb.Append(Row("Loyalty:", "", face.V("loyalty")))
        If card.V("watermark") <> "" Then
            sb.Append(Row("Watermark:", Ids & "Watermark", "<div class=""cardtextbox""><i>" & Html(StrConv(card.V("watermark"), VbStrConv.ProperCase)) & "</i></div>"))
        End If
        sb.Append(Row("Expansion:", "", Html(CardData.FindSet(card.SetCode).Name)))
        Dim rarity As String = card.V("rarity")
        sb.Append(Row("Rarity:", "", "<span class='" & rarity & "'>" & StrConv(rarity, VbStrConv.ProperCase) & "</span>"))
        sb.Append(Row("Card Number:", "", card.Number & suffix))
        Dim artist As String = Html(face.V("artist"))
        sb.Append(Row("Artist:", Ids & ctl & "ArtistCredit", "<a href=""/Pages/Search/Default.aspx?action=advanced&amp;artist=[%22" & Uri.EscapeDataString(face.V("artist")) & "%22]"">" & artist & "</a>"))
        If card.V("rating") <> "" Then
            sb.Append(Row("Community Rating:", "", "<span class=""textRatingValue"">" & card.V("rating") & "</span>/5"))
        End If
        sb.Append("</td></tr></table>").Append(vbLf)
        sb.Append("<!-- End Card Details Table -->").Append(vbLf)
        Return sb.ToString()
    End Function

    Private Function Row(label As String, valueId As String, value As String) As String
        Dim idAttr As String = If(valueId = "", "", "id=""" & valueId & """ ")
        Return "<div class=""row""><div class=""label"">" & label & "</div><div " & idAttr & "class=""value"">" & value & "</div></div>" & vbLf
    End Function

    ''' <summary>Reminder text in parentheses is set in italics, as on the site.</summary>
    Private Function Italic(text As String) As String
        Return RegularExpressions.Regex.Replace(text, "\([^)]*\)", "<i>$0</i>")
    End Function

    ''' <summary>Mana and tap symbols {X} as the site's symbol images of the given size.</summary>
    Public Function Symbols(text As String, size As String) As String
        Return RegularExpressions.Regex.Replace(text, "\{([^}]+)\}",
            Function(m)
                Dim name As String = m.Groups(1).Value
                Dim alt As String = name
                Select Case name
                    Case "W" : alt = "White"
                    Case "U" : alt = "Blue"
                    Case "B" : alt = "Black"
                    Case "R" : alt = "Red"
                    Case "G" : alt = "Green"
                    Case "C" : alt = "Colorless"
                    Case "X", "Y", "Z" : alt = "Variable Colorless"
                    Case "T" : name = "tap" : alt = "Tap"
                    Case "Q" : name = "untap" : alt = "Untap"
                End Select
                Return "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=" & name & "&amp;type=symbol"" alt=""" & alt & """ align=""absbottom"" />"
            End Function)
    End Function

    ''' <summary>
    ''' The language page: one row per printed language of the card, linking that language's id.
    ''' Nothing for an id the catalogue does not have.
    ''' </summary>
    Public Function LanguagesPage(id As String) As String
        Dim lang As String = Nothing
        Dim face As Card = CardData.FindById(id, lang)
        If face Is Nothing OrElse CardData.FindSet(face.SetCode).Site <> "gatherer" Then Return Nothing
        Dim card As Card = face.Printing
        Dim sb As New StringBuilder(Head(card.V("name") & " - Languages"))
        sb.Append("<table class=""cardList"" cellspacing=""0"" cellpadding=""2"">").Append(vbLf)
        sb.Append("<tr class=""headerRow""><td>Translated Card Name</td><td>Language</td><td>Translated Language</td></tr>").Append(vbLf)
        Dim i As Integer = 0
        For Each code In card.Languages()
            sb.Append("<tr class=""cardItem ").Append(If(i Mod 2 = 0, "evenItem", "oddItem")).Append("""><td class=""fullWidth""><a href=""Details.aspx?multiverseid=").Append(card.V(code & ".id")).Append(""">").Append(Html(card.V(code & ".name"))).Append("</a></td>")
            sb.Append("<td>").Append(LanguageName(code)).Append("</td><td>").Append(code).Append("</td></tr>").Append(vbLf)
            i += 1
        Next
        sb.Append("</table>").Append(vbLf)
        Return sb.Append(Foot).ToString()
    End Function

    ''' <summary>English name of a card-API language code, as the language page shows it.</summary>
    Public Function LanguageName(code As String) As String
        Select Case code
            Case "fr" : Return "French"
            Case "de" : Return "German"
            Case "it" : Return "Italian"
            Case "es" : Return "Spanish"
            Case "pt" : Return "Portuguese"
            Case "ja" : Return "Japanese"
            Case "ko" : Return "Korean"
            Case "ru" : Return "Russian"
            Case "zhs" : Return "Chinese Simplified"
            Case "zht" : Return "Chinese Traditional"
        End Select
        Return code
    End Function

    ''' <summary>Text between the first start marker and the next end marker, or "".</summary>
    Public Function Between(text As String, start As String, finish As String) As String
        Dim a As Integer = text.IndexOf(start)
        If a < 0 Then Return ""
        a += start.Length
        Dim b As Integer = text.IndexOf(finish, a)
        If b < 0 Then Return ""
        Return text.Substring(a, b - a)
    End Function

End Module
