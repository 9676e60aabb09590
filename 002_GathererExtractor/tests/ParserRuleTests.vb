''' <summary>Rules of the page and card-API parsers the download jobs rest on.</summary>
<Collection("program")>
Public Class ParserRuleTests
    ''' <summary>
    ''' Takes the collection's shared ProgramRun and does not keep it; each test calls the program's
    ''' module functions directly.
    ''' </summary>
    Public Sub New(run As ProgramRun)
    End Sub

    ''' <summary>
    ''' Builds a symbol image tag in the form these parsers read: the symbol name and size go in the
    ''' query string with escaped ampersands, and the alt text goes in the alt attribute.
    ''' </summary>
    Private Shared Function Symbol(name As String, alt As String, Optional size As String = "medium") As String
        Return "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=" & name & "&amp;type=symbol"" alt=""" & alt & """ align=""absbottom"" />"
    End Function

    ''' <summary>
    ''' The Phyrexian case expects the letters reversed, so BP gives {PB}, while the hybrid names GU
    ''' and 2B keep their order.
    ''' </summary>
    <Theory>
    <InlineData("G", "Green", "{G}")>
    <InlineData("20", "20", "{20}")>
    <InlineData("2B", "Two or Black", "{2B}")>
    <InlineData("BP", "Phyrexian Black", "{PB}")>
    <InlineData("X", "Variable Colorless", "{X}")>
    <InlineData("GU", "Green or Blue", "{GU}")>
    Public Sub ManaSymbolImagesBecomeBraceCodes(name As String, alt As String, expected As String)
        Assert.Equal(expected, MTG_ManaIMGtoTXT(Symbol(name, alt), "medium", False))
        ' The same symbol at the small size, followed by text, checks that the size argument
        ' matches the tag and that text after the tag passes through unchanged.
        Assert.Equal(expected & ": draw.", MTG_ManaIMGtoTXT(Symbol(name, alt, "small") & ": draw.", "small", False))
    End Sub

    <Fact>
    Public Sub CardTextLinesAndSymbolsBecomeMarkers()
        ' A tap symbol, text and a mana symbol, then the closing and opening div of a second card
        ' text box, which is the boundary between two lines.
        Dim text = Symbol("tap", "Tap", "small") & ": Add " & Symbol("G", "Green", "small") & ".</div><div class=""cardtextbox"">Flying"
        ' The tap image is expected as {T}, and the box boundary as whatever line-break marker
        ' Options_SautLigne currently holds.
        Assert.Equal("{T}: Add {G}." & Options_SautLigne.Value & "Flying", MTG_ManaIMGtoTXT(text, "small", False))
    End Sub

    ''' <summary>
    ''' Two page layouts are covered: label/value divs, and a value div carrying an id. A letter
    ''' suffix is dropped (123a gives 123). A five-digit value gives Nothing, as does a page without
    ''' the label.
    ''' </summary>
    <Theory>
    <InlineData("<div class=""label"">Card Number:</div><div class=""value"">123a</div>", "123")>
    <InlineData("Card Number:</div><div id=""ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_CardNumberValue"" class=""value"">45b</div>", "45")>
    <InlineData("Card Number:</div><div class=""value"">12345</div>", Nothing)>
    <InlineData("no number here", Nothing)>
    Public Sub CardNumberIsReadFromEitherPageLayout(page As String, expected As String)
        ' The second argument selects the source whose format is parsed; the API form is checked
        ' below with URL_scryfall_card.
        Assert.Equal(expected, Number(page, URL_gatherer))
    End Sub

    ''' <summary>
    ''' Per these cases, "special" is expected as R, and both "basic" and the capitalised "Rare" as
    ''' C.
    ''' </summary>
    <Theory>
    <InlineData("mythic", "M")>
    <InlineData("uncommon", "U")>
    <InlineData("special", "R")>
    <InlineData("basic", "C")>
    <InlineData("Rare", "C")>
    Public Sub RarityFromThePageOrTheOtherFace(value As String, expected As String)
        Dim page = "<div class=""label"">Rarity:</div><div class=""value""><span class='" & value & "'>x</span>"
        Assert.Equal(expected, Rarity(page, "", URL_gatherer))
        ' The first page has no rarity, so the value is expected from the second argument, the
        ' other face's page.
        Assert.Equal(expected, Rarity("<p>back face</p>", page, URL_gatherer))
        ' The same values read from the rarity field of card API JSON, with a field after it so
        ' the value ends at a comma.
        Assert.Equal(expected, Rarity("{""rarity"":""" & value & """,""x"":1}", "", URL_scryfall_card))
    End Sub

    <Fact>
    Public Sub NamesAreCleanedForFilesAndTokensDropped()
        ' Slashes and the spaces around them vanish entirely, while in the second name the space
        ' survives and only the colon and question mark go.
        Assert.Equal("FireIce", RemoveForbiddenChar("Fire // Ice"))
        Assert.Equal("Who What", RemoveForbiddenChar("Who: What?"))
        Assert.Equal("Adepte des marees", NoAccent("Adepte des marées"))
        ' The same number 1 is expected to give False for "Elemental" and True for "Elemental
        ' Guide", so the result depends on the name as well as the number.
        Assert.False(SupprimerTokensGatherer("Elemental", "1"))
        Assert.True(SupprimerTokensGatherer("Elemental Guide", "1"))
        Assert.False(SupprimerTokensGatherer("Any Card", "417494"))
        Assert.Equal("007", Add0ToNumber("7"))
        Assert.Equal("123", Add0ToNumber("123"))
        ' A trailing b adds a half (10b gives 10.5), and a leading K gives 100010 for K10.
        Assert.Equal(10.5D, numberToInteger("10b"))
        Assert.Equal(100010D, numberToInteger("K10"))
    End Sub

    <Fact>
    Public Sub DoubleFacedNamesGiveTheirFaceAndTheOtherFace()
        Dim front = CorrectionNameDoubleFaceCards("Moonlit Seeker")
        ' The result is expected to hold the given name, True for double-faced, the face letter (a
        ' front, b back) and the other face's name.
        Assert.Equal({"Moonlit Seeker", True, "a", "Howling Seeker"}, front)
        Dim back = CorrectionNameDoubleFaceCards("Howling Seeker")
        Assert.Equal({"Howling Seeker", True, "b", "Moonlit Seeker"}, back)
        Assert.Equal(False, CorrectionNameDoubleFaceCards("Island")(1))
        ' From a page, the expected back id is the multiverse id in the card image link; from API
        ' JSON, it is the entry of multiverse_ids that is not the card's own id 1003.
        Assert.Equal("1004", ID_back("<img src=""../../Handlers/Image.ashx?multiverseid=1004&amp;type=card"" />", "1003", URL_gatherer))
        Assert.Equal("1004", ID_back("{""multiverse_ids"":[1003,1004],""name"":""x""}", "1003", URL_scryfall))
    End Sub

    <Fact>
    Public Sub CardApiFieldsAreCutFromTheJson()
        ' The flavour text holds escaped quotes and a \n, prices is a nested object, and the
        ' collector number has a letter suffix.
        Dim json = "{""object"":""card"",""name"":""Tidecaller Adept"",""cmc"":2.0,""flavor_text"":""He said \""go\"".\nNow."",""prices"":{""usd"":""0.12"",""eur"":""0.10"",""tix"":""0.02""},""collector_number"":""7a"",""x"":1}"
        Assert.Equal("2.0", Get_prop_API_Scryfall(json, "cmc", 1))
        ' Escaped quotes are expected unescaped, \n becomes the line-break marker, and the whole
        ' text is wrapped in the italic open and close markers.
        Assert.Equal(Options_OuvreItalique.Value & "He said ""go""." & Options_SautLigne.Value & "Now." & Options_FermeItalique.Value, Get_prop_API_Scryfall(json, "flavor_text", 1))
        ' The JSON lists usd before eur, but the expected array order is EUR, USD, TIX.
        Assert.Equal({"0.10", "0.12", "0.02"}, Pricing(json))
        ' An empty prices object is expected to give N/A in each of the three places.
        Assert.Equal({"N/A", "N/A", "N/A"}, Pricing("{""prices"":{},""x"":1}"))
        Assert.Equal("7", Number(json, URL_scryfall_card))
        ' A field absent from the JSON is expected to give an empty string.
        Assert.Equal("", Get_prop_API_Scryfall(json, "watermark", 1))
    End Sub

    <Fact>
    Public Sub ForeignPrintsGoToTheirLanguageColumn()
        ' Each print goes into the slot of its language's position in LangueDispo_Abr: zhs is
        ' expected under CN, zht under TW and fr under FR. The unknown code xx is not placed
        ' anywhere.
        Dim prints = LogsForeign_prepare({"", ",""lang"":""zhs"",""printed_name"":""A"",", ",""lang"":""zht"",""printed_name"":""B"",", ",""lang"":""fr"",""printed_name"":""C"",", ",""lang"":""xx"","})
        Assert.Contains("""A""", prints(Array.IndexOf(LangueDispo_Abr, "CN")))
        Assert.Contains("""B""", prints(Array.IndexOf(LangueDispo_Abr, "TW")))
        Assert.Contains("""C""", prints(Array.IndexOf(LangueDispo_Abr, "FR")))
        ' No German print was given, so that slot is expected to stay Nothing.
        Assert.Null(prints(Array.IndexOf(LangueDispo_Abr, "DE")))
    End Sub

    <Theory>
    <InlineData("01/02/2020", True)>
    <InlineData("16/01/2020", True)>
    <InlineData("15/01/2020", False)>
    <InlineData("31/12/2019", False)>
    Public Sub UpdateIsNewerOnlyForALaterDayMonthYearDate(online As String, newer As Boolean)
        ' The online date is read day first: 01/02/2020 (1 February) is newer, while 15/01/2020 is
        ' not and 16/01/2020 is. This puts the release's value at or above 15 January and below 16
        ' January.
        Assert.Equal(newer, DateYMDtoDbl(SoftwareRelease) < DateYMDtoDbl(online))
    End Sub
End Class
