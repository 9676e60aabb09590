' Prepares the options dialog when it loads: it builds a six-row navigation grid and puts six
' group-box panels at the same spot beside it. It then fills every control from the Options_*
' settings (through their .Value), using Lbl_LT for the localized captions. When
' FenetrePrincipale.MasterBaseDataSet has no rows in its "set" table, the packaging and legality
' rows are greyed and their panels disabled. The handler also copies FormatDataSet into
' FormatDataSet_Temp before the format-selection handler runs, binds the replacement and exception
' grids, and ends by calling Change_visible_panel(0) so the panel matching the selected first row
' is shown. The settings are only read here; nothing in this handler writes them back.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per form instance, when the form first loads; every control's starting state is
    ''' set here from the current settings, so a control added to the designer and not set here
    ''' keeps its designer values.
    ''' </summary>
    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = SoftwareIcon 'Icone du logiciel

        '----Contenu de la fenetre----
        Me.Text = SoftwareName & " " & Chr(151) & " " & Lbl_LT(10, 4)
        ' The requested outer size of 570 by 695 is turned into a client size by subtracting
        ' BorderWidth and BorderHeight; with a BorderWidth of 16, for example, the client area
        ' would be 554 wide.
        Me.ClientSize = New System.Drawing.Size(570 - BorderWidth, 695 - BorderHeight)
        ' Must come after the ClientSize line: Size only holds the final outer size then, so the
        ' window can be enlarged but never made smaller than it opens.
        Me.MinimumSize = Me.Size
        Me.BackColor = DefaultControlBackColor

        '======================DETAIL DES PANELS=================
        'Panel_xml
        With Panel_xml
            .BackColor = DefaultControlBackColor
            ' AutoScroll adds scroll bars whenever the panel's content is larger than the panel
            ' itself.
            .AutoScroll = True
        End With

        'panel sql
        With Panel_sql
            .BackColor = DefaultControlBackColor
            .AutoScroll = True
        End With

        'Panel xls
        With Panel_xls
            .BackColor = DefaultControlBackColor
            .AutoScroll = True
        End With

        'Panel legality
        With Panel_legality_back
            .BackColor = DefaultControlBackColor
            .AutoScroll = True
        End With

        'DatagridView des options
        With DataGridView_Options
            .BackgroundColor = DefaultControlWindowColor
            .GridColor = DefaultControlWindowColor

            ' Each click selects exactly one row of the navigation grid.
            .MultiSelect = False 'Impossible de sélectionner plusieurs lignes
            ' Cells can't be edited by the user; their values are only ever set by code, as in the
            ' block below.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' RowTemplate only shapes rows created afterwards, so it has to be set before RowCount
            ' creates the six rows.
            .RowTemplate.Height = 28
            ' With headers hidden, the grid reads as a plain icon-and-label menu.
            .ColumnHeadersVisible = False
            With .DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlWindowColor

                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor

                .Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End With

            ' Added first, the image column takes index 0; setting ColumnCount to 3 next appends
            ' two text columns at indexes 1 and 2.
            Dim xnewImgColumn As New DataGridViewImageColumn
            xnewImgColumn.Name = "image"
            xnewImgColumn.Width = 30
            xnewImgColumn.Visible = True
            xnewImgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Add(xnewImgColumn)

            .ColumnCount = 3
            With .Columns(1)
                ' The hidden column stores, for each row, the name string of the panel that row
                ' stands for, so it can be read back without showing it.
                .Name = "linked_panel"
                .Visible = False
            End With
            With .Columns(2)
                .Name = "lbl_text"
                .Visible = True
                .Width = 192
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' Creates six empty rows, which the block below fills by index k from 0 to 5; a
            ' seventh entry would need RowCount raised first.
            .RowCount = 6

            'Je remplis les lignes
            Dim k As Integer = 0
            ' Cells are addressed through Columns(name).Index rather than raw numbers, so the fill
            ' stays correct even if column positions change.
            .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_general
            .Item(.Columns("lbl_text").Index, k).Value = Lbl_LT(12, 1)
            .Item(.Columns("linked_panel").Index, k).Value = "panel_general"

            k = 1
            .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_database
            .Item(.Columns("lbl_text").Index, k).Value = Lbl_LT(12, 4)
            .Item(.Columns("linked_panel").Index, k).Value = "panel_database"


            k = 2
            .Item(.Columns("lbl_text").Index, k).Value = Lbl_LT(12, 5)
            .Item(.Columns("linked_panel").Index, k).Value = "panel_packaging"
            ' With no rows in the main "set" table, the packaging row gets gray text and a gray
            ' icon; panel_packaging is disabled by the same test further down.
            If FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count = 0 Then
                .Rows(k).DefaultCellStyle.ForeColor = Color.Gray
                .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_packaging_gray
            Else
                .Rows(k).DefaultCellStyle.ForeColor = Color.Black
                .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_packaging
            End If

            k = 3
            .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_scans
            .Item(.Columns("lbl_text").Index, k).Value = Lbl_LT(12, 2)
            .Item(.Columns("linked_panel").Index, k).Value = "panel_scans"

            k = 4
            .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_exportation
            .Item(.Columns("lbl_text").Index, k).Value = Lbl_LT(12, 3)
            .Item(.Columns("linked_panel").Index, k).Value = "panel_export"

            k = 5
            .Item(.Columns("lbl_text").Index, k).Value = Lbl_LT(8, 26)
            .Item(.Columns("linked_panel").Index, k).Value = "panel_legality"
            ' Same empty-"set" test as row 2: the legality row is greyed here, and panel_legality
            ' is disabled below.
            If FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count = 0 Then
                .Rows(k).DefaultCellStyle.ForeColor = Color.Gray
                .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_legality_gray
            Else
                .Rows(k).DefaultCellStyle.ForeColor = Color.Black
                .Item(.Columns("image").Index, k).Value = My.Resources.icone_24_legality
            End If

            ' Row 0 (the general row) starts as the current, selected cell, which matches the
            ' Change_visible_panel(0) call at the end of this handler.
            .CurrentCell = .Item(.Columns("lbl_text").Index, 0)
            .Item(.Columns("lbl_text").Index, 0).Selected = True

        End With

        'panel database
        With panel_database
            ' Each of the six panels gets the same treatment: moved onto the form, put at (236, 6)
            ' and hidden. They therefore overlap exactly, and only the one chosen is made visible.
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(12, 4)
            ' Setting Parent to Me takes the panel out of whatever container holds it and makes it
            ' a direct child of the form, so Location is measured from the form's client area.
            .Parent = Me
            .Location = New Point(236, 6)
            .Visible = False
        End With

        'panel legality
        With panel_legality
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(8, 26)
            .Parent = Me
            .Location = New Point(236, 6)
            .Visible = False
            ' Disabling the whole panel greys out and blocks every control inside it while the
            ' main "set" table is empty.
            If FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count = 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
        End With

        '===================FORMATS DISPONIBLES===============
        'GroupBox_formatdispo
        With GroupBox_formatdispo
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 15)
        End With

        'ComboBox_availableformat
        With ComboBox_availableformat
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            ' The list is rebuilt from AvailableFormatNametxt each time the form loads; Clear
            ' removes any items already present so nothing is duplicated.
            .Items.Clear()
            For i = 0 To AvailableFormatNametxt.Length - 1
                .Items.Add(AvailableFormatNametxt(i))
            Next

            ' Sorted reorders the items alphabetically. After this, index 0 is the alphabetically
            ' first name, which need not be AvailableFormatNametxt(0).
            .Sorted = True 'Trié
            .MaxDropDownItems = 12 'Montre 12 items lorsqu'on déroule la liste
            ' SelectedIndex = 0 throws when the list is empty; the exception is swallowed, and the
            ' combo is left with no selection.
            Try
                .SelectedIndex = 0
            Catch ex As Exception
            End Try

        End With
        ' FormatDataSet_Temp is resized to the same length as FormatDataSet; with an empty
        ' FormatDataSet the bounds become 0 To -1, an empty array, and the copy loop does not run.
        ReDim Preserve FormatDataSet_Temp(0 To FormatDataSet.Length - 1)
        For i As Integer = 0 To FormatDataSet_Temp.Length - 1
            ' DataSet.Copy gives each slot an independent DataSet with the same structure and
            ' rows. Changes made to a FormatDataSet_Temp element therefore leave the matching
            ' FormatDataSet element untouched.
            FormatDataSet_Temp(i) = FormatDataSet(i).Copy
        Next

        Try
            ' The format-selection handler is called directly with Nothing for sender and
            ' arguments, after the temporary copies exist. If it throws, for example with no
            ' format selected, control goes to Mise_En_Forme_DataGrid_Legalite instead.
            ComboBox_availableformat_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            Mise_En_Forme_DataGrid_Legalite()
        End Try

        'GroupBox banned
        With GroupBox_banned
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        'GroupBox restricted
        With GroupBox_RestrictedOrGeneral
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        'GroupBox sets
        With GroupBox_Sets
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With

        'LabeCode
        With LabelCode
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With

        'Button legend
        With Button_Legend
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With
        ' The legend button shows the localized text from Lbl_LT(14, 34) as its tooltip.
        ToolTip_Legality.SetToolTip(Button_Legend, Lbl_LT(14, 34))


        '==============================PANEL GENERAL==============
        'panel general
        With panel_general
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(12, 1)
            .Parent = Me
            .Location = New Point(236, 6)
            .Visible = False
        End With

        'groupbox set code
        With GroupBox_SetCode
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(5, 11)
        End With

        'RadioButton_Official
        With RadioButton_Official
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(5, 8)
            ' Both radio buttons are driven by one boolean: Official is checked when
            ' Options_SetCodeDispOfficial is True, and Perso when it is False.
            .Checked = Options_SetCodeDispOfficial.Value
        End With

        'RadioButton_Perso
        With RadioButton_Perso
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(5, 2)
            .Checked = Not Options_SetCodeDispOfficial.Value
        End With

        'GroupBox langue disponible
        With GroupBox_LangDispo
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 1)
        End With

        'ComboBox des langues
        With ComboBox_LangLogiciel
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            .Items.Clear()
            ' Names are added while looping over the abbreviation array, so the two arrays are
            ' read in parallel. Combo index i matches SoftwareLangueDispo_Abr(i), which is what
            ' the IndexOf below depends on.
            For i = 0 To SoftwareLangueDispo_Abr.Length - 1
                .Items.Add(SoftwareLangueDispo_Name(i))
            Next

            ' Array.IndexOf returns -1 when the saved abbreviation is not in the list, and
            ' SelectedIndex = -1 leaves the combo with nothing selected.
            .SelectedIndex = Array.IndexOf(SoftwareLangueDispo_Abr, Options_SoftwareChosenAbrLanguage.Value)

        End With

        'GroupBox special specs
        With GroupBox_ColorSpec
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 12)
        End With

        'GroupBox generated manaspec
        With GroupBox_GeneratedManaSpec
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 16)
        End With

        'GroupBox miscalleneous
        With GroupBox_Miscalleneous
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 13)
        End With

        'GroupBox start
        With GroupBox_Start
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 14)
        End With

        'GroupBox separator
        With GroupBox_Separator
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 2)
        End With

        'Lbl_SautLigne
        With Lbl_SautLigne
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 1)
        End With

        'Lbl_OpenIT
        With Lbl_OpenIt
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 2)
        End With

        'Lbl_CloseIT
        With Lbl_CloseIt
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 3)
        End With

        'Lbl_SepAlt
        With Lbl_SepAlt
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 4)
        End With

        'Lbl_SepFlip
        With Lbl_SepFlip
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 36)
        End With

        'Lbl_CSVSep
        With Lbl_CSVSep
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 5)
        End With

        'TextBox_SautLigne
        With TextBox_SautLigne
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            ' The separator text boxes show the stored strings as they are; line break, italic
            ' open and close, alternate, flip and CSV separators each come from their own setting.
            .Text = Options_SautLigne.Value
        End With

        'TextBox_OpenIT
        With TextBox_OpenIt
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_OuvreItalique.Value
        End With

        'TextBox_CloseIT
        With TextBox_FermIt
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_FermeItalique.Value
        End With

        'TextBox_CharAltered
        With TextBox_CharAltered
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_Alt_Separator.Value
        End With

        'TextBox_CSVSep
        With TextBox_CSVSep
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_CSVSeparator.Value
        End With


        'TextBox_CHarFlip
        With TextBox_CharFlip
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_Flip.Value
        End With

        'CheckBox_AutoConnect
        With CheckBox_AutoConnect
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 6)
            ' Each check box reflects one boolean setting directly through Checked.
            .Checked = Options_AutoConnect.Value
        End With

        'CheckBox_autocheck
        With CheckBox_AutoCheck
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(10, 16)
            .Checked = Options_AutoCheckUpdates.Value
        End With

        'CheckBox_GetPricing
        With CheckBox_GetPricing
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 7)
            .Checked = Options_GetPricing.Value
        End With

        'CheckBox_ShowStats
        With CheckBox_ShowStatus
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 18)
            .Checked = Options_Scan_ShowStatus.Value
        End With

        'Button_RestoreDefault
        With Button_RestoreDefault
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            ' Only the caption of the restore button is set here.
            .Text = Lbl_LT(13, 9)
        End With

        'groupbox token
        With GroupBox_Token
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(14, 55)
        End With

        'comboBox token
        With ComboBox_Token
            .ForeColor = DefaultControlForeColor

            .Items.Clear()
            ' The three localized items are added in a fixed order, and the stored token setting
            ' is an index into that order.
            .Items.Add(Lbl_LT(14, 53))
            .Items.Add(Lbl_LT(14, 52))
            .Items.Add(Lbl_LT(14, 54))
            .MaxDropDownItems = 3
            ' The stored value is used as an index: 0 to 2 select one of the three items and -1
            ' clears the selection, while any other value makes SelectedIndex throw.
            .SelectedIndex = Options_HandleTokens.Value
        End With

        'CheckBox_specifiy_Hybrid
        With CheckBox_specifiy_hybrid
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            ' A fixed marker suffix is appended to each localized caption, " (+H)" here, then "
            ' (+O)" and " (+{E})" below.
            .Text = Lbl_LT(14, 19) & " (+H)"
            .Checked = Options_Specify_Hybrid.Value
        End With

        'CheckBox_specifiy_Gold
        With CheckBox_specifiy_gold
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 20) & " (+O)"
            .Checked = Options_Specify_Gold.Value
        End With

        'CheckBox_IncludeE
        With CheckBox_includeE
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 51) & " (+{E})"
            .Checked = Options_IncludeE.Value
        End With

        'CheckBox_overwrite_entry
        With CheckBox_overwrite_entry
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 21)
            .Checked = Options_Entry_Overwrite.Value
        End With

        '=========================Panel genral=====
        'ToolStripSplitButtonlangue en haut de la fenêtre
        With ToolStripSplitButtonLangue
            ' The language menu is cleared and rebuilt from the LangueDispo_* arrays, which are
            ' read in parallel by index i.
            .DropDownItems.Clear()
            Dim Tool_It As CustomToolStripMenuItem
            For i As Integer = 0 To LangueDispo_Full.Length - 1
                Tool_It = New CustomToolStripMenuItem()
                Tool_It.Text = LangueDispo_name(i)
                ' Each item carries its language abbreviation in Tag and its flag in Image; all of
                ' them share the Language_MouseDown handler.
                Tool_It.Tag = LangueDispo_Abr(i)
                ' DirectCast requires the flag entry to already be an Image; any other type raises
                ' InvalidCastException here.
                Tool_It.Image = DirectCast(LangueDispo_Flag(i), Image)
                AddHandler Tool_It.MouseDown, AddressOf Language_MouseDown
                ' The "EN" item is shown as checked and disabled, so it cannot be clicked.
                If LangueDispo_Abr(i) = "EN" Then
                    Tool_It.Checked = True
                    Tool_It.Enabled = False
                End If
                .DropDownItems.Add(Tool_It)
            Next

            ' A separator and then a quit item close the menu. The quit item is marked with the
            ' Tag "quit" and has its own LanguageQuit_MouseDown handler.
            Dim ToolStripSeparator1 As New ToolStripSeparator()
            .DropDownItems.Add(ToolStripSeparator1)
            Dim Tool_Quit As New ToolStripMenuItem
            Tool_Quit.Text = Lbl_LT(3, 30)
            Tool_Quit.Tag = "quit"
            AddHandler Tool_Quit.MouseDown, AddressOf LanguageQuit_MouseDown
            .DropDownItems.Add(Tool_Quit)
            ' Mono hides the drop-down on an item's mouse-up whatever AutoClose says.
            AddHandler .DropDown.Closing, Sub(s, ev) ev.Cancel = Not ToolStripSplitButtonLangue.DropDown.AutoClose

        End With

        'GroupBox_Langue
        With GroupBox_Langue
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(3, 32)
        End With

        'ToolStripLabel_langue
        With ToolStripLabel_Langue
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(3, 31) & ": "
        End With

        'isSpecial groupbox
        With GroupBox_isSpecial
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 17)
        End With

        'tab Control special
        With TabControl_Special
            .BackColor = DefaultControlBackColor
        End With

        ' Each replacement grid is bound to its table before the loop below, so the width loop
        ' sizes whatever columns the binding has produced.
        DataGridViewSplit.DataSource = Card_SplitReplacement
        DataGridViewFlip.DataSource = Card_FlipReplacement
        DataGridViewTransform.DataSource = Card_BackReplacement

        ' The three replacement grids share one look, applied in a single loop.
        For Each DGV_Current As DataGridView In {DataGridViewFlip, DataGridViewSplit, DataGridViewTransform}

            With DGV_Current
                .BackgroundColor = DefaultControlBackColor
                With .DefaultCellStyle
                    .Alignment = DataGridViewContentAlignment.MiddleLeft
                End With

                ' Every column is set to 137 pixels wide; any exception while setting widths is
                ' swallowed, leaving the remaining columns as they were.
                Try
                    For i As Integer = 0 To .ColumnCount - 1
                        .Columns(i).Width = 137
                    Next
                Catch ex As Exception
                End Try

                .MultiSelect = False 'Impossible de sélectionner plusieurs lignes

                ' RowTemplate affects only rows created after this point; rows the binding may
                ' already have made keep their height.
                .RowTemplate.Height = 17
            End With

        Next

        '============PANEL SCANS=================

        'Panel scan
        With panel_scans
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(12, 2)
            .Parent = Me
            .Location = New Point(236, 6)
            .Visible = False
        End With

        'Label_ScanSize
        With Label_ScanSize
            .ForeColor = DefaultControlForeColorUnavailable
            .BackColor = DefaultControlBackColor
        End With

        'PictureBoxTestScan
        PictureBoxTestScan.BackColor = DefaultControlBackColor

        'GroupBox_TypeScans
        With GroupBox_TypeScans
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 5)
        End With

        'TrackBar_Brightness
        With TrackBar_ScanBrightness
            .BackColor = DefaultControlBackColor
            ' TrackBar.Value throws if the stored brightness lies outside the bar's Minimum to
            ' Maximum range.
            .Value = Options_scan_Brightness.Value
        End With

        'GroupBox_ScanBrightness
        With GroupBox_ScanBrightness
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With
        ' The ValueChanged handler is called directly because ValueChanged is not raised when the
        ' new Value equals the old one. Calling it makes its effect match the loaded value in
        ' every case, so it must accept Nothing arguments.
        TrackBar_ScanBrightness_ValueChanged(Nothing, Nothing)

        'TrackBar_ScanContrast
        With TrackBar_ScanContrast
            .BackColor = DefaultControlBackColor
            ' Same pattern as brightness: the stored contrast goes into the bar, and then the
            ' handler is called directly below.
            .Value = Options_scan_Contrast.Value
        End With

        'GroupBox_ScanContrast
        With GroupBox_ScanContrast
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With
        TrackBar_ScanContrast_ValueChanged(Nothing, Nothing)

        'GroupBox_LangueScans
        With GroupBox_LangueScans
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 7)
        End With

        'GroupBox_NomenclatureScans
        With GroupBox_NomenclatureScans
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 8)
        End With

        'Lbl_ext
        With Lbl_ext
            .ForeColor = DefaultHighlight
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 11)
        End With

        'ComboBox_ScanType
        With ComboBox_ScanType
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            .Items.Clear()
            ' These four strings are the values the scan type setting is matched against.
            .Items.Add("Original")
            .Items.Add("Fullscan")
            .Items.Add("Border cropped")
            .Items.Add("Art cropped")

            ' The item is found by equality with the stored value, so the stored value must be
            ' spelled exactly like one of the four strings above for any item to be selected.
            .SelectedItem = Options_Scan_Type.Value
        End With

        'Combobox_Extension
        With ComboBox_Extension
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            .Items.Clear()
            ' The extension list pairs each scan variant with a .jpg or .png ending;
            ' Options_Scan_Format is matched against these exact strings.
            .Items.Add(".original.jpg")
            .Items.Add(".full.jpg")
            .Items.Add(".crop.jpg")
            .Items.Add(".jpg")
            .Items.Add(".original.png")
            .Items.Add(".full.png")
            .Items.Add(".crop.png")
            .Items.Add(".png")

            .SelectedItem = Options_Scan_Format.Value
        End With

        'TrackBar_ScanQuality
        With TrackBar_ScanQuality
            .BackColor = DefaultControlBackColor
            ' Same range rule as the other track bars, and the quality handler is then called
            ' directly, for the same reason as brightness.
            .Value = Options_Scan_Quality.Value
        End With

        'GroupBox_ScanQuality
        With GroupBox_ScanQuality
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
        End With
        TrackBar_ScanQuality_ValueChanged(Nothing, Nothing)

        'Lbl_SourceScan
        With Lbl_SourceScan
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 12)
        End With

        'ComboBox_Scan_WebSource
        With ComboBox_Scan_WebSource
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            .Items.Clear()
            ' The two web sources are listed by their URL values, and the stored source is matched
            ' against them.
            .Items.Add(URL_gatherer)
            .Items.Add(URL_scryfall)
            ' If assigning the stored source throws, the setting's DefaultValue is selected
            ' instead.
            Try
                .SelectedItem = Options_Scan_URLSource.Value
            Catch ex As Exception : .SelectedItem = Options_Scan_URLSource.DefaultValue
            End Try
        End With

        'CheckBox_SwitchScanAuto
        With CheckBox_SwitchScanAuto
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 13)
            .Checked = Options_Scan_AutoSwitch.Value
        End With

        'ComboBox_ScanType
        ComboBox_ScanType.SelectedItem = Options_Scan_Type.Value

        'Lbl_DossierSauvegarde
        With Lbl_DossierSauvegarde
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 14)
        End With

        'TextBox_ScanDirectory
        With TextBox_ScanDirectory
            ' The scan directory path is shown in gray, apart from the highlight color used by the
            ' other text boxes.
            .ForeColor = Color.Gray 'Couleur de la police
            .BackColor = DefaultControlWindowColor 'Couleur de fond de la zone
            .Text = Options_Scan_Directory.Value
        End With

        'CheckBox_NotOverwrite
        With CheckBox_NotOverwrite
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 15)
            .Checked = Options_Scan_NotOverwrite.Value
        End With

        'ComboBox_ScanLangue
        With ComboBox_ScanLangue
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor

            .Items.Clear()
            For i As Integer = 0 To LangueDispo_Abr.Length - 1
                .Items.Add(LangueDispo_name(i))
            Next
            ' The combo is filled with names in LangueDispo_Abr order, so IndexOf on the
            ' abbreviations gives the matching index, or -1 for no selection.
            .SelectedIndex = Array.IndexOf(LangueDispo_Abr, Options_Scan_Language.Value)
            ' The drop-down is made tall enough to show every language without scrolling;
            ' MaxDropDownItems accepts only values from 1 to 100.
            .MaxDropDownItems = LangueDispo_Abr.Length
        End With

        'Checkbox_CreateDir
        With CheckBox_CreateDir
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 16)
            .Checked = Options_Scan_CreateSubDir.Value
        End With

        'Panel_Scan_SubDir
        'Radiobutton ID
        With RadioButton_ID
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(8, 2)
        End With
        'Radiobutton Name
        With RadioButton_Name
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(8, 3)
        End With
        ' Radiobutton Number
        With RadioButton_Number
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(8, 16)
        End With

        With RadioButton_IDNameNumber
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(8, 2) & " - " & Lbl_LT(8, 3) & " - " & Lbl_LT(8, 16)
        End With
        ' The checked button is chosen by control name. Removing the "RadioButton_" prefix must
        ' leave exactly the stored nomenclature value; for example, a stored "IDNameNumber" checks
        ' RadioButton_IDNameNumber and unchecks the other three.
        For Each ctl As RadioButton In {RadioButton_ID, RadioButton_Name, RadioButton_Number, RadioButton_IDNameNumber}
            ' Renaming one of these controls changes which setting value it stands for; if the
            ' stored value matches none of them, all four are left unchecked.
            If Replace(ctl.Name, "RadioButton_", "") = Options_Scan_Nomenclature.Value Then ctl.Checked = True Else ctl.Checked = False
        Next


        'radiobutton_fullname
        With RadioButton_Fullname
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(8, 3)
        End With
        ' radiobutton code
        With RadioButton_Code
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(5, 9)
        End With
        With RadioButton_Code_Fullname
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(5, 9) & " - " & Lbl_LT(8, 3)
        End With
        ' Same name-matching rule for the subfolder type: a stored "Code_Fullname" checks
        ' RadioButton_Code_Fullname only.
        For Each ctl As RadioButton In {RadioButton_Fullname, RadioButton_Code, RadioButton_Code_Fullname}
            If Replace(ctl.Name, "RadioButton_", "") = Options_Scan_SubDirType.Value Then ctl.Checked = True Else ctl.Checked = False
        Next

        'label sub_dir
        With Lbl_SubDirName
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 17)
        End With

        '==========================PANEL EXPORT=========================
        'Panel export
        With panel_export
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(12, 3)
            .Parent = Me
            .Location = New Point(236, 6)
            .Visible = False
        End With

        ' Tab excel
        With TabPage_Excel
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With

        'Groupbox_xls
        With GroupBox_xls_cartes
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 4)
        End With
        ' Load_XLSExplort runs between styling the card group and placing the options group below
        ' it.
        Load_XLSExplort()

        'GroupBox_Option_xls
        With GroupBox_OptionsXLS
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(10, 4)
        End With

        'CheckBox_xls_autosize
        With CheckBox_XLSAutosize
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 37)
            .Checked = Options_XLS_AutosizeColumn.Value
        End With
        ' The options group is placed directly under the card group, using that group's Y position
        ' plus its height at this moment; a card group at Y 20 with height 300 puts the options at
        ' (4, 320).
        GroupBox_OptionsXLS.Location = New Point(4, GroupBox_xls_cartes.Location.Y + GroupBox_xls_cartes.Height)

        '=========EXPORT SQL============
        With TabPage_SQL
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With

        'GroupBox_SQLSets
        With GroupBox_SQLSets
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 3)
        End With

        'GroupBox_SQLCartes
        With GroupBox_SQLCartes
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 4)
        End With

        'Lbl_TableEd_Name
        With Lbl_TableEd_Name
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(19, 3) & " :"
        End With

        'TextBox_SQL_TableEd_Name
        With TextBox_SQL_TableEd_Name
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            ' The SQL table names come from their own settings; both labels use the same localized
            ' caption, Lbl_LT(19, 3).
            .Text = Options_Name_SQLSets.Value
        End With

        'Lbl_TableCarte_Name
        With Lbl_TableCarte_Name
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(19, 3) & " :"
        End With

        'TextBox_SQL_TableCarte_Name
        With TextBox_SQL_TableCarte_Name
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_Name_SQLCards.Value
        End With

        Load_SQLExplort()
        '=========EXPORT XML============
        With TabPage_XML
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With

        'GroupBox_XMLSets
        With GroupBox_XMLSets
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 3)
        End With

        'GroupBox_OptionsXML
        With GroupBox_OptionsXML
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(10, 4)
        End With

        'CheckBox_RoundingRatings
        With CheckBox_RoundingRatings
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 35)
            .Checked = Options_RoundingRatings.Value
        End With

        'GroupBox_XMLCartes
        With GroupBox_XMLCartes
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(13, 4)
        End With

        'Lbl_Name
        With Lbl_NameXML
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(17, 1)
        End With

        'TextBox_XMLName
        With TextBox_XMLName
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_Name_XMLDataBase.Value
        End With

        'lbl_date
        With Lbl_DateXML
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(17, 2)
        End With

        'Textbox_date
        With TextBox_XMLDate
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            ' The date box always starts with today's date in short format rather than a stored
            ' value.
            .Text = Date.Today.ToShortDateString
        End With

        'lbl_version_xml
        With Lbl_VersionXML
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(17, 3)
        End With

        'TextBox_version_xml
        With TextBox_XMLVersion
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_Version_XMLDataBase.Value
        End With
        Load_XMLExplort()
        ' Same stacking rule as the XLS tab: the XML options group goes right under the XML card
        ' group after Load_XMLExplort has run.
        GroupBox_OptionsXML.Location = New Point(4, GroupBox_XMLCartes.Location.Y + GroupBox_XMLCartes.Height)

        '=========EXPORT OCTGN============
        With TabPage_OCTGN
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With

        'GroupBox_game
        With GroupBox_Game
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            ' The OCTGN tab's captions are fixed English strings rather than Lbl_LT lookups.
            .Text = "Magic the Gathering"
        End With

        'Lbl_gameID
        With Lbl_gameID
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = "gameID :"
        End With

        'TextBox_GameID
        With TextBox_GameID
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_gameID.Value
        End With

        'Lbl_gameVersion
        With Lbl_gameVersion
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = "gameVersion :"
        End With


        'TextBox_GameVersion
        With TextBox_GameVersion
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_gameVersion.Value
        End With

        'Lbl_Version
        With Lbl_Version
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = "Version :"
        End With


        'TextBox_Version
        With TextBox_Version
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_Version.Value
        End With


        'Lbl_OCTGN2_Sort
        With Lbl_OCTGN2_Sort
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 8)
        End With

        'ComboBox_OCTGN2_Sort
        With ComboBox_OCTGN2_Sort
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Items.Clear()
            .Items.Add(Lbl_LT(14, 9))
            .Items.Add(Lbl_LT(14, 10))
            ' The stored sorting value is an index into the two localized items, 0 or 1.
            .SelectedIndex = Options_OCTGN_Sorting.Value
        End With

        'GroupBox_Filename
        With GroupBox_FileName
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(14, 29)
        End With

        'RadioButton_FN_Fullname
        With RadioButton_FN_fullname
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(8, 3)
            ' Like the set code buttons, one boolean drives both: Code is checked when
            ' Options_OCTGN_FileName is True, and Fullname when it is False.
            .Checked = Not Options_OCTGN_FileName.Value
        End With

        'RadioButton_FN_code
        With RadioButton_FN_Code
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(5, 2)
            .Checked = Options_OCTGN_FileName.Value
        End With

        'TabPage_MWS
        '=========EXPORT Magic Workstation============
        With TabPage_MWS
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
        End With

        'Lbl_MWS_sort
        With Lbl_MWS_sort
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 8)
        End With

        'ComboBox_MWS_sort
        With ComboBox_MWS_Sort
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Items.Clear()
            .Items.Add(Lbl_LT(14, 9))
            .Items.Add(Lbl_LT(14, 10))
            ' The MWS sort combo uses the same two items and the same index rule as the OCTGN sort
            ' combo.
            .SelectedIndex = Options_MWS_Sorting.Value
        End With

        'GroupBox_Options_MWS
        With GroupBox_OptionsMWS
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(10, 4)
        End With

        'CheckBox_WithFlavourtext
        With CheckBox_WithFlavourText
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(14, 38)
            .Checked = Options_MWS_WithFlavour.Value
        End With

        '==========================PANEL PACKAGING=========================
        'Panel packaging
        With panel_packaging
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(12, 5)
            .Parent = Me
            .Location = New Point(236, 6)
            .Visible = False
            ' With no rows in the main "set" table, the packaging panel is disabled, matching the
            ' grey navigation row.
            If FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count = 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
        End With


        'Type
        '===Mythic rare
        'Label titre
        With Lbl_MythicRare
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            ' Each rarity section header starts with the same Chr(151) separator character used in
            ' the window title.
            .Text = Chr(151) & " " & Lbl_LT(14, 22)
        End With

        'Quantité de mythque dans  un booster
        'Slot 5
        'label titre 1
        With Lbl_M_Qty
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 23)
        End With

        'Combobox titre 1...
        With ComboBox_M_Qty
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            ' The quantity items 0 to 15 are added as Integer objects.
            For i = 0 To 15
                .Items.Add(i)
            Next
            ' With 16 items and room for 15, the list needs one step of scrolling to reach the
            ' last value.
            .MaxDropDownItems = 15 'Montre 15 items lorsqu'on déroule la liste
            ' SelectedItem matches by equality against those Integer items, so the stored quantity
            ' must be an Integer from 0 to 15 for an item to be selected.
            .SelectedItem = Options_OCTGN_M_qty.Value
        End With

        'probabilité qu'une seconde mythique remplace une rare
        'Slot 5
        'label titre 1
        With Lbl_M_proba
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 24)
        End With

        'textbox titre 1...
        With TextBox_M_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_M_proba.Value
        End With
        ' Key presses in the mythic probability box go through TextBox_Integer_KeyPress; the rare
        ' probability box is hooked the same way below.
        AddHandler TextBox_M_Proba.KeyPress, AddressOf TextBox_Integer_KeyPress

        '===Rare
        'Label titre
        With Lbl_Rare
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Chr(151) & " " & Lbl_LT(14, 25)
        End With

        'Quantité de rare dans  un booster
        'Slot 4
        'label titre 1
        With Lbl_R_Qty
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 23)
        End With

        'Combobox titre 1...
        With ComboBox_R_Qty
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            For i = 0 To 15
                .Items.Add(i)
            Next
            .MaxDropDownItems = 15 'Montre 15 items lorsqu'on déroule la liste
            .SelectedItem = Options_OCTGN_R_qty.Value
        End With

        'probabilité qu'une seconde rare remplace une peu commune
        'Slot 5
        'label titre 1
        With Lbl_R_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 24)
        End With

        'textbox titre 1...
        With TextBox_R_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_R_proba.Value
        End With

        AddHandler TextBox_R_Proba.KeyPress, AddressOf TextBox_Integer_KeyPress

        '===Uncommon
        'Label titre
        With Lbl_Unco
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Chr(151) & " " & Lbl_LT(14, 26)
        End With

        'Quantité d'uncommon dans  un booster
        'Slot 3
        'label titre 1
        With Lbl_U_Qty
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 23)
        End With

        'Combobox titre 1...
        With ComboBox_U_Qty
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            For i = 0 To 15
                .Items.Add(i)
            Next
            .MaxDropDownItems = 15 'Montre 15 items lorsqu'on déroule la liste
            .SelectedItem = Options_OCTGN_U_qty.Value
        End With

        'Common
        'Label titre
        With Lbl_Common
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Chr(151) & " " & Lbl_LT(14, 27)
        End With

        'Quantité de common dans  un booster
        'Slot 2
        'label titre 1
        With Lbl_C_Qty
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 23)
        End With

        'Combobox titre 1...
        With ComboBox_C_Qty
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            For i = 0 To 15
                .Items.Add(i)
            Next
            .MaxDropDownItems = 15 'Montre 15 items lorsqu'on déroule la liste
            .SelectedItem = Options_OCTGN_C_qty.Value
        End With

        '===Land
        'Label titre
        With Lbl_Extra
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Chr(151) & " " & Lbl_LT(14, 28)
        End With

        'Quantité de base slot dans  un booster
        'Slot
        'label titre 1
        With Lbl_L_Qty
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 23)
        End With

        'label titre 1
        With Lbl_L_Type1
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 44) & "1"
        End With

        'Combobox titre 1...
        With ComboBox_Type1
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            ' A blank item sits at index 0, ahead of the four localized land types at indexes 1 to
            ' 4. A stored type of 0 therefore means none, and 2 selects Lbl_LT(14, 41).
            .Items.Add("")
            For i = 0 To 3
                .Items.Add(Lbl_LT(14, 40 + i))
            Next
            .MaxDropDownItems = 8 'Montre 8 items lorsqu'on déroule la liste
            .SelectedIndex = Options_OCTGN_L_type1.Value
        End With

        'label titre 2
        With Lbl_L_Type2
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 44) & "2"
        End With

        'Combobox titre 2...
        With ComboBox_Type2
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Items.Add("")
            For i = 0 To 3
                .Items.Add(Lbl_LT(14, 40 + i))
            Next
            .MaxDropDownItems = 8 'Montre 8 items lorsqu'on déroule la liste
            ' The second land type combo follows the same blank-first index layout as the first.
            .SelectedIndex = Options_OCTGN_L_type2.Value
        End With


        'Combobox quantité...
        With ComboBox_L_Qty
            .Items.Clear()
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            ' Extra slot quantities run only from 0 to 2, again as Integer items matched by
            ' equality.
            For i = 0 To 2
                .Items.Add(i)
            Next
            .SelectedItem = Options_OCTGN_L_qty.Value
        End With

        'Lbl advice
        With Lbl_Advice1
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(15, 4)
        End With

        'Textbox1
        With TextBox_Type1
            .ForeColor = DefaultHighlight
        End With

        'Textbox2
        With TextBox_Type2
            .ForeColor = DefaultHighlight
        End With

        'exception
        With GroupBox_Exceptions
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(14, 45)
        End With

        'Groupbox default
        With GroupBox_Default
            .ForeColor = DefaultGroupBoxHeaderColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(14, 39)
        End With


        'Button exception
        With Button_AddException
            .ForeColor = DefaultControlForeColor
            .Text = Lbl_LT(14, 46)
        End With

        'lbl set
        With Lbl_Set
            .ForeColor = DefaultControlForeColor
            .Text = Lbl_LT(5, 1) & ":"
        End With

        'Label info exceptions
        With Lbl_Exceptions_Info
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
        End With

        'Checkbox foil exception
        With CheckBox_HasFoil
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 48)
            .Checked = Options_OCTGN_F_boo.Value
        End With
        ' CheckedChanged fires only when Checked really changes, so the handler is called directly
        ' to bring its dependent state in line with the loaded value in every case.
        CheckBox_HasFoil_CheckedChanged(Nothing, Nothing)

        'label proba
        With Lbl_F_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 24)
        End With

        'Textbox proba
        With TextBox_F_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_F_proba.Value
        End With

        'checkbox masterpiece exception
        With CheckBox_HasMasterPiece
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 49)
            .Checked = Options_OCTGN_MP_boo.Value
        End With
        ' Same direct call for the masterpiece check box, after its Checked value is set.
        CheckBox_HasMasterpiece_CheckedChanged(Nothing, Nothing)

        'label proba
        With Lbl_MP_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 24)
        End With

        'textbox proba
        With TextBox_MP_Proba
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Text = Options_OCTGN_MP_proba.Value
        End With

        'lbl ED Masterpiece
        With Label_ED_MP
            .ForeColor = DefaultControlForeColor
            .BackColor = Color.Transparent
            .Text = Lbl_LT(14, 50)
        End With

        'textbox ED Masterpiece
        With TextBox_id_MP
            .ForeColor = DefaultHighlight
            ' The masterpiece set id box starts empty on every load rather than from a stored
            ' setting.
            .Text = ""
        End With

        'Combobox ExceptionSet
        'Location
        ComboBox_ExceptionSet.Location = New Point(Lbl_Set.Location.X + Lbl_Set.Width, ComboBox_ExceptionSet.Location.Y)
        ' The combo starts right after the label and loses whatever width the label has beyond 58.
        ' Its right edge is therefore always Lbl_Set.X + 288; a label 70 wide gives a width of
        ' 218.
        ComboBox_ExceptionSet.Width = 230 - (Lbl_Set.Width - 58)

        'CheckBox_NoBooster
        With CheckBox_NoBooster
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(14, 47)
        End With

        'Panel_ExceptionParameter
        With Panel_ExceptionParameters
            .BackColor = DefaultControlBackColor
        End With

        With ComboBox_ExceptionSet
            .ForeColor = DefaultControlForeColor
        End With

        'Datagrid
        Populate_DataSet_Exceptions()

        ' grille liée au dataset 
        Dim View As DataTable = DataSet_Exceptions.Tables("list").Copy
        ' The Default grid is bound to a copy of the list table, filtered to set_name 'Default'.
        ' Edits in that grid change the copy, not DataSet_Exceptions.
        View.DefaultView.RowFilter = "set_name = 'Default'"
        DataGrid_Default.DataSource = View
        ' The exceptions grid shows the live list table through its DefaultView, with every set
        ' other than 'Default'; the filter and the sort both act on that same view.
        DataSet_Exceptions.Tables("list").DefaultView.RowFilter = "set_name <> 'Default'"
        DataGrid_Exceptions.DataSource = DataSet_Exceptions.Tables("list")
        ' The sort is applied after binding; it still takes effect because the grid is bound to
        ' the table's DefaultView.
        DataSet_Exceptions.Tables("list").DefaultView.Sort = "set_name ASC"
        ' Both grids are formatted only after their data sources are set, so the formatting sees
        ' the bound columns.
        FormatDGV_Exceptions(DataGrid_Default)
        FormatDGV_Exceptions(DataGrid_Exceptions)


        ' Index 0 matches navigation row 0, which was made the current row above, so the grid
        ' selection and the chosen panel agree on first display.
        Change_visible_panel(0)
        ' Focus is requested last, after every panel has been set up.
        Me.GroupBox_LangDispo.Select()

    End Sub

End Class
