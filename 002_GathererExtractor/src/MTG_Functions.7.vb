' Converts card rules or flavor text scraped as HTML into plain text, using a brace notation such
' as {B}, {2U} or {T} for game symbols. Tags and line breaks become the markers held in
' Options_SautLigne, Options_OuvreItalique and Options_FermeItalique. The function applies one
' long, ordered chain of literal Replace calls to its input. First it rewrites symbol images, then
' short "o" codes and parenthesised hybrids, then layout markup. Several steps rely on an earlier
' step having already run, so reordering them changes the output.
Partial Module MTG_Functions


#Region "Traductions"

    ''' <summary>
    ''' Each Image.ashx pattern splices in the size argument, so only symbol images rendered at
    ''' exactly that size are converted; images of any other size stay as raw HTML in the result. VB
    ''' Replace compares case-sensitively by default, so every pattern must match the markup
    ''' character for character. When flavor is True the finished text is also wrapped in italic
    ''' markers.
    ''' </summary>
    Public Function MTG_ManaIMGtoTXT(ByVal ability As String, ByVal size As String, ByVal flavor As Boolean) As String
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=B&amp;type=symbol"" alt=""Black"" align=""absbottom"" />", "{B}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=U&amp;type=symbol"" alt=""Blue"" align=""absbottom"" />", "{U}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=W&amp;type=symbol"" alt=""White"" align=""absbottom"" />", "{W}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=G&amp;type=symbol"" alt=""Green"" align=""absbottom"" />", "{G}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=R&amp;type=symbol"" alt=""Red"" align=""absbottom"" />", "{R}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=C&amp;type=symbol"" alt=""Colorless"" align=""absbottom"" />", "{C}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=100&amp;type=symbol"" alt=""100"" align=""absbottom"" />", "{100}")
        ' The image named 500 is rewritten to the same {HW} token that the HalfW image produces.
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=500&amp;type=symbol"" alt=""500"" align=""absbottom"" />", "{HW}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=HalfR&amp;type=symbol"" alt=""Half a Red"" align=""absbottom"" />", "{HR}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=HalfW&amp;type=symbol"" alt=""Half a White"" align=""absbottom"" />", "{HW}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=1000000&amp;type=symbol"" alt=""1000000"" align=""absbottom"" />", "{1000000}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=Infinity&amp;type=symbol"" alt=""Infinite"" align=""absbottom"" />", "{+oo}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=tap&amp;type=symbol"" alt=""Tap"" align=""absbottom"" />", "{T}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=untap&amp;type=symbol"" alt=""Untap"" align=""absbottom"" />", "{Q}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=snow&amp;type=symbol"" alt=""Snow"" align=""absbottom"" />", "{S}")
        ' Two entries are needed because the binary comparison treats name=e and name=E as
        ' different strings.
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=e&amp;type=symbol"" alt=""Energy"" align=""absbottom"" />", "{E}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=E&amp;type=symbol"" alt=""Energy"" align=""absbottom"" />", "{E}")
        ' The short codes below match anywhere in the text, not only in cost fields. Any lowercase
        ' "o" directly followed by a digit or by one of the listed uppercase letters is converted
        ' wherever it appears.
        ability = Replace(ability, "ocT", "{T}")
        ability = Replace(ability, "o0", "{0}")
        ability = Replace(ability, "o1", "{1}")
        ability = Replace(ability, "o2", "{2}")
        ability = Replace(ability, "o3", "{3}")
        ability = Replace(ability, "o4", "{4}")
        ability = Replace(ability, "o5", "{5}")
        ability = Replace(ability, "o6", "{6}")
        ability = Replace(ability, "o7", "{7}")
        ability = Replace(ability, "o8", "{8}")
        ability = Replace(ability, "o9", "{9}")
        ' The two-letter hybrid codes must run before the single-letter ones further down.
        ' Otherwise "oGU" would first match "oG" and come out as "{G}U", leaving the hybrid
        ' broken.
        ability = Replace(ability, "oGU", "{GU}")
        ability = Replace(ability, "oBG", "{BG}")
        ability = Replace(ability, "oBR", "{BR}")
        ability = Replace(ability, "oGW", "{GW}")
        ability = Replace(ability, "oRG", "{RG}")
        ability = Replace(ability, "oRW", "{RW}")
        ability = Replace(ability, "oUB", "{UB}")
        ' Only this code reorders its letters: "oRU" becomes "{UR}", matching the token the UR
        ' image produces, rather than "{RU}".
        ability = Replace(ability, "oRU", "{UR}")
        ability = Replace(ability, "oWB", "{WB}")
        ability = Replace(ability, "oWU", "{WU}")
        ability = Replace(ability, "oW", "{W}")
        ability = Replace(ability, "oU", "{U}")
        ability = Replace(ability, "oR", "{R}")
        ability = Replace(ability, "oB", "{B}")
        ability = Replace(ability, "oG", "{G}")
        ability = Replace(ability, "oX", "{X}")
        ability = Replace(ability, "oY", "{Y}")
        ability = Replace(ability, "oZ", "{Z}")
        ' An image of 2 followed by a literal "0" character is read as twenty. It must precede the
        ' plain 2 image below, which would otherwise turn the same input into "{2}0".
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2&amp;type=symbol"" alt=""2"" align=""absbottom"" />0", "{20}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=0&amp;type=symbol"" alt=""0"" align=""absbottom"" />", "{0}")
        ' The name=1 pattern includes "&amp;type" right after the digit, so it cannot match the
        ' name=10 to name=19 images. That is why these single digits may run before the two-digit
        ' ones.
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=1&amp;type=symbol"" alt=""1"" align=""absbottom"" />", "{1}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2&amp;type=symbol"" alt=""2"" align=""absbottom"" />", "{2}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=3&amp;type=symbol"" alt=""3"" align=""absbottom"" />", "{3}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=4&amp;type=symbol"" alt=""4"" align=""absbottom"" />", "{4}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=5&amp;type=symbol"" alt=""5"" align=""absbottom"" />", "{5}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=6&amp;type=symbol"" alt=""6"" align=""absbottom"" />", "{6}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=7&amp;type=symbol"" alt=""7"" align=""absbottom"" />", "{7}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=8&amp;type=symbol"" alt=""8"" align=""absbottom"" />", "{8}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=9&amp;type=symbol"" alt=""9"" align=""absbottom"" />", "{9}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=10&amp;type=symbol"" alt=""10"" align=""absbottom"" />", "{10}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=11&amp;type=symbol"" alt=""11"" align=""absbottom"" />", "{11}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=12&amp;type=symbol"" alt=""12"" align=""absbottom"" />", "{12}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=13&amp;type=symbol"" alt=""13"" align=""absbottom"" />", "{13}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=14&amp;type=symbol"" alt=""14"" align=""absbottom"" />", "{14}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=15&amp;type=symbol"" alt=""15"" align=""absbottom"" />", "{15}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=16&amp;type=symbol"" alt=""16"" align=""absbottom"" />", "{16}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=17&amp;type=symbol"" alt=""17"" align=""absbottom"" />", "{17}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=18&amp;type=symbol"" alt=""18"" align=""absbottom"" />", "{18}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=19&amp;type=symbol"" alt=""19"" align=""absbottom"" />", "{19}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=20&amp;type=symbol"" alt=""20"" align=""absbottom"" />", "{20}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=X&amp;type=symbol"" alt=""Variable Colorless"" align=""absbottom"" />", "{X}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=Y&amp;type=symbol"" alt=""Variable Colorless"" align=""absbottom"" />", "{Y}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=Z&amp;type=symbol"" alt=""Variable Colorless"" align=""absbottom"" />", "{Z}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=GU&amp;type=symbol"" alt=""Green or Blue"" align=""absbottom"" />", "{GU}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=BG&amp;type=symbol"" alt=""Black or Green"" align=""absbottom"" />", "{BG}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=BR&amp;type=symbol"" alt=""Black or Red"" align=""absbottom"" />", "{BR}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=GW&amp;type=symbol"" alt=""Green or White"" align=""absbottom"" />", "{GW}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=RG&amp;type=symbol"" alt=""Red or Green"" align=""absbottom"" />", "{RG}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=RW&amp;type=symbol"" alt=""Red or White"" align=""absbottom"" />", "{RW}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=UB&amp;type=symbol"" alt=""Blue or Black"" align=""absbottom"" />", "{UB}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=UR&amp;type=symbol"" alt=""Blue or Red"" align=""absbottom"" />", "{UR}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=WB&amp;type=symbol"" alt=""White or Black"" align=""absbottom"" />", "{WB}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=WU&amp;type=symbol"" alt=""White or Blue"" align=""absbottom"" />", "{WU}")
        ' Lowercase hybrids in parentheses are accepted with either a forward or a backslash, so
        ' each pair needs two entries. For example, "(u\r)" and "(u/r)" both yield "{UR}".
        ability = Replace(ability, "(g/u)", "{GU}")
        ability = Replace(ability, "(g\u)", "{GU}")
        ability = Replace(ability, "(b/g)", "{BG}")
        ability = Replace(ability, "(b\g)", "{BG}")
        ability = Replace(ability, "(b/r)", "{BR}")
        ability = Replace(ability, "(b\r)", "{BR}")
        ability = Replace(ability, "(g/w)", "{GW}")
        ability = Replace(ability, "(g\w)", "{GW}")
        ability = Replace(ability, "(r/g)", "{RG}")
        ability = Replace(ability, "(r\g)", "{RG}")
        ability = Replace(ability, "(r/w)", "{RW}")
        ability = Replace(ability, "(r\w)", "{RW}")
        ability = Replace(ability, "(u/b)", "{UB}")
        ability = Replace(ability, "(u\b)", "{UB}")
        ability = Replace(ability, "(u/r)", "{UR}")
        ability = Replace(ability, "(u\r)", "{UR}")
        ability = Replace(ability, "(w/b)", "{WB}")
        ability = Replace(ability, "(w\b)", "{WB}")
        ability = Replace(ability, "(w/u)", "{WU}")
        ability = Replace(ability, "(w\u)", "{WU}")
        ' Only this one slashed brace form is normalised. Other "{X/Y}" spellings pass through
        ' unchanged.
        ability = Replace(ability, "{R/W}", "{RW}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2B&amp;type=symbol"" alt=""Two or Black"" align=""absbottom"" />", "{2B}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2U&amp;type=symbol"" alt=""Two or Blue"" align=""absbottom"" />", "{2U}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2W&amp;type=symbol"" alt=""Two or White"" align=""absbottom"" />", "{2W}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2G&amp;type=symbol"" alt=""Two or Green"" align=""absbottom"" />", "{2G}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=2R&amp;type=symbol"" alt=""Two or Red"" align=""absbottom"" />", "{2R}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=RP&amp;type=symbol"" alt=""Phyrexian Red"" align=""absbottom"" />", "{PR}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=UP&amp;type=symbol"" alt=""Phyrexian Blue"" align=""absbottom"" />", "{PU}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=WP&amp;type=symbol"" alt=""Phyrexian White"" align=""absbottom"" />", "{PW}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=GP&amp;type=symbol"" alt=""Phyrexian Green"" align=""absbottom"" />", "{PG}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=BP&amp;type=symbol"" alt=""Phyrexian Black"" align=""absbottom"" />", "{PB}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=p&amp;type=symbol"" alt=""Phyrexian"" align=""absbottom"" />", "{P}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=P&amp;type=symbol"" alt=""Phyrexian"" align=""absbottom"" />", "{P}")
        ' The surrounding spaces limit this to a standalone "p" word. The spaces are kept on both
        ' sides, so "pay p life" becomes "pay {P} life".
        ability = Replace(ability, " p ", " {P} ")
        ' The first two chaos forms are fixed paths that do not contain the size argument, so they
        ' are converted whatever size was requested.
        ability = Replace(ability, "<img src='/Images/Symbols/chaos.gif' alt='[chaos]' />", "{K}")
        ability = Replace(ability, "<img src='/Images/Symbols/chaos.png' alt='[chaos]' />", "{K}")
        ability = Replace(ability, "<img src=""/Handlers/Image.ashx?size=" & size & "&amp;name=chaos&amp;type=symbol"" alt=""Chaos"" align=""absbottom"" />", "{K}")
        ' Spelled-out chaos is only converted inside this exact phrase and in these two casings.
        ability = Replace(ability, "Whenever you roll chaos", "Whenever you roll {K}")
        ability = Replace(ability, "Whenever you roll CHAOS", "Whenever you roll {K}")
        ' The bare-letter check applies only when the entire text is that single letter, as with a
        ' one-symbol cost. A letter embedded in longer text is never touched here.
        If ability = "W" Then ability = "{W}"
        If ability = "U" Then ability = "{U}"
        If ability = "B" Then ability = "{B}"
        If ability = "R" Then ability = "{R}"
        If ability = "G" Then ability = "{G}"
        ' This must run before the plain cardtextbox replacements below. Otherwise those would
        ' consume the div pair and leave "</i>", which the italic step would then turn into a
        ' close marker. Here the sequence yields a line break followed by an open-italic marker
        ' instead.
        ability = Replace(ability, "</div><div class='cardtextbox'></i>", Options_SautLigne.Value & Options_OuvreItalique.Value)
        ability = Replace(ability, "</div><div class=""cardtextbox""></i>", Options_SautLigne.Value & Options_OuvreItalique.Value)
        ' All four spellings of the underline tags, including the ones with stray spaces, are
        ' stripped, keeping the underlined text itself.
        ability = Replace(ability, "<u>", "")
        ability = Replace(ability, "</u>", "")
        ability = Replace(ability, "< /u>", "")
        ability = Replace(ability, "</ u>", "")
        ' Boundaries between text boxes, whether double- or single-quoted, and the start of a
        ' flavor box each become one line-break marker.
        ability = Replace(ability, "</div><div class=""cardtextbox"">", Options_SautLigne.Value)
        ability = Replace(ability, "</div><div class='cardtextbox'>", Options_SautLigne.Value)
        ability = Replace(ability, "</div><div class='flavortextbox'>", Options_SautLigne.Value)
        ' This runs as a single non-overlapping pass, not a loop. Two adjacent break markers
        ' collapse to one, but three collapse to two: the first pair is merged and the scan
        ' resumes after it.
        ability = Replace(ability, Options_SautLigne.Value & Options_SautLigne.Value, Options_SautLigne.Value)
        ' Only the double-quoted opening cardtextbox div is removed here. It is deleted rather
        ' than turned into a break, so text leading into the first box gets no leading break.
        ability = Replace(ability, "<div class=""cardtextbox"">", "")
        ' The inner Replace converts opening italic tags and the outer one converts closing tags,
        ' so both are done in one statement.
        ability = Replace(Replace(ability, "<i>", Options_OuvreItalique.Value), "</i>", Options_FermeItalique.Value)
        ' An opening flavortextbox div starts italics. The closing pair "</div></div>" ends them,
        ' so an enclosed flavor box reads as one italic span.
        ability = Replace(Replace(ability, "<div class=""flavortextbox"">", Options_OuvreItalique.Value), "</div></div>", Options_FermeItalique.Value)
        ' The wrap is applied after the tag conversion, so text that already began with <i> now
        ' starts with two open markers. The next two lines clean that up.
        If flavor = True Then ability = Options_OuvreItalique.Value & ability & Options_FermeItalique.Value
        ' This collapses the duplicates the flavor wrap can create. Flavor input "<i>Text</i>"
        ' becomes open+open+Text+close+close after the wrap, and these two single passes reduce it
        ' to open+Text+close.
        ability = Replace(ability, Options_OuvreItalique.Value & Options_OuvreItalique.Value, Options_OuvreItalique.Value)
        ability = Replace(ability, Options_FermeItalique.Value & Options_FermeItalique.Value, Options_FermeItalique.Value)
        ' The HTML-escaped closing italic tag is dropped entirely rather than converted into a
        ' marker.
        ability = Replace(ability, "&lt;/i&gt;", "")
        Return ability
    End Function

#End Region
End Module
