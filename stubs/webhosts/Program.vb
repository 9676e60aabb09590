' Stand-in for the three outside hosts the card-database program reads, which this machine cannot
' reach: the card-catalogue site (URL_gatherer), the card API with its picture host
' (URL_scryfall_*) and the forum thread of the update check (URL_mtgSalvationThread, with the
' download page URL_mediafire_archive). One HttpListener on 127.0.0.1 answers them all, each under
' its own path, from the data in cards.txt beside the exe:
'   /gatherer                               set list           /gatherer/Pages/Search/Default.aspx   checklists
'   /gatherer/Pages/Card/Details.aspx       details, printed   /gatherer/Pages/Card/Languages.aspx   languages
'   /gatherer/Handlers/Image.ashx           card pictures      /scryfall                            front page
'   /scryfall-img/cards/large/en/SET/N.jpg  large pictures     /api/cards/search                    set and name searches
'   /api/cards/SET/NUMBER                   card by number     /api/cards/multiverse/ID             card by id
'   /forum/showthread.php                   update thread      /downloads/archive                   download page
' Usage: mono webhosts.exe PORT [--update VERSION DD/MM/YYYY]
' The optional --update replaces the version and release date the thread announces (cards.txt
' gives 6.5 of 15/01/2020, which the program takes as up to date).
Module Program

    Public BaseUrl As String

    Sub Main(args As String())
        CardData.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cards.txt"))
        If args.Length >= 4 AndAlso args(1) = "--update" Then
            CardData.UpdateVersion = args(2)
            CardData.UpdateDate = args(3)
        End If
        BaseUrl = "http://127.0.0.1:" & args(0)
        Dim listener As New HttpListener
        listener.Prefixes.Add(BaseUrl & "/")
        listener.Start()
        Console.WriteLine("listening on " & BaseUrl)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim status As Integer
            Try
                status = Answer(context)
            Catch ex As Exception
                status = Send(context, 500, "text/plain", Encoding.UTF8.GetBytes(ex.ToString()))
            End Try
            Console.WriteLine(status & " " & context.Request.RawUrl)
        Loop
    End Sub

    ''' <summary>Routes one request by its path and sends the answer; returns the status.</summary>
    Private Function Answer(context As HttpListenerContext) As Integer
        Dim raw As String = context.Request.RawUrl
        Dim q As Integer = raw.IndexOf("?"c)
        Dim path As String = LCase(If(q < 0, raw, raw.Substring(0, q)))
        Dim query As String = If(q < 0, "", raw.Substring(q + 1))
        Dim parts() As String = path.Trim("/"c).Split("/"c)
        Dim page As String = Nothing
        Dim json As String = Nothing
        Dim picture As Byte() = Nothing
        Dim card As Card

        Select Case path
            Case "/gatherer", "/gatherer/"
                page = Catalogue.SetListPage()
            Case "/gatherer/pages/search/default.aspx"
                page = Catalogue.ChecklistPage(Param(query, "set"), Param(query, "type"), CInt(Val(Param(query, "page"))))
            Case "/gatherer/pages/card/details.aspx"
                page = Catalogue.DetailsPage(Param(query, "multiverseid"), Param(query, "printed") = "true")
            Case "/gatherer/pages/card/languages.aspx"
                page = Catalogue.LanguagesPage(Param(query, "multiverseid"))
            Case "/gatherer/handlers/image.ashx"
                picture = Pictures.CatalogueImage(Param(query, "multiverseid"))
                If picture IsNot Nothing Then Return Send(context, 200, "image/png", picture)
            Case "/scryfall", "/scryfall/"
                page = CardApi.PortalPage()
            Case "/api/cards/search"
                Dim search As String = Param(query, "q")
                If search.StartsWith("!") Then
                    json = CardApi.NameSearch(search)
                Else
                    json = CardApi.SetSearch(search, CInt(Val(Param(query, "page"))), query)
                End If
            Case "/forum/showthread.php"
                page = "<!DOCTYPE html><html><head><meta charset=""utf-8"" /><title>Release thread</title></head><body>" & vbLf &
                       "<div class=""post""><strong>Version: " & CardData.UpdateVersion & "<br>Release Date: " & CardData.UpdateDate & "</strong><br>" & vbLf &
                       "Download from the first post.</div></body></html>"
            Case "/downloads/archive"
                page = "<!DOCTYPE html><html><head><meta charset=""utf-8"" /><title>Downloads</title></head><body><p>Archive of version " & CardData.UpdateVersion & "</p></body></html>"
            Case Else
                If path.StartsWith("/scryfall-img/cards/large/en/") AndAlso parts.Length = 6 Then
                    picture = Pictures.LargeImage(parts(4), Uri.UnescapeDataString(parts(5).Replace(".jpg", "")))
                    If picture IsNot Nothing Then Return Send(context, 200, "image/jpeg", picture)
                ElseIf path.StartsWith("/api/cards/multiverse/") AndAlso parts.Length = 4 Then
                    card = CardApi.ById(parts(3))
                    If card IsNot Nothing AndAlso Param(query, "format") = "image" Then Return Send(context, 200, "image/jpeg", Pictures.LargeImage(card.SetCode, card.Number))
                    If card IsNot Nothing Then json = CardApi.CardJson(card, "en")
                ElseIf path.StartsWith("/api/cards/") AndAlso parts.Length = 4 Then
                    card = CardApi.BySetNumber(parts(2), Uri.UnescapeDataString(parts(3)))
                    If card IsNot Nothing Then json = CardApi.CardJson(card, "en")
                End If
        End Select

        If page IsNot Nothing Then Return Send(context, 200, "text/html; charset=utf-8", New UTF8Encoding(False).GetBytes(page))
        If json IsNot Nothing Then Return Send(context, 200, "application/json; charset=utf-8", New UTF8Encoding(False).GetBytes(json))
        If path.StartsWith("/api/") Then
            Return Send(context, 404, "application/json; charset=utf-8", Encoding.UTF8.GetBytes("{""object"":""error"",""code"":""not_found"",""status"":404,""details"":""No card found.""}"))
        End If
        Return Send(context, 404, "text/html; charset=utf-8", Encoding.UTF8.GetBytes("<html><body>Not found</body></html>"))
    End Function

    Private Function Send(context As HttpListenerContext, status As Integer, contentType As String, body As Byte()) As Integer
        context.Response.StatusCode = status
        context.Response.ContentType = contentType
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
        Return status
    End Function

    ''' <summary>
    ''' Value of a query parameter, decoded ("+" is a space), or "" when absent. The program does
    ''' not encode what it puts in its URLs, so a parameter runs to the next "&amp;".
    ''' </summary>
    Public Function Param(query As String, key As String) As String
        For Each pair In query.Split("&"c)
            Dim eq As Integer = pair.IndexOf("="c)
            If eq > 0 AndAlso String.Equals(pair.Substring(0, eq), key, StringComparison.OrdinalIgnoreCase) Then
                Return Uri.UnescapeDataString(pair.Substring(eq + 1).Replace("+", " "))
            End If
        Next
        Return ""
    End Function

End Module
