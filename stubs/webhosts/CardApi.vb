' Stand-in for the card API: the site's front page (probed for availability), set searches
' (PageSize cards a page, has_more/next_page while more follow), cards by set code and collector
' number or by multiverse id, and exact-name searches in English or in every language. JSON is
' written compact with keys in the order the program's string searches need: multiverse_ids and
' name first, card_faces (each ending with image_uris) before the card-level keys, prices with tix
' last, and a closing object so that a card ends "}}".
Public Module CardApi

    Public Const PageSize As Integer = 3

    Public Function PortalPage() As String
        Return "<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8"" /><title>Card search</title></head><body>" & vbLf &
               "<h1>Card search</h1><p>" & CardData.Cards.Count & " printings in " & CardData.Sets.Count & " sets.</p>" & vbLf & "</body></html>" & vbLf
    End Function

    ''' <summary>
    ''' The set search q="++e:CODE" (any further terms are ignored), page from 1, ordered by
    ''' collector number. An unknown code gives an empty list.
    ''' </summary>
    Public Function SetSearch(q As String, page As Integer, rawQuery As String) As String
        If page < 1 Then page = 1
        Dim code As String = Catalogue.Between(q & " ", "++e:", " ")
        Dim cards As List(Of Card) = CardData.CardsOf(code)
        Dim more As Boolean = cards.Count > page * PageSize
        Dim next_page As String = ""
        If more Then
            Dim rawQ As String = rawQuery.Split("&"c).First(Function(p) p.StartsWith("q="))
            next_page = Program.BaseUrl & "/api/cards/search?order=set&page=" & (page + 1) & "&" & rawQ
        End If
        Return List(cards.Count, more, next_page, cards.Skip((page - 1) * PageSize).Take(PageSize).Select(Function(c) CardJson(c, "en")))
    End Function

    ''' <summary>
    ''' The exact-name search q=!"NAME" set:CODE lang:any (every printed language of the card) or
    ''' lang=en (English only). The name matches a card or either face. Nothing when no card matches.
    ''' </summary>
    Public Function NameSearch(q As String) As String
        Dim name As String = Catalogue.Between(q, "!" & ChrW(&H201C), ChrW(&H201D))
        Dim code As String = Catalogue.Between(q & " ", "set:", " ")
        Dim card As Card = CardData.CardsOf(code).FirstOrDefault(Function(c) String.Equals(c.V("name"), name, StringComparison.OrdinalIgnoreCase) OrElse (c.Back IsNot Nothing AndAlso String.Equals(c.Back.V("name"), name, StringComparison.OrdinalIgnoreCase)))
        If card Is Nothing Then Return Nothing
        Dim prints As New List(Of String) From {CardJson(card, "en")}
        If q.Contains("lang:any") Then prints.AddRange(card.Languages().Select(Function(lang) CardJson(card, lang)))
        Return List(prints.Count, False, "", prints)
    End Function

    Private Function List(total As Integer, more As Boolean, next_page As String, data As IEnumerable(Of String)) As String
        Dim sb As New StringBuilder("{""object"":""list"",""total_cards"":" & total & ",""has_more"":" & If(more, "true", "false") & ",")
        If more Then sb.Append("""next_page"":").Append(J(next_page).Replace("&", "\u0026")).Append(",")
        sb.Append("""data"":[").Append(String.Join(",", data)).Append("]}")
        Return sb.ToString()
    End Function

    ''' <summary>The English printing whose front or back face has this multiverse id, or Nothing.</summary>
    Public Function ById(id As String) As Card
        Dim lang As String = Nothing
        Dim face As Card = CardData.FindById(id, lang)
        If face Is Nothing OrElse lang <> "en" Then Return Nothing
        Return face.Printing
    End Function

    ''' <summary>The printing of the set with exactly this collector number, or Nothing.</summary>
    Public Function BySetNumber(code As String, number As String) As Card
        Return CardData.CardsOf(code).FirstOrDefault(Function(c) String.Equals(c.Number, number, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The card object of a printing, in English or in the language code given.</summary>
    Public Function CardJson(card As Card, lang As String) As String
        Dim code As String = LCase(card.SetCode)
        Dim sb As New StringBuilder("{")
        Dim foreign As Boolean = lang <> "en"
        Dim ids As List(Of String) = If(foreign, New List(Of String) From {card.V(lang & ".id")}, CardData.MultiverseIds(card))
        Key(sb, "object", "card")
        Key(sb, "id", code & "-" & card.Number & "-" & lang)
        sb.Append("""multiverse_ids"":[").Append(String.Join(",", ids.Where(Function(i) i <> ""))).Append("],")
        Key(sb, "name", If(card.Back Is Nothing, card.V("name"), card.V("name") & " // " & card.Back.V("name")))
        Key(sb, "lang", lang)
        If foreign Then Key(sb, "printed_name", card.V(lang & ".name"))
        Key(sb, "layout", If(card.Back Is Nothing, If(card.V("type").Contains("Token") OrElse card.V("type").Contains("Emblem"), "token", "normal"), "transform"))
        If card.Back Is Nothing Then
            sb.Append("""image_uris"":").Append(ImageUris(code, card.Number)).Append(",")
            Key(sb, "mana_cost", card.V("mana"))
        Else
            sb.Append("""card_faces"":[").Append(FaceJson(card, code, card.Number & "a")).Append(",").Append(FaceJson(card.Back, code, card.Number & "b")).Append("],")
        End If
        sb.Append("""cmc"":").Append(Val(card.V("cmc")).ToString("0.0", Globalization.CultureInfo.InvariantCulture)).Append(",")
        Key(sb, "type_line", If(card.Back Is Nothing, card.V("type"), card.V("type") & " // " & card.Back.V("type")))
        If foreign Then
            Key(sb, "printed_type_line", card.V(lang & ".type"))
            Key(sb, "printed_text", String.Join(vbLf, card.L(lang & ".text")))
        End If
        If card.Back Is Nothing Then
            Key(sb, "oracle_text", String.Join(vbLf, card.L("text")))
            If card.V("power") <> "" Then Key(sb, "power", card.V("power")) : Key(sb, "toughness", card.V("toughness"))
            If card.V("loyalty") <> "" Then Key(sb, "loyalty", card.V("loyalty"))
            sb.Append("""colors"":").Append(Letters(card.Colors())).Append(",")
        End If
        Dim identity As New List(Of String)(card.Colors())
        If card.Back IsNot Nothing Then identity.AddRange(card.Back.Colors())
        For Each c In {"W", "U", "B", "R", "G"}
            If String.Join(" ", card.L("text")).Contains("{" & c & "}") Then identity.Add(c)
        Next
        sb.Append("""color_identity"":").Append(Letters({"W", "U", "B", "R", "G"}.Where(Function(c) identity.Contains(c)).ToList())).Append(",")
        Key(sb, "set", code)
        Key(sb, "set_name", CardData.FindSet(card.SetCode).Name)
        Key(sb, "rarity", card.V("rarity"))
        Key(sb, "collector_number", card.Number)
        If card.V("watermark") <> "" Then Key(sb, "watermark", card.V("watermark"))
        Key(sb, "artist", card.V("artist"))
        Dim flavor As String = If(foreign, card.V(lang & ".flavor"), card.V("flavor"))
        If flavor <> "" AndAlso card.Back Is Nothing Then Key(sb, "flavor_text", flavor)
        sb.Append("""prices"":{""usd"":").Append(Price(card.V("usd"))).Append(",""eur"":").Append(Price(card.V("eur"))).Append(",""tix"":").Append(Price(card.V("tix"))).Append("},")
        sb.Append("""related_uris"":{")
        If card.V("id") <> "" Then sb.Append("""gatherer"":").Append(J(Program.BaseUrl & "/gatherer/Pages/Card/Details.aspx?multiverseid=" & card.V("id")))
        sb.Append("}}")
        Return sb.ToString()
    End Function

    Private Function FaceJson(face As Card, code As String, number As String) As String
        Dim sb As New StringBuilder("{")
        Key(sb, "object", "card_face")
        Key(sb, "name", face.V("name"))
        Key(sb, "mana_cost", face.V("mana"))
        Key(sb, "type_line", face.V("type"))
        Key(sb, "oracle_text", String.Join(vbLf, face.L("text")))
        sb.Append("""colors"":").Append(Letters(face.Colors())).Append(",")
        If face.V("power") <> "" Then Key(sb, "power", face.V("power")) : Key(sb, "toughness", face.V("toughness"))
        Key(sb, "artist", face.V("artist"))
        If face.V("flavor") <> "" Then Key(sb, "flavor_text", face.V("flavor"))
        sb.Append("""image_uris"":").Append(ImageUris(code, number)).Append("}")
        Return sb.ToString()
    End Function

    Private Function ImageUris(code As String, number As String) As String
        Dim url As String = Program.BaseUrl & "/scryfall-img/cards/large/en/" & code & "/" & number & ".jpg"
        ' large must not be the last key: the program reads it up to a quote and a comma.
        Return "{""small"":" & J(url) & ",""normal"":" & J(url) & ",""large"":" & J(url) & ",""png"":" & J(url) & "}"
    End Function

    Private Sub Key(sb As StringBuilder, name As String, value As String)
        sb.Append("""").Append(name).Append(""":").Append(J(value)).Append(",")
    End Sub

    Private Function Price(value As String) As String
        Return If(value = "", "null", J(value))
    End Function

    Private Function Letters(colors As List(Of String)) As String
        Return "[" & String.Join(",", colors.Select(Function(c) J(c))) & "]"
    End Function

    ''' <summary>A JSON string: quotes, backslashes and line breaks escaped, the rest raw UTF-8.</summary>
    Private Function J(text As String) As String
        Return """" & text.Replace("\", "\\").Replace("""", "\""").Replace(vbLf, "\n") & """"
    End Function

End Module
