''' <summary>
''' Shows a read-only change history beside the program name, in a form whose layout and colours are
''' set entirely in code when it loads. The load handler sizes the form, styles its two text
''' controls from shared colour values, then builds the history as one long RTF body, one append per
''' visible line, and hands it to the rich text box in a single assignment. The dash used as a
''' bullet is carried as a one-character marker while the text is built and is only turned into an
''' RTF control word at that final step. A small panel draws a thin rule on each paint, and closing
''' the form disposes it.
''' </summary>
Public Class WhatsNew


    ''' <summary>
    ''' Runs while the form is closing, before it leaves the screen. Disposing here frees the form's
    ''' controls and handle, so this instance cannot be shown again afterwards and any caller that
    ''' wants the window again has to create a new WhatsNew.
    ''' </summary>
    Private Sub WhatsNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Does all of the form's setup at run time: size, title, colours, and the whole history text.
    ''' Because the content is assigned rather than appended, running this handler again on the same
    ''' instance yields the same text, not a doubled one.
    ''' </summary>
    Private Sub WhatsNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' ClientSize counts only the inner area, without border and title bar, so the outer window
        ' ends up somewhat larger than 578 by 545 pixels; the rich text box and label are laid out
        ' inside that area.
        Me.ClientSize = New System.Drawing.Size(578, 545)
        ' The title comes from Lbl_LT called with the pair 10 and 7, so it follows whatever that
        ' lookup returns, not a fixed string in this file.
        Me.Text = Lbl_LT(10, 7)
        ' Clears the form's own icon setting rather than supplying an image for the title bar.
        Me.Icon = Nothing
        ' The same DefaultControlBackColor value is used for the rich text box further down, so
        ' the box and the form share one background.
        Me.BackColor = DefaultControlBackColor

        With LabelVersion
            ' DefaultHighlight picks the label's text colour, which sets the heading apart from
            ' the body text drawn in DefaultControlForeColor.
            .ForeColor = DefaultHighlight
            ' A transparent label background lets the form's colour show through, so the label
            ' follows whatever DefaultControlBackColor holds instead of keeping its own fill.
            .BackColor = Color.Transparent
            ' The heading shows SoftwareName as it stands; nothing here adds a version number to
            ' it.
            .Text = SoftwareName
        End With

        With RTBNew
            ' Background and text colour are set before any RTF is loaded; the RTF built below has
            ' no colour table, so text falls back to this ForeColor.
            .BackColor = DefaultControlBackColor
            .ForeColor = DefaultControlForeColor
        End With

        ' Accumulates the body of the RTF document without its opening header or outer braces,
        ' which are added only at assignment time. Each statement appends one visible line, so the
        ' order of the statements is the order on screen, newest release first.
        Dim string2add As String = ""
        ' A version heading line: the bold control word opens bold, the release label follows, and
        ' the zero form ends it. The space after each control word is swallowed by the RTF reader
        ' as its delimiter. Traced: the bold marker, then "v6.5 " in bold, then the dash, then two
        ' spaces and the month text, then a paragraph break. Chr(151) is only a marker here; it
        ' becomes a dash control word when the text is handed over.
        string2add += "\b v6.5 \b0 " & Chr(151) & "  October 2019 \par"
        ' A bullet line follows a fixed shape: the dash marker, two spaces, the text, and a
        ' paragraph control word. A new entry has to keep that shape, so that the later
        ' replacement of the marker finds it and each entry stays on its own line.
        string2add += Chr(151) & "  Adventure cards of Throne of Eldraine are now supported \par"
        string2add += Chr(151) & "  Throne of Eldraine Collector Boosters are now supported \par"
        ' A paragraph control word with no text before it makes an empty line, which is what
        ' separates one version block from the next.
        string2add += "\par"
        ' Each block starts with a heading and runs until the next empty paragraph; a new release
        ' goes above the previous heading so the newest stays at the top.
        string2add += "\b v6.4 \b0 " & Chr(151) & "  July 2019 \par"
        string2add += Chr(151) & "  Fixed minor bugs in extracting tix prices from Scryfall \par"
        string2add += "\par"
        string2add += "\b v6.3 \b0 " & Chr(151) & "  May 2019 \par"
        string2add += Chr(151) & "  Added option to download tokens only \par"
        string2add += Chr(151) & "  Added overwritten multiverseIDs (when exist) for set extracted from Scryfall \par"
        string2add += Chr(151) & "  Fixed minor bugs in extracting promo scans from Scryfall \par"
        string2add += "\par"
        string2add += "\b v6.2 \b0 " & Chr(151) & "  April 2019 \par"
        string2add += Chr(151) & "  Fixed bug in extracting multiverseIDs from non-english systems \par"
        string2add += Chr(151) & "  Fixed bug in extracting scans from Scryfall when multiverseIDs exist but are not known on Scryfall \par"
        string2add += "\par"
        string2add += "\b v6.1 \b0 " & Chr(151) & "  March 2019 \par"
        ' Plain characters such as the ampersand here have no meaning in RTF and appear as
        ' written; only backslash and curly braces are special in the body.
        string2add += Chr(151) & "  Added special cards of Eighth & Ninth Editions in respective sets \par"
        string2add += Chr(151) & "  Fixed bug in extracting scans only if numbers are requested in file names \par"
        string2add += Chr(151) & "  Disabled data + scan download if numbers are requested in file names \par"
        string2add += Chr(151) & "  Fixed minor bugs in extracting card numbers \par"
        string2add += Chr(151) & "  Fixed minor bugs in managing Guilds of Ravnica Mythic Edition \par"
        string2add += Chr(151) & "  Fixed minor bugs in displaying cropped scans \par"
        string2add += Chr(151) & "  Fixed minor bugs in GK1/GK2 token extraction \par"
        string2add += Chr(151) & "  Fixed minor bugs in Summer2000 extraction \par"
        string2add += Chr(151) & "  Added 'png' format for scan extraction \par"
        string2add += Chr(151) & "  Added 'Border cropped' options for scan extraction \par"
        string2add += Chr(151) & "  Improved menu for scan options \par"
        ' No space is needed before the paragraph control word, because the backslash alone ends
        ' the preceding text; the visible result matches the lines written with a space.
        string2add += Chr(151) & "  Fixed bugs in downloading token images from scryfall\par"
        string2add += Chr(151) & "  Improved robustness in extracting pics from scryfall\par"
        string2add += Chr(151) & "  Improved robustness in extracting promo data from scryfall\par"
        string2add += Chr(151) & "  Fixed bugs in scryfall setcodes associated to promo sets\par"
        string2add += "\par"
        ' The heading label here has no space before the bold-off control word, so no trailing
        ' space is shown after the version label, unlike the other headings.
        string2add += "\b v6.0\b0 " & Chr(151) & "  October 2018 \par"
        ' Some entries are long enough to wrap inside the box; wrapping is left to the rich text
        ' box, and only the paragraph control word starts a new line.
        string2add += Chr(151) & "  Routines for data & scan extraction have been fully recoded & robustness significantly improved\par"
        string2add += Chr(151) & "  Promos, foreign data and scans are no more downloaded from magiccards.info\par"
        string2add += Chr(151) & "  Promos, foreign data and scans are now downloaded from scryfall.com\par"
        string2add += Chr(151) & "  Prices are now downloaded from scryfall.com, cardmarket.com and tcgplayer.com\par"
        string2add += Chr(151) & "  Tokens are now better managed and more harmonized with the rest of the extracted database\par"
        string2add += Chr(151) & "  Lists of split/flipping/double-faced cards are now editable in the Option > Database menu\par"
        string2add += Chr(151) & "  Fixed bug when opening export tools\par"
        string2add += Chr(151) & "  Fixed bug when opening csv databses\par"
        string2add += Chr(151) & "  Fixed bug when extracting Eldritch Moon and Release Promos\par"
        string2add += "\par"
        string2add += "\b v5.3 \b0 " & Chr(151) & "  June 2018 \par"
        string2add += Chr(151) & "  Fixed minor bug in Artist extraction for Battlebond's partner cards\par"
        string2add += Chr(151) & "  Fixed minor bug in Rulings extraction for Battlebond's partner cards\par"
        string2add += "\par"
        string2add += "\b v5.2 \b0 " & Chr(151) & "  May 2018 \par"
        string2add += Chr(151) & "  Fixed minor bug due to Battlebond's partner ability\par"
        string2add += "\par"
        string2add += "\b v5.1 \b0 " & Chr(151) & "  April 2018 \par"
        string2add += Chr(151) & "  Added auto-switch when a card is not accessible from the Gatherer to scryfall.com\par"
        string2add += Chr(151) & "  Updated routine in extracting rulings\par"
        string2add += Chr(151) & "  Updated routine in computing generated mana due to Dominaria wording changes\par"
        string2add += Chr(151) & "  Fixed bug in extracting the Unstable set\par"
        string2add += Chr(151) & "  Fixed bug in extracting double-faced cards data\par"
        ' The double slashes are ordinary characters in RTF and in a VB string, so they appear as
        ' written.
        string2add += Chr(151) & "  Fixed bug in extracting Who // What // When // Where // Why\par"
        string2add += Chr(151) & "  Fixed bugs in exporting to sql with separated files\par"
        string2add += "\par"
        string2add += "\b v5.0 \b0 " & Chr(151) & "  December 2017 \par"
        string2add += Chr(151) & "  Token data are now extracted from scryfall.com (optional)\par"
        string2add += Chr(151) & "  Card scans may now be extracted from scryfall.com\par"
        string2add += Chr(151) & "  Additional promos are now extracted from scryfall.com\par"
        string2add += Chr(151) & "  Additional promos prices are now extracted from scryfall.com\par"
        string2add += Chr(151) & "  Added renamable set names\par"
        string2add += Chr(151) & "  Added option for the setcodes to be used (user-defined or official)\par"
        string2add += Chr(151) & "  Fixed bug in extracting prices\par"
        string2add += Chr(151) & "  Fixed bug in flipping cards\par"
        string2add += Chr(151) & "  Fixed bug in saving booster packaging\par"
        string2add += Chr(151) & "  Fixed bug in overwriting settings during installation\par"
        string2add += "\par"
        string2add += "\b v4.3 \b0 " & Chr(151) & "  September 2017 \par"
        string2add += Chr(151) & "  Fixed bug in extracting foreign names from magiccards.info\par"
        string2add += Chr(151) & "  Fixed bug in extracting dual cards (from Ixalan update)\par"
        string2add += Chr(151) & "  Fixed bug in extracting dual cards (from Hour of Devastation update)\par"
        string2add += Chr(151) & "  Fixed minor bug in extracting foreign names due to a code change on magiccards.info \par"
        string2add += "\par"
        string2add += "\b v4.2 \b0 " & Chr(151) & "  April 2017 \par"
        string2add += Chr(151) & "  Fixed bug in extracting dual cards (from Amonkhet update)\par"
        string2add += Chr(151) & "  Fixed bug in extracting card variations (from Amonkhet update)\par"
        string2add += Chr(151) & "  Fixed minor bug in extracting mana symbols in Rulings\par"
        string2add += Chr(151) & "  Fixed minor bug in extracting mana numbers from Modern Edition 2017\par"
        string2add += "\par"
        string2add += "\b v4.1 \b0 " & Chr(151) & "  January 2017 \par"
        string2add += Chr(151) & "  Planechase Anthology is now correctly supported\par"
        string2add += Chr(151) & "  Added Energy marker support\par"
        string2add += Chr(151) & "  Added masterpieces in booster packaging\par"
        string2add += Chr(151) & "  Added option to show energy counters in the 'Generated Mana' column \par"
        string2add += Chr(151) & "  Added adapted extraction for Conspiracy\par"
        string2add += Chr(151) & "  Fixed minor bug in extracting double-faced cards\par"
        string2add += "\par"
        string2add += "\b v4.0 \b0 " & Chr(151) & "  September 2016 \par"
        string2add += Chr(151) & "  Routines for data & scan extraction have been fully recoded & robustness improved\par"
        string2add += Chr(151) & "  Routines for XLM, SQL & XLS extractions have been fully recoded & robustness improved\par"
        string2add += Chr(151) & "  Added extraction of color identity (for Commander formats)\par"
        string2add += Chr(151) & "  Added function to harmonize database (replace outdated texts of promos from oracle texts)\par"
        string2add += Chr(151) & "  Added option to create folders named by sets' abreviation + name \par"
        string2add += Chr(151) & "  Added option to create scan files named by cards' ID + name + number \par"
        string2add += Chr(151) & "  Improved extraction speed\par"
        string2add += Chr(151) & "  Improved extraction robustness from magiccards.info\par"
        string2add += Chr(151) & "  Fixed bugs with dual cards\par"
        string2add += Chr(151) & "  Fixed minor bugs\par"
        string2add += "\par"
        string2add += "\b v3.22 \b0 " & Chr(151) & "  April 2016 \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting double-faced card artists \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting double-faced card rulings \par"
        string2add += Chr(151) & "  Fixed minor bug in calculating double-faced card colors for ORI & SOI \par"
        string2add += Chr(151) & "  Improved treatment of csv-file opening \par"
        string2add += Chr(151) & "  Improved display of number of cards in filtered library \par"
        string2add += Chr(151) & "  Updated language-related flags \par"
        string2add += "\par"
        string2add += "\b v3.21 \b0 " & Chr(151) & "  March 2016 \par"
        string2add += Chr(151) & "  Fixed bug slowing down data extraction process \par"
        string2add += Chr(151) & "  Fixed bug preventing scan extraction from magiccards.info \par"
        ' A backslash before each curly brace makes it a literal character, so "{C}" is shown and
        ' those braces do not count toward the balance of the outer group. An unescaped brace in
        ' an entry would open or close a group and could cut off the rest of the document.
        string2add += Chr(151) & "  Fixed minor bug in exporting database as a MWS list, concerning the new colorless mana symbol \{C\} in abilities. \par"
        string2add += "\par"
        string2add += "\b v3.20 \b0 " & Chr(151) & "  January 2016 \par"
        ' Same escaping as above; any entry naming a symbol in curly braces needs both braces
        ' escaped this way.
        string2add += Chr(151) & "  Added management of new colorless mana symbol \{C\} \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting prices when low or high prices are NA \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting card number for sets absent from magiccards.info \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting prices due to an update of magiccards.info \par"
        string2add += "\par"
        string2add += "\b v3.19 \b0 " & Chr(151) & "  September 2015 \par"
        string2add += Chr(151) & "  Fixed minor bug in cropping scans before saving \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting flavor texts with italic formatting \par"
        string2add += Chr(151) & "  Fixed minor bug in extracting rulings for double-faced cards \par"
        string2add += Chr(151) & "  Fixed minor bug in displaying the sql exporter \par"
        string2add += Chr(151) & "  Fixed minor bug in exporting booster packs in sql \par"
        string2add += Chr(151) & "  Fixed minor bug in saving data in separated sql files \par"
        string2add += "\par"
        string2add += "\b v3.18 \b0 " & Chr(151) & "  June 2015 \par"
        string2add += Chr(151) & "  Fixed minor bug in exctraction of card numbers containing a or b \par"
        string2add += "\par"
        string2add += "\b v3.17 \b0 " & Chr(151) & "  May 2015 \par"
        string2add += Chr(151) & "  Added export in sql format of sets with a file per set \par"
        string2add += Chr(151) & "  Fixed minor bug in computing legalities for Tiny Leaders Commander \par"
        string2add += Chr(151) & "  Fixed minor bug in pricing for OS culture with period-separated decimals \par"
        string2add += Chr(151) & "  Fixed minor bug in exraction of flavor texts due to modifications on WotC Gatherer \par"
        string2add += Chr(151) & "  Fixed minor bug in exraction of artists for flipped cards \par"
        string2add += "\par"
        string2add += "\b v3.16 \b0 " & Chr(151) & "  April 2015 \par"
        string2add += Chr(151) & "  Fixed bug in flavor-text exraction due to modifications on WotC Gatherer \par"
        string2add += Chr(151) & "  Fixed minor bug in exraction of flipped cards due to modifications on WotC Gatherer \par"
        string2add += Chr(151) & "  Fixed minor bug in exraction of rulings due to modifications on WotC Gatherer \par"
        string2add += Chr(151) & "  Fixed minor bug in exraction of CMC due to modifications on WotC Gatherer \par"
        string2add += "\par"
        string2add += "\b v3.15 \b0 " & Chr(151) & "  April 2015 \par"
        string2add += Chr(151) & "  Updated extraction from gatherer due to modifications on WotC Gatherer checklist spoiler (100-cards limitation bug) \par"
        string2add += Chr(151) & "  Added supported formats: Tiny Leaders & Modern Duel Commander \par"
        string2add += Chr(151) & "  Renamed format: French Commander >> Duel Commander \par"
        string2add += Chr(151) & "  Fixed bug in scan extraction related to GDI+ \par"
        string2add += "\par"
        string2add += "\b v3.14 \b0 " & Chr(151) & "  February 2015 \par"
        string2add += Chr(151) & "  Fixed big in extraction of price due to an update of the tcgplayer API.\par"
        ' The parentheses are plain text in RTF and need no escaping, unlike curly braces.
        string2add += Chr(151) & "  Fixed minor bug in scan extraction related to Duel Deck Anthologies from the Gatherer (image size bigger than usual)\par"
        string2add += Chr(151) & "  Updated legality special-cases for Peasant Magic\par"
        string2add += "\par"
        string2add += "\b v3.13 \b0 " & Chr(151) & "  February 2015 \par"
        string2add += Chr(151) & "  Fixed minor bug in scan extraction related to GDI+ \par"
        string2add += "\par"
        string2add += "\b v3.12 \b0 " & Chr(151) & "  January 2015 \par"
        string2add += Chr(151) & "  Updated scan (if already downloaded) in the 'Scan' frame when the selected card is changed in the database gridview \par"
        string2add += Chr(151) & "  Fixed minor bug in scan extraction \par"
        string2add += "\par"
        string2add += "\b v3.11 \b0 " & Chr(151) & "  November 2014 \par"
        string2add += Chr(151) & "  Added definition of booster packaging and exportable to xml or sql\par"
        string2add += Chr(151) & "  Fixed bug in sql export ('hs_foil' bug)\par"
        string2add += Chr(151) & "  Fixed minor bug in computing the scan status when scans are stored by card number\par"
        string2add += Chr(151) & "  Fixed minor bug in extracting 'chaos' symbol for plane cards\par"
        string2add += Chr(151) & "  Fixed minor bug in extracting flip cards' data, if the flip version is alphabetically before the nonflip version\par"
        string2add += "\par"
        string2add += "\b v3.10 \b0 " & Chr(151) & "  July 2014 \par"
        string2add += Chr(151) & "  Adapted extraction of card names, types, ability and flavor text in foreign languages (from Invasion set)\par"
        string2add += Chr(151) & "  Adapted cropped & fullscan extraction with M15 frame\par"
        string2add += Chr(151) & "  Adapted a post-processing routine that auto-detects the original version of a card, and determine its number of prints\par"
        string2add += Chr(151) & "  Adapted a routine to (auto-) search for updates\par"
        string2add += Chr(151) & "  Fixed bug in extraction of alterations\par"
        string2add += "\par"
        string2add += "\b v3.9 \b0 " & Chr(151) & "  June 2014 \par"
        string2add += Chr(151) & "  Added mtgimage.com as scan source\par"
        string2add += Chr(151) & "  Added adapted extraction for Conspiracy\par"
        string2add += Chr(151) & "  Fixed bugs due to an update of the Wizards' gatherer \par"
        string2add += Chr(151) & "  Fixed bug in export to sql format \par"
        string2add += Chr(151) & "  When Wizards' gatherer is down for routine maintenance, Gatherer has not the 'offline' status\par"
        string2add += "\par"
        string2add += "\b v3.8 \b0 " & Chr(151) & "  February 2014 \par"
        string2add += Chr(151) & "  Added patch to get Fuse cards in the same format as other split cards\par"
        string2add += Chr(151) & "  Fixed bug in extracting foreign languages for card names due to Magiccards.info changes\par"
        string2add += Chr(151) & "  Fixed bug in extracting artist due to Gatherer format changes\par"
        string2add += Chr(151) & "  Fixed bug in extracting P/T due to Gatherer format changes\par"
        string2add += "\par"
        string2add += "\b v3.7 \b0 " & Chr(151) & "  February 2013 \par"
        string2add += Chr(151) & "  Added extraction of watermarks from the Gatherer\par"
        string2add += Chr(151) & "  Fixed bug in manacost extraction of some promotionals from magiccards.info\par"
        string2add += "\par"
        string2add += "\b v3.6 \b0 " & Chr(151) & "  November 2012 \par"
        string2add += Chr(151) & "  Added 'is promo?' checkboxcolumn in set list\par"
        string2add += Chr(151) & "  Added a button to remove sets in the database\par"
        string2add += Chr(151) & "  Rewritten algorithm of extraction from magiccards.info\par"
        string2add += Chr(151) & "  Fixed bugs in type extraction from magiccards.info due to a source format changing\par"
        string2add += Chr(151) & "  Fixed bugs in foreign dual card names \par"
        string2add += Chr(151) & "  Fixed bugs in color computations when updating the options \par"
        string2add += Chr(151) & "  Fixed bugs due to Gatherer HTML code modifications (card alterations and flipping cards were replaced by double-faced cards) \par"
        string2add += Chr(151) & "  Improved scan extraction for dual cards from magiccards.info \par"
        string2add += Chr(151) & "  Improved selection of set to download \par"
        string2add += Chr(151) & "  Enhanced price extraction from TCGPlayer.com's API\par"
        string2add += Chr(151) & "  Removed link marks in ruling texts\par"
        string2add += Chr(151) & "  Handled Planechase 2012's Phenomenon\par"
        string2add += Chr(151) & "  Enabled *.sql export with customizable sql names \par"
        string2add += Chr(151) & "  Recoded price extraction from TCGPlayer.com's API\par"
        string2add += Chr(151) & "  Minor bug fixed\par"
        string2add += "\par"
        string2add += "\b v3.5 \b0 " & Chr(151) & "  March 2012 \par"
        string2add += Chr(151) & "  Added exportation to Microsoft Excel\par"
        string2add += Chr(151) & "  Minor bug fixed\par"
        string2add += Chr(151) & "  Added Korean in handled languages for scans\par"
        string2add += Chr(151) & "  Fixed bug in extracting data from B.F.M. as it's now formatted in Wizards' Gatherer as a semi double-faced card\par"
        string2add += Chr(151) & "  Fixed bug in extracting Innistrad cards with 's in their name, due to a format modification in Wizards' Gatherer\par"
        string2add += Chr(151) & "  Fixed bug in extracting flipped cards\par"
        string2add += Chr(151) & "  Added option for flipping card splitter\par"
        string2add += Chr(151) & "  Fixed bug in missing cards from Unhinged\par"
        string2add += Chr(151) & "  Added boolean option to round card ratings during data export (Options >> Export >> XML)\par"
        ' Inside a VB string literal a doubled quote produces one quote character, so the box
        ' shows the word in single double-quotes; RTF gives quotes no special meaning.
        string2add += Chr(151) & "  Fixed bug in determining colors for double-faced cards (generalization of ""Color Indicator"" on the Gatherer)\par"
        string2add += Chr(151) & "  Fixed color computation for cards without mana cost\par"
        string2add += Chr(151) & "  Fixed bug in extracting double-faced cards from magiccards.info\par"
        string2add += "\par"
        string2add += "\b v3.4 \b0 " & Chr(151) & "  October 2011 \par"
        ' Same doubled-quote rule as above, yielding quoted menu names in the displayed text.
        string2add += Chr(151) & "  Added ""Legalities"" option panel to set banned/restricted cards and original sets offline\par"
        string2add += Chr(151) & "  Added subroutine to compute card legalities\par"
        string2add += Chr(151) & "  Added subroutine to download/update prices only \par"
        string2add += Chr(151) & "  Added ""Actions"" menu \par"
        string2add += Chr(151) & "  Fixed bug in determining colors for double-faced cards \par"
        string2add += Chr(151) & "  Fixed bug in extracting flavor texts for double-faced cards \par"
        string2add += "\par"
        string2add += "\b v3.3 \b0 " & Chr(151) & "  September 2011 \par"
        string2add += Chr(151) & "  Supported extraction of double-faced cards (from Innistrad) \par"
        string2add += Chr(151) & "  Added multiple-set exportation to OCTGN 2 \par"
        string2add += Chr(151) & "  Fixed single mana exportation OCTGN 2 \par"
        string2add += Chr(151) & "  Fixed minor bugs with newline + italic marks in flavor texts \par"
        string2add += Chr(151) & "  Fixed minor bugs with flipped cards \par"
        string2add += "\par"
        string2add += "\b v3.2 \b0 " & Chr(151) & "  July 2011 \par"
        string2add += Chr(151) & "  Added sorting in exportation to OCTGN 2 \par"
        string2add += Chr(151) & "  Added auto-updated set code and status when connecting to services\par"
        string2add += Chr(151) & "  Fixed minor bugs \par"
        string2add += "\par"
        string2add += "\b v3.1 \b0 " & Chr(151) & "  June 2011 \par"
        string2add += Chr(151) & "  Added exportation to OCTGN 2 \par"
        string2add += Chr(151) & "  Added card scan extraction by numbers \par"
        string2add += Chr(151) & "  Fixed minor bugs \par"
        string2add += "\par"
        string2add += "\b v3.0 \b0 " & Chr(151) & "  May 2011 \par"
        string2add += Chr(151) & "  Improved User Interface \par"
        string2add += Chr(151) & "  Enhanced scan extraction \par"
        string2add += Chr(151) & "  Specified Gold & Hybrid cards in color computation \par"
        string2add += Chr(151) & "  Improved scan status visualization \par"
        string2add += Chr(151) & "  Wise card addition when updating database or scans \par"
        string2add += Chr(151) & "  Added overwritable data and scans \par"
        string2add += Chr(151) & "  Added modifiable scan brightness & contrast \par"
        string2add += Chr(151) & "  Added autoconnect on startup \par"
        string2add += Chr(151) & "  Added autosave for database recovering \par"
        string2add += Chr(151) & "  Added scan and database extractions in a single click \par"
        string2add += Chr(151) & "  Added low-mid-high pricing extraction from magiccards.info \par"
        string2add += Chr(151) & "  Added Phyrexian mana support \par"
        string2add += Chr(151) & "  Implemented sortable database \par"
        string2add += Chr(151) & "  Fixed bug in XML export with xml-special characters \par"
        string2add += Chr(151) & "  Fixed processing of generated mana \par"
        string2add += Chr(151) & "  Fixed bug extraction of card number \par"
        string2add += Chr(151) & "  Fixed bug extraction of ruling \par"
        string2add += Chr(151) & "  Fixed bug in saving scans by name with special characters in their names \par"
        string2add += Chr(151) & "  Handled Timeshifted Cards \par"
        string2add += Chr(151) & "  Separated abort/reset buttons \par"
        string2add += Chr(151) & "  Recoded program from scratch \par"
        string2add += "\par"
        string2add += "\b v2.2 \b0 " & Chr(151) & "  April 2011 \par"
        ' Square brackets are ordinary characters in RTF, so bracketed codes show unchanged.
        string2add += Chr(151) & "  Fixed extraction numbers of textless [ZEN] Basic lands \par"
        string2add += Chr(151) & "  Fixed extraction numbers of [CHK] Brothers Yamazaki \par"
        string2add += Chr(151) & "  Fixed extraction mana cost of [PRE] Ajani Vengeant \par"
        string2add += Chr(151) & "  Fixed extraction bug of Duel Decks editions (extra tokens) \par"
        string2add += Chr(151) & "  Added Russian translation (thanks linguist42!) \par"
        string2add += Chr(151) & "  Added Brazilian Portuguese translation (thanks tradutor7!) \par"
        string2add += "\par"
        string2add += "\b v2.1 \b0 " & Chr(151) & "  March 2011 \par"
        string2add += Chr(151) & "  Fixed extraction bug with flipping cards \par"
        string2add += Chr(151) & "  Fixed extraction bug of [UG] B.F.M. (Big Fury Master) \par"
        string2add += Chr(151) & "  Fixed extraction bug of */* creatures from magiccards.info \par"
        string2add += "\par"
        string2add += "\b v2.0 \b0 " & Chr(151) & "  February 2011 \par"
        ' Here the paragraph word is followed by a space inside the string; that space is the
        ' control word's delimiter and is consumed, so these lines look the same as those without
        ' it.
        string2add += Chr(151) & "  Enabled multilingual software\par "
        string2add += Chr(151) & "  Enabled *.xml export with customizable xml marks\par "
        string2add += Chr(151) & "  Enabled spoiler list export for Magic Workstation (MWS) \par "
        string2add += Chr(151) & "  Created remaining & elapsed timer when processing \par "
        string2add += Chr(151) & "  Created automatic processing for all promotional sets \par "
        string2add += Chr(151) & "  Enabled extraction of spacial types (schemes, planes) \par "
        string2add += Chr(151) & "  Added extraction of card names in foreign languages \par "
        string2add += Chr(151) & "  Enabled automatic detection of cards which may generate mana: generated colors are reported in a special column \par "
        string2add += Chr(151) & "  Enabled automatic computation of card colors \par "
        string2add += Chr(151) & "  Added extraction of the card numbers \par "
        string2add += Chr(151) & "  Added extraction from magiccards.info \par "
        string2add += Chr(151) & "  Added automatic switching between Websources if one is unavailable \par "
        string2add += Chr(151) & "  Added Scan download status column (1st column) \par "
        string2add += Chr(151) & "  Enabled sizable window \par "

        ' The empty paragraph again marks the end of the previous block; the blank source line
        ' above it adds nothing to the string.
        string2add += "\par"
        string2add += "\b v1.3 \b0 " & Chr(151) & "  December 2010 \par"
        string2add += Chr(151) & "  Created scan quality choice (with compression or not) \par "
        string2add += Chr(151) & "  Corrected data extraction for Gatherer \par "
        string2add += "\par"
        string2add += "\b v1.2 \b0 " & Chr(151) & "  November 2010 \par"
        string2add += Chr(151) & "  Enabled image format for downloading scans \par "
        string2add += Chr(151) & "  Enabled customization of splitter symbols for card variations \par "
        string2add += Chr(151) & "  Corrected button general activity \par "
        string2add += Chr(151) & "  Corrected automatic detection of set codes \par "
        string2add += "\par"
        string2add += "\b v1.1 \b0 " & Chr(151) & "  September 2010 \par"
        string2add += Chr(151) & "  Created warning when set codes are missing \par "
        ' The last entry ends the body, and the single assignment that follows wraps it, turns
        ' each dash marker into the dash control word, and loads it; any literal backslash added
        ' in a future entry has to be written doubled so it is not read as a control word.
        string2add += Chr(151) & "  Enabled language choice for scans from Gatherer \par "

        ' The fragment is wrapped in one outer RTF group, so its braces must balance. The only
        ' header here is \rtf1 with the \ansi character set, with no font or colour table.
        ' Assigning Rtf replaces any previous content, so reloading the form does not append a
        ' second copy. The dash, which an RTF reader may not take as a raw character (Mono shows
        ' "?"), goes in as the \emdash control word.
        RTBNew.Rtf = "{\rtf1\ansi " & string2add.Replace(Chr(151), "\emdash ") & "}"

        ' Runs last, once the rich text box is filled; it asks focus for the version label instead
        ' of leaving it on the rich text box.
        LabelVersion.Select()

    End Sub

    ''' <summary>
    ''' Redraws the rule each time the panel paints, so it survives resizing or being uncovered;
    ''' nothing is drawn outside this handler.
    ''' </summary>
    Private Sub PanelLine_Paint(sender As Object, e As PaintEventArgs) Handles PanelLine.Paint
        ' The Graphics object comes with the event and is owned by the paint call, so it is used
        ' but not disposed here.
        Dim g As Graphics = e.Graphics
        ' A one-pixel silver pen is made for each paint and released at the end of the handler.
        Dim pen As New Pen(Color.Silver, 1)

        ' Draws along row 1 from column 1 to the panel width. For a 500-pixel-wide panel the line
        ' runs from (1,1) to (500,1); columns 1 to 499 are visible, since drawing is clipped to
        ' the panel. Row 0 and column 0 stay blank, and a panel less than two pixels high shows no
        ' line.
        g.DrawLine(pen, 1, 1, PanelLine.Width, 1)
        ' Released right after drawing so each paint does not leave a pen behind; the event's
        ' Graphics is not released here.
        pen.Dispose()
    End Sub
End Class
