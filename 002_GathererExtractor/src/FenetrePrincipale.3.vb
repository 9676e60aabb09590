' Sets up the main window when it loads. It declares the in-memory schema of MasterBaseDataSet
' (tables "set", "addon_promos" and "card") and reads every .xml format file under
' data\formats\name_official into its own DataSet, adding one "legality_" column per format to
' "card". It then styles the controls, fills the filter box and the language drop-down, and binds
' the editions grid to "set" and the card grid to "card". Order matters: both grids map their
' columns to table columns by position, so each table must be complete, with the legality columns
' last in "card", before its grid is built. Options are loaded near the end, and the auto-connect
' check and the Excel defaults copy come after that.
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Xml

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

#Region "Chargement du programme"
    ''' <summary>
    ''' Runs once when the form loads. If a format file fails to parse, the exception leaves this
    ''' handler after its XmlReader is closed, and the steps after that point do not run.
    ''' </summary>
    Private Sub FenetrePrincipale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call ChangeCultureToEN()

        ' on cache le boutton du menu "fichier"
        FichierToolStripMenuItem.Enabled = False

        ' on charge les libellés
        Load_LT()

        ' on donne une valeur au chemin du fichier de sauvegarde
        _temporary_path = SoftwareDirectory + "\data\~temp_BDD.csv"

        ' Permet de construire le schéma du DATASET
        MasterBaseDataSet.Tables.Add("set")
        ' The schema is declared in code, and column order matters. Both grids copy column names
        ' by index, so inserting or reordering a column here changes which grid column binds to
        ' which field.
        MasterBaseDataSet.Tables.Add("addon_promos")
        MasterBaseDataSet.Tables.Add("card")

        ' permet de déclarer les nom des colonnes de la table "set"
        MasterBaseDataSet.Tables("set").Columns.Add("selected", GetType(System.Boolean))
        ' "selected" must stay first and "is_promo" last. The editions grid adds its own checkbox
        ' column at index 0 and a star column at the end, and maps only the columns in between by
        ' index.
        MasterBaseDataSet.Tables("set").Columns.Add("name_gatherer", GetType(System.String))
        MasterBaseDataSet.Tables("set").Columns.Add("name", GetType(System.String))
        MasterBaseDataSet.Tables("set").Columns.Add("code", GetType(System.String))
        MasterBaseDataSet.Tables("set").Columns.Add("code_magiccards", GetType(System.String))
        MasterBaseDataSet.Tables("set").Columns.Add("code_official", GetType(System.String))
        MasterBaseDataSet.Tables("set").Columns.Add("date", GetType(System.String))
        ' date_num holds an Int32 beside the text "date", and only the typed column compares
        ' numerically in a DataView sort or filter.
        MasterBaseDataSet.Tables("set").Columns.Add("date_num", GetType(System.Int32))
        MasterBaseDataSet.Tables("set").Columns.Add("fully_handled", GetType(System.Boolean))
        MasterBaseDataSet.Tables("set").Columns.Add("main_source", GetType(System.String))
        MasterBaseDataSet.Tables("set").Columns.Add("fully_info", GetType(System.Boolean))
        MasterBaseDataSet.Tables("set").Columns.Add("is_promo", GetType(System.Boolean))

        ' permet de déclarer les nom des colonnes de la table "addon_promos"
        MasterBaseDataSet.Tables("addon_promos").Columns.Add("name_gatherer", GetType(System.String))
        MasterBaseDataSet.Tables("addon_promos").Columns.Add("setcode_scryfall_list", GetType(System.String))

        ' permet de déclarer les nom des colonnes de la table "card"
        MasterBaseDataSet.Tables("card").Columns.Add("status", GetType(System.String))
        ' Most "card" columns are strings, so power, converted_manacost and the three prices are
        ' stored as text. The typed exceptions are print_number (Int32), is_original and
        ' fully_handled (Boolean), and number_int (Decimal).
        MasterBaseDataSet.Tables("card").Columns.Add("name", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("set", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("set_code", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("id", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("type", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("power", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("toughness", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("loyalty", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("manacost", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("converted_manacost", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("artist", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("flavor", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("color", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("generated_mana", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("number", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("rarity", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("rating", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("ruling", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("variation", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("ability", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("pricing_EUR", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("pricing_USD", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("pricing_TIX", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("watermark", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("print_number", GetType(System.Int32))
        MasterBaseDataSet.Tables("card").Columns.Add("is_original", GetType(System.Boolean))
        MasterBaseDataSet.Tables("card").Columns.Add("back_id", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("number_int", GetType(System.Decimal))
        ' The per-language loops start at index 1, so the entry at index 0 of LangueDispo_Abr gets
        ' no suffixed column. With three entries, each loop adds two columns, eight in all across
        ' name, type, ability and flavor, and each group stays contiguous.
        For Index = 1 To LangueDispo_Abr.Length - 1
            MasterBaseDataSet.Tables("card").Columns.Add("name_" & LangueDispo_Abr(Index), GetType(System.String))
        Next
        For Index = 1 To LangueDispo_Abr.Length - 1
            MasterBaseDataSet.Tables("card").Columns.Add("type_" & LangueDispo_Abr(Index), GetType(System.String))
        Next
        For Index = 1 To LangueDispo_Abr.Length - 1
            MasterBaseDataSet.Tables("card").Columns.Add("ability_" & LangueDispo_Abr(Index), GetType(System.String))
        Next
        For Index = 1 To LangueDispo_Abr.Length - 1
            MasterBaseDataSet.Tables("card").Columns.Add("flavor_" & LangueDispo_Abr(Index), GetType(System.String))
        Next
        ' These four columns follow the language blocks. The format loop below appends the
        ' legality columns after them, which keeps legality at the end of the table, as the card
        ' grid mapping requires.
        MasterBaseDataSet.Tables("card").Columns.Add("color_identity", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("fully_handled", GetType(System.Boolean))
        MasterBaseDataSet.Tables("card").Columns.Add("custom_sort", GetType(System.String))
        MasterBaseDataSet.Tables("card").Columns.Add("is_special", GetType(System.String))

        ' on charge les ajouts et les remplacements spéciaux
        Load_AddOn_Scryfall()
        ' My.Forms.Options is the default instance of the Options form, which Visual Basic creates
        ' on first access. This call can therefore instantiate that form before the user ever
        ' opens it.
        My.Forms.Options.Load_SpecialReplacement()

        ' pour le moment, pas légalité à importer
        ToolStripButton_GetLegality.Enabled = False
        ' The menu item is disabled together with the toolbar button, so the legality action has
        ' no enabled entry point.
        GetLegalityToolStripMenuItem.Enabled = False

        ' on récupère le chemin de tous les formats
        Dim format_path As String = ""
        ' format_path is reused as the For Each variable. GetFileSystemEntries returns full paths
        ' and lists subdirectories too, which pass the filter below only if their name ends in
        ' ".xml".
        Dim files2() As String
        files2 = System.IO.Directory.GetFileSystemEntries(SoftwareDirectory & "\data\formats\name_official")
        For Each format_path In files2

            ' on calcule le nom du format
            Dim format_name As String = ""
            ' Worked example: if the folder path is n characters long, Mid from n + 1 returns
            ' "\a.b.xml". Removing the backslash leaves "a.b.xml", which the split below turns
            ' into "a", "b" and "xml".
            format_name = Mid(format_path, Len(SoftwareDirectory & "\data\formats\name_official") + 1)
            format_name = Replace(format_name, "\", "")

            Dim format_name2 As String() = Split(format_name, ".", , CompareMethod.Binary)

            ' Only the last dot-separated piece is checked, and the Binary comparison is
            ' case-sensitive. So "a.XML" is skipped, and a name with no dot is accepted only if it
            ' is exactly "xml".
            If format_name2(format_name2.Length - 1) = "xml" Then
                ' One reader is opened per accepted file. The Finally block closes it even when
                ' ReadXml throws, releasing the file before the exception leaves the handler.
                Dim reader As XmlReader = XmlReader.Create(format_path, New XmlReaderSettings())

                ' on ajoute un set de données à la liste existante
                ReDim Preserve FormatDataSet(FormatDataSet.Length + 1 - 1)

                ' on créer un nouveau dataset à la fin de ce set
                FormatDataSet(FormatDataSet.Length - 1) = New DataSet()

                ' on importe les données XML
                Try
                    ' ReadXml infers the schema from the file. The code after it expects a "set"
                    ' table with a "set_Text" column, and an "mtg_format" table whose first row
                    ' carries "name", "name_txt" and "code".
                    FormatDataSet(FormatDataSet.Length - 1).ReadXml(reader)
                Finally
                    reader.Close()
                End Try

                ' on créé une nouvelle table pour le dataset
                FormatDataSet(FormatDataSet.Length - 1).Tables.Add("setlist_in_format")
                ' Each format gets its own list of the Gatherer set names it contains. Only
                ' set_name_gatherer is filled here; set_name stays DBNull in every row added.
                FormatDataSet(FormatDataSet.Length - 1).Tables("setlist_in_format").Columns.Add("set_name_gatherer", GetType(System.String))
                FormatDataSet(FormatDataSet.Length - 1).Tables("setlist_in_format").Columns.Add("set_name", GetType(System.String))

                ' One list row is created per "set" row, so a format whose "set" table has no rows
                ' ends up with an empty list.
                For Index = 0 To FormatDataSet(FormatDataSet.Length - 1).Tables("set").Rows.Count - 1
                    Dim myRow As DataRow = FormatDataSet(FormatDataSet.Length - 1).Tables("setlist_in_format").NewRow()
                    If Not IsNothing(FormatDataSet(FormatDataSet.Length - 1).Tables("set")) Then
                        ' The set_Text value read from the format file becomes set_name_gatherer
                        ' of the new row.
                        myRow("set_name_gatherer") = FormatDataSet(FormatDataSet.Length - 1).Tables("set").Rows(Index)("set_Text")
                        FormatDataSet(FormatDataSet.Length - 1).Tables("setlist_in_format").Rows.Add(myRow)
                    End If
                Next

                ' ReDim Preserve x(x.Length + 1 - 1) keeps the existing elements and grows the
                ' array by exactly one slot. FormatDataSet and the four Available arrays each grow
                ' once per accepted file, so their last slots describe the same format.
                ReDim Preserve AvailableFormatPath(AvailableFormatPath.Length + 1 - 1)
                AvailableFormatPath(AvailableFormatPath.Length - 1) = format_path
                ReDim Preserve AvailableFormatName(AvailableFormatName.Length + 1 - 1)
                ' Only row 0 of "mtg_format" is read; any further rows in the file are ignored.
                AvailableFormatName(AvailableFormatName.Length - 1) = FormatDataSet(FormatDataSet.Length - 1).Tables("mtg_format").Rows(0)("name")
                ReDim Preserve AvailableFormatNametxt(AvailableFormatNametxt.Length + 1 - 1)
                AvailableFormatNametxt(AvailableFormatNametxt.Length - 1) = FormatDataSet(FormatDataSet.Length - 1).Tables("mtg_format").Rows(0)("name_txt")
                ReDim Preserve AvailableFormatCode(AvailableFormatCode.Length + 1 - 1)
                AvailableFormatCode(AvailableFormatName.Length - 1) = FormatDataSet(FormatDataSet.Length - 1).Tables("mtg_format").Rows(0)("code")
                ' Columns.Add with only a name creates a String column. Its name, "legality_" plus
                ' the format's "name" value (for example "x" gives "legality_x"), must match the
                ' grid column built later from AvailableFormatName, because the grid binds by
                ' DataPropertyName.
                MasterBaseDataSet.Tables("card").Columns.Add("legality_" & AvailableFormatName(AvailableFormatName.Length - 1))
            End If
        Next

        ' on met à jour le nombre d'éditions non traitées
        Update_NbreEdition()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' On détermine la taille de la fenêtre
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' on définit la taille minimale
        Icon = SoftwareIcon
        Me.Text = SoftwareName
        ' ClientSize excludes the window borders, while Size, read into _OriginalSize right after,
        ' includes them. MinimumSize therefore locks the full outer size produced by this first
        ' assignment.
        ClientSize = New Drawing.Size(1024 - BorderWidth, 767 - BorderHeight)
        '''''''''''''''''
        '' Données pour le redimensionnement automatique des control avec la résolution d'écran en 100%
        _OriginalSize = Size
        MinimumSize = _OriginalSize
        '' Données pour le redimensionnement automatique des control avec la résolution d'écran en 125%
        ClientSize = New Drawing.Size(1024 - BorderWidth - 1, 767 - BorderHeight - 1)
        With Me
            .BackColor = DefaultControlBackColor
        End With

        ' Group boxes take DefaultGroupBoxHeaderColor as text colour on DefaultControlBackColor.
        ' Most labels below get a transparent background, so the form colour set above shows
        ' through them.
        With Lbl_GroupBox_Base
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With GroupBox_Connectivity
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With GroupBox_Info
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With GroupBox_Info
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With GroupBox_Scan
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With GroupBox_Base
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With GroupBox_Sets
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        With Lbl_gatherer
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
            ' The label shows the URL_gatherer value followed by " :", and the Scryfall label
            ' below does the same with URL_scryfall_portal.
            .Text = URL_gatherer & " :"
        End With

        With Lbl_Scryfall
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
            .Text = URL_scryfall_portal & " :"
        End With

        With Lbl_OnlineStatus_gatherer
            .BackColor = Color.Transparent
        End With

        With Lbl_OnlineStatus_scryfall
            .BackColor = Color.Transparent
        End With

        With LabelInfo
            .BackColor = Color.Transparent
            .ForeColor = DefaultHighlight
            ' Lbl_LT is read by two indices here and again for the filter and Quit items. All of
            ' these reads come after Load_LT near the start of the handler.
            .Text = Lbl_LT(4, 1)
        End With

        With Lbl_WarningInfo_Cancel
            .BackColor = Color.Transparent
            .ForeColor = Color.Red
        End With

        With Lbl_Avancement
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_Avancement_Local
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_DownloadRate
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        ' Edition headings such as Lbl_TraitedEdition and Lbl_Data_Ed use the group-box header
        ' colour. The counters and timers next to them use the ordinary fore colour.
        With Lbl_TraitedEdition
            .BackColor = Color.Transparent
            .ForeColor = DefaultGroupBoxHeaderColor
        End With

        With Lbl_TraitedEditionCardNumber
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_TraitedEdition_Handled
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_TimeElapsed
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_TimeRemaining
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_Data_Ed
            .BackColor = Color.Transparent
            .ForeColor = DefaultGroupBoxHeaderColor
        End With

        With Lbl_Data_Number
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_Data_Handled
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_Data_Elapsed
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With Lbl_Data_Remain
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        With ToolStripLabel_Filtre
            .BackColor = Color.Transparent
            .ForeColor = DefaultControlForeColor
        End With

        ''''''''''''''''''''''''''''''''''''''''
        ''' Chargement de la toolstrip de filtre
        ''''''''''''''''''''''''''''''''''''''''
        Dim width As Integer = 0
        ' The local Font holds the combo box's own font, so TextRenderer measures each item as it
        ' will be drawn in that box.
        Dim Font As Font = ToolStripComboBox_Filter.Font

        With ToolStripComboBox_Filter
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            ' --- Ajout des valeurs ---
            .Items.Add(Lbl_LT(16, 2))
            .Items.Add(Lbl_LT(16, 3))
            ' width tracks the widest item text seen so far. If three items measured 60, 80 and 75
            ' pixels, width would hold 80 after them; after all nine Add calls it holds the
            ' largest of the nine widths.
            width = Math.Max(TextRenderer.MeasureText(.Items(0), Font).Width, TextRenderer.MeasureText(.Items(1), Font).Width)
            .Items.Add(Lbl_LT(16, 4))
            width = Math.Max(TextRenderer.MeasureText(.Items(2), Font).Width, width)
            .Items.Add(Lbl_LT(16, 5))
            width = Math.Max(TextRenderer.MeasureText(.Items(3), Font).Width, width)
            .Items.Add(Lbl_LT(16, 6))
            width = Math.Max(TextRenderer.MeasureText(.Items(4), Font).Width, width)
            .Items.Add(Lbl_LT(16, 7))
            width = Math.Max(TextRenderer.MeasureText(.Items(5), Font).Width, width)
            .Items.Add(Lbl_LT(16, 8))
            width = Math.Max(TextRenderer.MeasureText(.Items(6), Font).Width, width)
            .Items.Add(Lbl_LT(16, 9))
            width = Math.Max(TextRenderer.MeasureText(.Items(7), Font).Width, width)
            .Items.Add(Lbl_LT(16, 10))
            width = Math.Max(TextRenderer.MeasureText(.Items(8), Font).Width, width)
            ' The box is made 25 pixels wider than its widest item. MaxDropDownItems equals the
            ' item count (nine), so the open list shows every entry, and index 0 is preselected.
            .Width = width + 25
            .MaxDropDownItems = .Items.Count
            .SelectedIndex = 0
        End With

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''' Charge la toolstrip de changement de langue
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ToolStripMenuItem1 As CustomToolStripMenuItem
        ' The loop runs over LangueDispo_Full's length but reads LangueDispo_name, LangueDispo_Abr
        ' and LangueDispo_Flag at the same index, so those arrays must be at least that long.
        ' Unlike the column loops, it starts at 0, so every entry gets a menu item.
        For Indexe = 0 To LangueDispo_Full.Length - 1
            ToolStripMenuItem1 = New CustomToolStripMenuItem
            ToolStripMenuItem1.Text = LangueDispo_name(Indexe)
            ' Tag carries the abbreviation, the same string used as the suffix of the per-language
            ' card columns.
            ToolStripMenuItem1.Tag = LangueDispo_Abr(Indexe)
            ToolStripMenuItem1.Image = LangueDispo_Flag(Indexe)
            ' Uses MouseDown, not Click: a click would close the drop-down before several languages are ticked.
            AddHandler ToolStripMenuItem1.MouseDown, AddressOf Language_MouseDown
            ' The "EN" item is ticked and disabled, so it always stays selected and cannot be
            ' unticked from the menu.
            If LangueDispo_Abr(Indexe) = "EN" Then
                ToolStripMenuItem1.Checked = True
                ToolStripMenuItem1.Enabled = False
            End If
            ToolStripSplitButtonLanguage.DropDownItems.Add(ToolStripMenuItem1)

        Next

        ' Séparateur
        Dim separator1 As New System.Windows.Forms.ToolStripSeparator
        ' The separator sets the Quit item apart from the language items above it.
        ToolStripSplitButtonLanguage.DropDownItems.Add(separator1)

        ' Quitter
        Dim ToolStripMenuItemQuit1 As New System.Windows.Forms.ToolStripMenuItem
        ToolStripMenuItemQuit1.Text = Lbl_LT(3, 30)
        ' The Tag "quit" distinguishes this item from the language items, whose Tag is an
        ' abbreviation. It also gets its own MouseDown handler.
        ToolStripMenuItemQuit1.Tag = "quit"
        AddHandler ToolStripMenuItemQuit1.MouseDown, AddressOf LanguageQuit_MouseDown
        ToolStripSplitButtonLanguage.DropDownItems.Add(ToolStripMenuItemQuit1)
        ' Mono hides the drop-down on an item's mouse-up whatever AutoClose says; a language click
        ' keeps it open until Close turns AutoClose back on.
        AddHandler ToolStripSplitButtonLanguage.DropDown.Closing, Sub(s, ev) ev.Cancel = Not ToolStripSplitButtonLanguage.DropDown.AutoClose


        ' AutoGenerateColumns is off, so only the columns built here appear, each bound by
        ' DataPropertyName. The table's DefaultView is sorted by name before DataSource is set,
        ' and a bound DataTable is shown through its DefaultView, so the sets appear in name
        ' order.
        With DataGridView_Editions
            ' Permet de customiser la grid
            .BackgroundColor = DefaultControlWindowColor
            .GridColor = DefaultGridColor
            .AutoGenerateColumns = False
            With .DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .SelectionForeColor = DefaultControlForeColor
                .Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            .MultiSelect = False
            ' EditOnKeystroke, together with ReadOnly False on the checkbox and star columns, lets
            ' the user tick those two cells. The code and name columns are read-only.
            .EditMode = DataGridViewEditMode.EditOnKeystroke
            ' Reduction de la taille des rows
            .RowTemplate.Height = 17

            ' Paramétrage des colonnes
            ' # Executable des rows
            Dim cb As DataGridViewCheckBoxColumn
            cb = New DataGridViewCheckBoxColumn

            With cb
                .Name = "selected"
                .DataPropertyName = .Name
                .DisplayIndex = 1
                .Width = 17
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Visible = True
                .ReadOnly = False
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            .Columns.Add(cb)


            ' # intégration des colonnes de la table dans le grid
            .ColumnCount = MasterBaseDataSet.Tables("set").Columns.Count - 1
            For Index = 1 To MasterBaseDataSet.Tables("set").Columns.Count - 2
                With .Columns.Item(Index)
                    .Name = MasterBaseDataSet.Tables("set").Columns(Index).ColumnName
                    .DataPropertyName = .Name
                    .Visible = False
                End With
            Next

            ' # intégration d'une colonne checkbox étoile dans le grid
            Dim isStarCB As New DataGridViewBooleanImageEtoileColumn
            With isStarCB
                ' is_promo is drawn by DataGridViewBooleanImageEtoileColumn and, like "selected",
                ' is left editable. Both are bound to Boolean table columns.
                .Name = "is_promo"
                .DataPropertyName = .Name
                .DisplayIndex = 5
                .Width = 17
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Visible = True
                .ReadOnly = False
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            .Columns.Add(isStarCB)

            ' # modification de chaques colonnes du datagrid
            Dim tempColumn_Name As String = "code"
            ' Looking the column up by name works because the loop above gave each padded column
            ' its table column's name.
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 2
                .Width = 38
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The same option drives both code columns, so exactly one of code and
                ' code_official is visible, at display index 2 or 3.
                .Visible = Not Options_SetCodeDispOfficial.Value
                .ReadOnly = True
            End With
            tempColumn_Name = "code_official"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 3
                .Width = 38
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Visible = Options_SetCodeDispOfficial.Value
                .ReadOnly = True
            End With
            tempColumn_Name = "name"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 4
                .Width = 128
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Visible = True
                .ReadOnly = True
            End With
            ' name_gatherer stays bound but hidden, so its value is still held in each row's cells
            ' while only the display name is shown.
            tempColumn_Name = "name_gatherer"
            With .Columns.Item(tempColumn_Name)
                .Width = 128
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Visible = False
                .ReadOnly = True
            End With
            ' On arrondis la hauteur du contrôle
            .Height = (Convert.ToInt32(.Height / .RowTemplate.Height) * .RowTemplate.Height) + 3

            ''' Affectation du tri
            MasterBaseDataSet.Tables("set").DefaultView.Sort = "name ASC"

            ' Affectation du Dataset
            .DataSource = MasterBaseDataSet.Tables("set")
        End With


        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''' CUSTOMISATION DU DATAGRID des CARTES ''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        With DataGrid_Base
            ' Permet de customiser la grid
            .BackgroundColor = DefaultControlWindowColor
            ' Cards are read-only for the user, since EditProgrammatically means cells change only
            ' through code. The block ends by updating the headers, applying the default sort by
            ' calling ToolStripButton_RestoreSorting_Click directly with Nothing arguments, and
            ' only then binding the "card" table.
            .GridColor = DefaultGridColor
            .AlternatingRowsDefaultCellStyle.BackColor = DefaultAlternativeRowColor
            .AutoGenerateColumns = False
            With .DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlWindowColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
                .Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .RowTemplate.Height = 17

            ' Paramétrage des colonnes
            'Creation des colonnes
            Dim ColImage As New DataGridViewStringImageStatusColumn
            With ColImage
                ' The status column is an image column bound to the string "status" field. It sits
                ' at grid index 0, which is why the mapping loop below starts at 1.
                .Name = "status"
                .DataPropertyName = .Name
                .DisplayIndex = 1
                .Width = 17
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            .Columns.Add(ColImage)

            ' # intégration des colonnes de la table dans le grid
            .ColumnCount = MasterBaseDataSet.Tables("card").Columns.Count - AvailableFormatCode.Length
            ' Worked example with three abbreviations and two formats: "card" has 29 fixed, 8
            ' language, 4 trailing and 2 legality columns, 43 in all. ColumnCount 41 gives status
            ' plus 40 text columns, which the loop names after card columns 1 to 40, through
            ' is_special. The two legality columns are added later as image columns. This holds
            ' only while the legality columns are the last ones in "card".
            For Index = 1 To MasterBaseDataSet.Tables("card").Columns.Count - AvailableFormatCode.Length - 1
                With .Columns.Item(Index)
                    .Name = MasterBaseDataSet.Tables("card").Columns(Index).ColumnName
                    .DataPropertyName = .Name
                    .Visible = False
                End With
            Next

            ' # modification de chaques colonnes du datagrid
            Dim tempColumn_Name As String = "id"
            ' The listed columns get display indices 2 to 28 after the status column. Mapped
            ' columns not listed here, such as set, fully_handled and custom_sort, keep the
            ' Visible = False set by the loop.
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 2
                .Width = 85
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Visible = True
            End With
            tempColumn_Name = "name"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 3
                .Width = 190
                .Visible = True
            End With
            tempColumn_Name = "set_code"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 4
                .Width = 50
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Visible = True
            End With
            tempColumn_Name = "type"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 5
                .Width = 150
                .Visible = True
            End With
            tempColumn_Name = "rarity"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 6
                .Width = 20
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "manacost"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 7
                .Width = 100
                .Visible = True
            End With
            tempColumn_Name = "converted_manacost"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 8
                .Width = 35
                .Visible = True
            End With
            tempColumn_Name = "power"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 9
                .Width = 20
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "toughness"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 10
                .Width = 20
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "loyalty"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 11
                .Width = 20
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "ability"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 12
                .Width = 150
                .Visible = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
            End With
            tempColumn_Name = "flavor"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 13
                .Width = 100
                .Visible = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
            End With
            tempColumn_Name = "variation"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 14
                .Width = 20
                .Visible = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "artist"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 15
                .Width = 100
                .Visible = True
            End With
            tempColumn_Name = "number"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 16
                .Width = 40
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' With Programmatic sort mode, a header click does not sort this column
                ' automatically, so sorting by number has to be applied in code.
                .SortMode = DataGridViewColumnSortMode.Programmatic
            End With
            tempColumn_Name = "rating"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 17
                .Width = 40
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "ruling"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 18
                .Width = 150
                .Visible = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
            End With
            tempColumn_Name = "color"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 19
                .Width = 80
                .Visible = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "color_identity"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 20
                .Width = 80
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "generated_mana"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 21
                .Width = 110
                .Visible = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "watermark"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 22
                .Width = 100
                .Visible = True
            End With
            tempColumn_Name = "print_number"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 23
                .Width = 70
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "is_original"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 24
                .Width = 60
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "pricing_EUR"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 25
                .Width = 120
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "pricing_USD"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 26
                .Width = 120
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "pricing_TIX"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 27
                .Width = 120
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            tempColumn_Name = "back_id"
            With .Columns.Item(tempColumn_Name)
                .DisplayIndex = 28
                .Width = 85
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            ' number_int is a hidden Decimal column kept alongside the string "number" column
            ' shown to the user.
            tempColumn_Name = "number_int"
            With .Columns.Item(tempColumn_Name)
                .Width = 40
                .Visible = False
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            tempColumn_Name = "is_special"
            With .Columns.Item(tempColumn_Name)
                .Width = 40
                .Visible = False
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With


            ' on affiche les champs (les autres seront cachés par la fonction "Update_Colm_Datagrid")
            For Index = 1 To LangueDispo_Abr.Length - 1
                ' With three abbreviations, the name columns request display indices 29 and 30,
                ' type 32 and 33, ability 35 and 36, and flavor 38 and 39. Each block starts
                ' LangueDispo_Abr.Length after the previous one, so the groups stay in this order.
                tempColumn_Name = "name_" & LangueDispo_Abr(Index)
                With .Columns.Item(tempColumn_Name)
                    .DisplayIndex = 28 + Index
                    .Width = 190
                    .Visible = True
                End With
            Next
            For Index = 1 To LangueDispo_Abr.Length - 1
                tempColumn_Name = "type_" & LangueDispo_Abr(Index)
                With .Columns.Item(tempColumn_Name)
                    .DisplayIndex = 28 + LangueDispo_Abr.Length + Index
                    .Width = 150
                    .Visible = True
                End With
            Next
            For Index = 1 To LangueDispo_Abr.Length - 1
                tempColumn_Name = "ability_" & LangueDispo_Abr(Index)
                With .Columns.Item(tempColumn_Name)
                    .DisplayIndex = 28 + LangueDispo_Abr.Length * 2 + Index
                    .Width = 150
                    .Visible = True
                End With
            Next
            For Index = 1 To LangueDispo_Abr.Length - 1
                tempColumn_Name = "flavor_" & LangueDispo_Abr(Index)
                With .Columns.Item(tempColumn_Name)
                    .DisplayIndex = 28 + LangueDispo_Abr.Length * 3 + Index
                    .Width = 120
                    .Visible = True
                End With
            Next

            ' gestion des colonnes de légalité
            For Index = 0 To AvailableFormatName.Length - 1
                ' Legality columns are created here rather than by the padding above. Their names
                ' must equal the ones added to "card" while loading formats, because the binding
                ' is by DataPropertyName.
                tempColumn_Name = "legality_" & AvailableFormatName(Index)
                Dim ColLegal As New DataGridViewStringImageLegalColumn
                With ColLegal
                    .Name = tempColumn_Name
                    .DataPropertyName = .Name
                    ' With three abbreviations, the first legality column requests display index
                    ' 28 + 12 + 1 = 41, which puts the legality block after the flavor block.
                    .DisplayIndex = 28 + LangueDispo_Abr.Length * 4 + 1 + Index
                    .Width = 60
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Visible = True
                    ' The inner With block targets ColLegal, so the grid is named explicitly to
                    ' add the column to its collection.
                    DataGrid_Base.Columns.Add(ColLegal)
                End With
            Next

            ' Met à jour les headers du grid
            Call Update_header_DataGrid_Base()

            ' Sort by default sorting
            Call ToolStripButton_RestoreSorting_Click(Nothing, Nothing)

            ' Affectation du Dataset
            .DataSource = MasterBaseDataSet.Tables("card")
        End With


        ''''''''''''''''''''''''''''''
        ''''' On cache les libellés qui doivent l'être
        ''''''''''''''''''''''''''''''
        Call AllowCancellation(False)
        ''''''''''''''''''''''''''''
        ''''' On remet la data global à 0
        ''''''''''''''''''''''''''''
        Call Reset_Lbl_Data()

        ' on séléctionne cet élément de composant pour enlever le "focus" de la grid des éditions par défaut
        GroupBox_Connectivity.Select()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''' Chargement des options
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Call Load_Options()

        ''''''''''''''''''''''''''''''''''
        ''' Connexion automatique à la "Gatherer"
        '''''''''''''''''''''''''''''''''''
        If Options_AutoConnect.Value Then
            ' Options_AutoConnect is read only after Load_Options has run. The connect handler is
            ' then called directly, with Nothing as sender and arguments.
            ToolStripButton_Connect_Click(Nothing, Nothing)
        End If

        ' on copie les valeurs par défaut de l'export XML pour l'export Excel
        ReDim DefaultValue_ExcelCards(DefaultValue_XMLCards.Length - 1)
        ' ReDim gives DefaultValue_ExcelCards the same length as DefaultValue_XMLCards, and
        ' Array.Copy fills it, so assigning a slot in one array leaves the other unchanged. For
        ' reference-type elements, both arrays still point to the same objects.
        Array.Copy(DefaultValue_XMLCards, DefaultValue_ExcelCards, DefaultValue_XMLCards.Length)
    End Sub

#End Region

End Class
