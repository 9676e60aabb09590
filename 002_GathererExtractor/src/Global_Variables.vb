''' <summary>
''' Program-wide state shared through public module fields: name and version strings, index-aligned
''' language tables, service URL templates, UI colors, a localized label table, and option objects
''' each built from a settings key and a default value. Module field initializers run once, in
''' declaration order, when any member is first used, so that first use also reads the URL cfg files
''' through UrlSetting. Fields built from others, such as SoftwareName, Options_Scan_URLSource,
''' Options_Scan_Directory and Lbl_LT, rely on their sources being declared above them. Arrays
''' declared with {} start with Length 0, while those with no initializer stay Nothing until
''' assigned.
''' </summary>
Public Module Global_Variables

    '*****************************************
    '**** Variables generales du programme ***
    '****   Sauvegardées dans fichier ini   ***
    '*****************************************
    Public SoftwareVersion As String = "6.5"
    Public SoftwareNameShort As String = "Gatherer Extractor"
    ''' <summary>
    ''' Concatenated once, when the module initializes, from the two fields above, so with the shown
    ''' values it reads "Gatherer Extractor v6.5"; assigning SoftwareVersion later at run time does
    ''' not change it.
    ''' </summary>
    Public SoftwareName As String = SoftwareNameShort & " v" & SoftwareVersion
    Public SoftwareYear As String = "Jan. 2020"
    Public SoftwareRelease As String = "15/01/2020"
    Public SoftwareIcon As Icon = My.Resources.Gatherer_Extractor_128
    ''' <summary>
    ''' Folder of the running executable; the URL settings and the default scan folder below are
    ''' built on it, so it must stay declared before them.
    ''' </summary>
    Public SoftwareDirectory As String = My.Application.Info.DirectoryPath

    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so Length and loops over it are valid before
    ''' anything is stored in it; the same holds for SoftwareLangueDispo_Name below.
    ''' </summary>
    Public SoftwareLangueDispo_Abr() As String = {} 'Contient les abr de langue pour trad recherchées
    Public SoftwareLangueDispo_Name() As String = {} 'Contient les noms de langue pour trad recherchées

    '*************
    '* DataGrids *
    '*************
    Public DataGridEditionColumnCount As Integer = 7

    '*******************************
    '**** Variables des langues ****
    '*******************************
    Public LangueDispo_name() As String = {}
    ''' <summary>
    ''' The four tables from here down and LangueDispo_ToDownload are parallel: index i is the same
    ''' language in each, and all hold 11 entries. For example index 3 gives "FR", "fr", "Français"
    ''' and lang_FR, and index 1 gives "CN" with "zhs". Adding a language means inserting at the
    ''' same index in every one of them. Only index 0, the English entry, is True in
    ''' LangueDispo_ToDownload by default.
    ''' </summary>
    Public LangueDispo_Abr() As String = {"EN", "CN", "TW", "FR", "DE", "IT", "JP", "PT", "RU", "ES", "KO"}
    Public LangueDispo_AbrSryfall() As String = {"en", "zhs", "zht", "fr", "de", "it", "ja", "pt", "ru", "es", "ko"}
    Public LangueDispo_Full() As String = {"English", "简体中文", "繁體中文", "Français", "Deutsch", "Italiano", "日本語", "Português", "Русский", "Español", "한국어"}
    Public LangueDispo_Flag() As Bitmap = {My.Resources.lang_EN, My.Resources.lang_CN, My.Resources.lang_TW, My.Resources.lang_FR, My.Resources.lang_DE, My.Resources.lang_IT, My.Resources.lang_JP, My.Resources.lang_PT, My.Resources.lang_RU, My.Resources.lang_ES, My.Resources.lang_KO}
    '************************************************************
    '* Languages to download                                    *
    '************************************************************
    Public LangueDispo_ToDownload() As Boolean = {True, False, False, False, False, False, False, False, False, False, False}

    '************************************
    '**** Variables of URL load-Site ****
    '************************************
    ''' <summary>
    ''' The first line of data\settings\NAME.cfg, read as the other settings are, or defaultUrl when
    ''' there is none. SoftwareDirectory is declared above, so it is set when the fields below call
    ''' this.
    ''' </summary>
    Private Function UrlSetting(name As String, defaultUrl As String) As String
        ' A new OptionString is built on each call, so every URL field below triggers its own
        ' read; this function keeps no reference to the object after returning its value.
        Dim setting As New OptionString(name, defaultUrl)
        setting.ReadFromFile()
        Return setting.Value
    End Function
    ''' <summary>
    ''' Each URL field is set once at module start, to the cfg value when present or else the
    ''' literal given here. Bracketed parts such as [scryfall_setcode], [card_number] and [card_id]
    ''' are placeholders left in the string for callers to replace.
    ''' </summary>
    Public URL_gatherer As String = UrlSetting("URL_gatherer", "http://gatherer.wizards.com")
    Public URL_scryfall As String = UrlSetting("URL_scryfall", "https://img.scryfall.com")
    Public URL_scryfall_portal As String = UrlSetting("URL_scryfall_portal", "https://scryfall.com")
    Public URL_scryfall_set As String = UrlSetting("URL_scryfall_set", "https://api.scryfall.com/cards/search?order=set&q=%2B%2Be%3A[scryfall_setcode]")
    Public URL_scryfall_card As String = UrlSetting("URL_scryfall_card", "https://api.scryfall.com/cards/[scryfall_setcode]/[card_number]")
    Public URL_scryfall_card_by_id As String = UrlSetting("URL_scryfall_card_by_id", "https://api.scryfall.com/cards/multiverse/[card_id]")
    Public URL_scryfall_scan As String = UrlSetting("URL_scryfall_scan", "https://img.scryfall.com/cards/large/en/[scryfall_setcode]/[card_number].jpg")
    ''' <summary>
    ''' Start of the exact-name search: callers append the name, the closing quote, the set and the
    ''' language terms.
    ''' </summary>
    Public URL_scryfall_search As String = UrlSetting("URL_scryfall_search", "https://api.scryfall.com/cards/search?q=!%E2%80%9C")
    ''' <summary>
    ''' If read as milliseconds between calls, 100 gives 1000 / 100 = 10 calls per second, exactly
    ''' the stated limit, so any lower value would go over it.
    ''' </summary>
    Public Scryfall_delay As Integer = 100 'La limite est de 10 appels par seconde
    Public URL_mtgSalvationThread As String = UrlSetting("URL_mtgSalvationThread", "http://forum.example/showthread.php?t=100000")
    Public URL_mediafire_archive As String = UrlSetting("URL_mediafire_archive", "http://downloads.example/archive")

    ''' <summary>
    ''' No initializers: the two strings are Nothing and Online_IsUpdated is False until some code
    ''' assigns them.
    ''' </summary>
    Public Online_SoftwareRelease As String
    Public Online_SoftwareVersion As String
    Public Online_IsUpdated As Boolean

    '********************************
    '**** Variables de formatage ****
    '********************************
    Public AvailableFormatPath() As String = {}
    ''' <summary>
    ''' These format arrays start empty with Length 0, not Nothing; the three ban lists below have
    ''' no initializer and are Nothing, so reading their Length before assignment throws a
    ''' NullReferenceException.
    ''' </summary>
    Public AvailableFormatName() As String = {}
    Public AvailableFormatNametxt() As String = {}
    Public AvailableFormatCode() As String = {}
    Public Cards_arrayFormat_banned() As String
    Public Cards_arrayFormat_restricted() As String
    Public Cards_arrayFormat_commander() As String

    '***************************************************
    '**** DataSet des bases de données utilisées *******
    '***************************************************
    Public FormatDataSet() As DataSet = {}

    '**********************************
    '***Label lors de la Localisation *
    '**********************************
    Public NbreForm_Lbl_LT As Integer = 60
    ''' <summary>
    ''' VB array bounds are inclusive upper bounds, so this is 51 by 61 strings (indexes 0 to 50 and
    ''' 0 to 60). NbreForm_Lbl_LT must stay declared above: if it came later it would still be 0
    ''' here and the array would have a single column. Label_OnlineStatus reads row 2, columns 1 to
    ''' 3.
    ''' </summary>
    Public Lbl_LT(50, NbreForm_Lbl_LT) As String

    '*******************************************
    '***Variables de redimensionement du Form *
    '*******************************************
    Public BorderWidth As Integer = 6
    Public BorderHeight As Integer = 32

    '*******************************
    '***Couleurs de base Controls *
    '*******************************
    Public DefaultControlWindowColor As Color = Color.White
    ''' <summary>
    ''' FromArgb takes alpha first, so 255 makes every custom color here fully opaque; only the last
    ''' three values set red, green and blue.
    ''' </summary>
    Public DefaultControlBackColor As Color = Color.FromArgb(255, 239, 239, 239)
    Public DefaultDarkControlBackColor As Color = Color.FromArgb(255, 200, 200, 200)
    Public DefaultControlForeColor As Color = Color.Black
    Public DefaultControlForeColorUnavailable As Color = Color.DarkGray
    Public DefaultHighlight As Color = Color.Blue
    Public DefaultGridColor As Color = Color.Gainsboro
    Public DefaultAlternativeRowColor As Color = Color.FromArgb(255, 242, 242, 244)
    Public DefaultGroupBoxHeaderColor As Color = Color.FromArgb(255, 0, 102, 204)
    Public DefaultSelectedForeColor As Color = Color.White
    Public DefaultSelectedBackColor As Color = Color.FromArgb(255, 51, 153, 254)
    Public LightRouge As Color = Color.FromArgb(255, 255, 221, 221) 'Rose porcelaine
    Public CustomOrange As Color = Color.FromArgb(255, 255, 155, 55)
    Public LightVert As Color = Color.FromArgb(255, 218, 255, 203)
    Public Vert As Color = Color.FromArgb(255, 208, 255, 193)

    '*******************
    '*  Options parser *
    '*******************
    Public Options_SoftwareChosenAbrLanguage As New OptionString("SoftwareChosenAbrLanguage", "EN")
    ''' <summary>
    ''' The option objects get only a key and a default here; this module calls no ReadFromFile on
    ''' them, unlike the URL fields above.
    ''' </summary>
    Public Options_AutoConnect As New OptionBoolean("AutoConnect", False)
    Public Options_AutoCheckUpdates As New OptionBoolean("AutoCheckUpdate", True)
    Public Options_SautLigne As New OptionString("Char_SautLigne", "£")
    Public Options_OuvreItalique As New OptionString("Char_OuvreItalique", "#_")
    Public Options_FermeItalique As New OptionString("Char_FermeItalique", "_#")
    Public Options_CSVSeparator As New OptionString("csv_Separator", "||")
    Public Options_Alt_Separator As New OptionString("Char_AltSeparator", "")
    ''' <summary>
    ''' The default is the same character repeated three times, giving a three-character separator.
    ''' </summary>
    Public Options_Flip As New OptionString("Char_FlipSeparator", Chr(151) & Chr(151) & Chr(151))
    Public Options_SetCodeDispOfficial As New OptionBoolean("SetCodeDispOfficial", False)
    Public Options_HandleTokens As New OptionInteger("HandleTokens", 0)
    Public Options_Legality_Legal As New OptionString("Legality_legal", "v")
    Public Options_Legality_Restricted As New OptionString("Legality_restricted", "r")
    Public Options_Legality_Banned As New OptionString("Legality_banned", "b")
    Public Options_Legality_BannedAsGeneral As New OptionString("Legality_banned_as_general", "g")
    Public Options_Legality_LegalC As New OptionString("Legality_legal_common", "c")
    Public Options_Legality_LegalU As New OptionString("Legality_legal_unco", "u")
    Public Options_GetPricing As New OptionBoolean("Get_Pricing", False)
    Public Options_MWS_Sorting As New OptionInteger("MWS_Sorting", 1)
    Public Options_MWS_WithFlavour As New OptionBoolean("MWS_WithFlavour", True)

    Public Options_OCTGN_gameID As New OptionString("OCTGN_gameID", "A6C8D2E8-7CD8-11DD-8F94-E62B56D89593")
    Public Options_OCTGN_gameVersion As New OptionString("OCTGN_gameVersion", "2.0.4")
    Public Options_OCTGN_Version As New OptionString("OCTGN_Version", "3.1")
    Public Options_OCTGN_Sorting As New OptionInteger("OCTGN_Sorting", 1)
    Public Options_OCTGN_FileName As New OptionInteger("OCTGN_FileName", 0)
    Public Options_OCTGN_M_qty As New OptionInteger("OCTGN_M_Qty", 1)
    ''' <summary>
    ''' Probabilities are kept as text, so any caller doing arithmetic with them must parse them
    ''' first.
    ''' </summary>
    Public Options_OCTGN_M_proba As New OptionString("OCTGN_M_proba", "0.125") 'IT IS THE LOWER LIMIT OF LINSPACE 
    Public Options_OCTGN_R_qty As New OptionInteger("OCTGN_R_Qty", 1)
    Public Options_OCTGN_R_proba As New OptionString("OCTGN_R_proba", "0.875") 'IT IS THE LOWER LIMIT OF LINSPACE
    Public Options_OCTGN_U_qty As New OptionInteger("OCTGN_U_Qty", 3)
    Public Options_OCTGN_C_qty As New OptionInteger("OCTGN_C_Qty", 10)
    Public Options_OCTGN_L_qty As New OptionInteger("OCTGN_L_Qty", 2)
    Public Options_OCTGN_L_type1 As New OptionInteger("OCTGN_L_T1", 1)
    Public Options_OCTGN_L_type2 As New OptionInteger("OCTGN_L_T2", 2)
    Public Options_OCTGN_F_boo As New OptionBoolean("OCTGN_F_Boo", True)
    Public Options_OCTGN_F_proba As New OptionString("OCTGN_F_proba", "0.167") 'IT IS THE LOWER LIMIT OF LINSPACE
    Public Options_OCTGN_MP_boo As New OptionBoolean("OCTGN_MP_Boo", False)
    Public Options_OCTGN_MP_proba As New OptionString("OCTGN_MP_proba", "0.00695")

    Public Options_Name_XMLDataBase As New OptionString("XML_DatabaseName", "mtg_carddatabase")
    Public Options_Date_XMLDataBase As New OptionString("XML_DatabaseDate", "")
    Public Options_Version_XMLDataBase As New OptionString("XML_DatabaseVersion", "1.00")
    ''' <summary>
    ''' These lists pair by position with the SQL lists below: each SQL name is the XML name with an
    ''' "N" prefix, with 5 set columns and 32 card columns on each side. Reordering one list without
    ''' the other breaks that pairing.
    ''' </summary>
    Public DefaultValue_XMLSets() As String = {"name", "code", "date", "is_promo", "boosterpack"}
    Public DefaultValue_XMLCards() As String = {"id", "name", "set", "type", "rarity", "manacost", "converted_manacost", "power", "toughness", "loyalty", "ability", "flavor", "variation", "artist", "number", "rating", "ruling", "color", "generated_mana", "pricing_EUR", "pricing_USD", "pricing_TIX", "back_id", "watermark", "print_number", "is_original", "color_identity", "name_", "type_", "ability_", "flavor_", "legality_"}

    Public Options_Name_SQLSets As New OptionString("SQL_SetName", "Nsets")
    Public Options_Name_SQLCards As New OptionString("SQL_CardName", "Ncards")
    Public DefaultValue_SQLSets() As String = {"Nname", "Ncode", "Ndate", "Nis_promo", "Nboosterpack"}
    Public DefaultValue_SQLCards() As String = {"Nid", "Nname", "Nset", "Ntype", "Nrarity", "Nmanacost", "Nconverted_manacost", "Npower", "Ntoughness", "Nloyalty", "Nability", "Nflavor", "Nvariation", "Nartist", "Nnumber", "Nrating", "Nruling", "Ncolor", "Ngenerated_mana", "Npricing_EUR", "Npricing_USD", "Npricing_TIX", "Nback_id", "Nwatermark", "Nprint_number", "Nis_original", "Ncolor_identity", "Nname_", "Ntype_", "Nability_", "Nflavor_", "Nlegality_"}

    ''' <summary>
    ''' No initializer, so this stays Nothing until assigned, unlike the XML and SQL column lists.
    ''' </summary>
    Public DefaultValue_ExcelCards() As String
    Public Options_XLS_AutosizeColumn As New OptionBoolean("XLS_Autosize", True)

    Public Options_scan_Contrast As New OptionInteger("Scan_contrast", 0)
    Public Options_scan_Brightness As New OptionInteger("Scan_brightness", 0)
    Public Options_Scan_Quality As New OptionInteger("Scan_quality", 95)
    Public Options_Scan_Format As New OptionString("Scan_format", ".full.jpg")
    ''' <summary>
    ''' Because URL_gatherer is initialized earlier, this default is whatever UrlSetting returned
    ''' for it, cfg value included, not necessarily the literal shown above.
    ''' </summary>
    Public Options_Scan_URLSource As New OptionString("Scan_source", URL_gatherer)
    Public Options_Scan_AutoSwitch As New OptionBoolean("Scan_autoswitch", True)
    Public Options_Scan_Type As New OptionString("Scan_type", "Fullscan")
    ''' <summary>
    ''' The default folder is the program folder plus "\pics", so C:\Tools becomes C:\Tools\pics.
    ''' </summary>
    Public Options_Scan_Directory As New OptionString("Scan_directory", SoftwareDirectory & "\pics")
    Public Options_Scan_NotOverwrite As New OptionBoolean("Scan_notoverwrite", True)
    Public Options_Scan_Language As New OptionString("Scan_language", "EN")
    Public Options_Scan_CreateSubDir As New OptionBoolean("Scan_createsubdir", True)
    Public Options_Scan_Nomenclature As New OptionString("Scan_nomenclature", "Name")
    Public Options_Scan_SubDirType As New OptionString("Scan_subdirtype", "Code")
    Public Options_Scan_ShowStatus As New OptionBoolean("Scan_showstatus", True)

    Public Scryfall_offset_BorderCrop As Integer = 14
    Public Gatherer_offset_BorderCrop As Integer = 4

    Public Options_Specify_Hybrid As New OptionBoolean("Specify_Hyb", False)
    Public Options_Specify_Gold As New OptionBoolean("Specify_Or", False)
    Public Options_IncludeE As New OptionBoolean("Include_E", False)
    Public Options_Entry_Overwrite As New OptionBoolean("Overwrite_entry", False)
    Public Options_RoundingRatings As New OptionBoolean("Rounding_Ratings", False)

    ''' <summary>
    ''' These DataTables have no initializer and are Nothing until assigned.
    ''' </summary>
    Public Card_BackReplacement As DataTable
    Public Card_SplitReplacement As DataTable
    Public Card_FlipReplacement As DataTable


End Module
