' Builds parts of the options form: it fills two export-column grids from saved settings files,
' keeps several grids from showing a selection highlight, and updates scan labels from track bars.
' It also ties the scan-language box to the chosen web source, restores every option to its
' default while deleting the saved .cfg files, and shows the legality tables for a chosen format.
' Load_XMLExplort must run before the user edits the grids, because it sets up their columns,
' cells and row counts. The Imports line lets Exists be called without a qualifier.
Imports System.IO.File ' http://msdn.microsoft.com/fr-fr/library/system.io.file(v=VS.90).aspx

Partial Public Class Options
    Inherits System.Windows.Forms.Form


#Region "Augmented Reality XML Datas Export"
    ''' <summary>
    ''' Each grid has three columns: 0 is a read-only label, 1 is the editable export name, and 2 is
    ''' an include checkbox that is moved to the left for display. Set rows are restored by position
    ''' from the file. Card rows are matched by their default name, so the card file's entries can
    ''' be in any order.
    ''' </summary>
    Private Sub Load_XMLExplort()
        '------------------------------------------------------------ FEUILLE
        With DataGrid_XMLSets
            .BackgroundColor = DefaultControlBackColor
            With .DefaultCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditOnKeystroke

            .RowTemplate.Height = 17
            ' There is one row per default name. Rows 0 to 4 are labelled below, so
            ' DefaultValue_XMLSets needs at least five entries.
            .RowCount = DefaultValue_XMLSets.Length
            .ColumnCount = 3
            ' The loop stops at ColumnCount - 2, so only columns 0 and 1 get headers, from
            ' Lbl_LT(18, 1) and Lbl_LT(18, 2). The narrow checkbox column has no header text.
            For i = 0 To .ColumnCount - 1 - 1
                .Columns.Item(i).HeaderText = Lbl_LT(18, 1 + i)
            Next
            For i = 0 To .RowCount - 1
                ' Each cell is replaced with a checkbox cell one row at a time, because column 2
                ' is created as a plain column by ColumnCount.
                .Item(2, i) = New DataGridViewCheckBoxCell
                .Item(2, i).Value = True
            Next
            ' Column 2 is shown first but keeps index 2 in code, so every .Item(2, i) reference
            ' still points to the checkbox.
            .Columns.Item(2).DisplayIndex = 0
            .Columns.Item(2).Width = 21
            .Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item(2).SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Item(0).Width = 154
            .Columns.Item(0).ReadOnly = True
            .Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Item(1).Width = 85
            .Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable

            .Item(0, 0).Value = Lbl_LT(8, 3)
            .Item(0, 1).Value = Lbl_LT(5, 9)
            .Item(0, 2).Value = Lbl_LT(5, 3)
            .Item(0, 3).Value = Lbl_LT(5, 7)
            .Item(0, 4).Value = Lbl_LT(12, 5)

            If Exists(SoftwareDirectory & "\data\settings\XML_export_sets.cfg") Then
                ' File number 1 is also used for the cards file later, so it is closed before that
                ' file is opened.
                FileOpen(1, SoftwareDirectory & "\data\settings\XML_export_sets.cfg", OpenMode.Input)

                ' The file holds two lines per row, in row order: the checkbox state, then the
                ' export name.
                For i = 0 To .RowCount - 1
                    Try
                        .Item(2, i).Value = LineInput(1)
                        .Item(1, i).Value = LineInput(1)
                        ' A blank saved name falls back to the default, so the export name is
                        ' never empty.
                        If .Item(1, i).Value = "" Then .Item(1, i).Value = DefaultValue_XMLSets(i)
                    Catch ex As Exception
                        ' LineInput throws once the file runs out, for example when the file has
                        ' fewer pairs than there are rows. From that row on, each row gets its
                        ' defaults.
                        .Item(2, i).Value = True
                        .Item(1, i).Value = DefaultValue_XMLSets(i)
                    End Try
                Next
                FileClose(1)
            Else
                For i = 0 To .RowCount - 1
                    .Item(2, i).Value = True
                    .Item(1, i).Value = DefaultValue_XMLSets(i)
                Next
            End If
        End With

        '------------------------------------------------------------ CARTE
        With DataGrid_XMLCards
            .BackgroundColor = DefaultControlBackColor
            With .DefaultCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditOnKeystroke

            .RowTemplate.Height = 17
            ' Labels are set for rows up to 31, so DefaultValue_XMLCards needs at least 32
            ' entries.
            .RowCount = DefaultValue_XMLCards.Length
            .ColumnCount = 3
            For i = 0 To .ColumnCount - 1 - 1
                .Columns.Item(i).HeaderText = Lbl_LT(18, 1 + i)
            Next
            For i = 0 To .RowCount - 1
                .Item(2, i) = New DataGridViewCheckBoxCell
                .Item(2, i).Value = True

            Next
            .Columns.Item(2).DisplayIndex = 0
            .Columns.Item(2).Width = 21
            .Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item(2).SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Item(0).Width = 154
            .Columns.Item(0).ReadOnly = True
            .Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Item(1).Width = 85
            .Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable

            ' Each row first gets Lbl_LT(8, 2 + i); for example, row 3 gets Lbl_LT(8, 5). The
            ' lines below then overwrite the rows that need a different label.
            For i = 0 To .RowCount - 1
                .Item(0, i).Value = Lbl_LT(8, 2 + i)
            Next
            .Item(0, 2).Value = Lbl_LT(5, 1)
            .Item(0, 4).Value = Lbl_LT(17, 5)
            .Item(0, 6).Value = Lbl_LT(17, 9)
            .Item(0, 7).Value = Lbl_LT(17, 6)
            .Item(0, 8).Value = Lbl_LT(17, 7)
            .Item(0, 9).Value = Lbl_LT(17, 8)

            .Item(0, 12).Value = Lbl_LT(17, 10)

            .Item(0, 22).Value = Lbl_LT(8, 24)
            .Item(0, 23).Value = Lbl_LT(8, 27)
            .Item(0, 24).Value = Lbl_LT(8, 28)
            .Item(0, 25).Value = Lbl_LT(8, 29)

            ' Rows 19 to 21 share one label and differ only by the currency suffix.
            .Item(0, 19).Value = Lbl_LT(8, 21) & " (EUR)"
            .Item(0, 20).Value = Lbl_LT(8, 21) & " (USD)"
            .Item(0, 21).Value = Lbl_LT(8, 21) & " (TIX)"

            .Item(0, 26).Value = Lbl_LT(8, 30)

            .Item(0, 27).Value = Lbl_LT(17, 4)
            .Item(0, 28).Value = Lbl_LT(17, 11)
            .Item(0, 29).Value = Lbl_LT(17, 12)
            .Item(0, 30).Value = Lbl_LT(17, 13)

            .Item(0, 31).Value = Lbl_LT(8, 25)

            ' The arrays start empty (upper bound -1) and grow by one element for each entry read.
            Dim NewValue((-1)) As String, DefaultValue((-1)) As String
            Dim BoolValue((-1)) As Boolean
            Dim Index As Integer

            If Exists(SoftwareDirectory & "\data\settings\XML_export_cards2.cfg") Then
                FileOpen(1, SoftwareDirectory & "\data\settings\XML_export_cards2.cfg", OpenMode.Input)
                ' The file holds entries of three lines: the default name, the user's name and the
                ' include flag. It is read to the end, so it may hold entries that no row uses.
                Do Until EOF(1)
                    ' ReDim Preserve with the current Length as the new upper bound adds one slot.
                    ' For example, a length of 2 becomes upper bound 2, which is length 3, and the
                    ' new value goes at index 2.
                    ReDim Preserve DefaultValue(DefaultValue.Length)
                    DefaultValue(DefaultValue.Length - 1) = LineInput(1)
                    ReDim Preserve NewValue(NewValue.Length)
                    NewValue(NewValue.Length - 1) = LineInput(1)
                    ReDim Preserve BoolValue(BoolValue.Length)
                    ' The text line is converted to Boolean as it is stored.
                    BoolValue(BoolValue.Length - 1) = LineInput(1)
                Loop
                FileClose(1)

                For i = 0 To .RowCount - 1
                    ' The index is found by default name, so entry order in the file doesn't
                    ' matter. If a name appears twice, the first entry wins.
                    Index = Array.IndexOf(DefaultValue, DefaultValue_XMLCards(i))

                    If Index > -1 Then
                        ' Tag holds the default name in every branch, so each row still has its
                        ' original key after the user renames the value in column 1.
                        .Item(1, i).Tag = DefaultValue_XMLCards(i)
                        .Item(1, i).Value = NewValue(Index)
                        .Item(2, i).Value = BoolValue(Index)
                    Else
                        .Item(1, i).Tag = DefaultValue_XMLCards(i)
                        .Item(1, i).Value = DefaultValue_XMLCards(i)
                        .Item(2, i).Value = True
                    End If
                Next
            Else
                For i = 0 To .RowCount - 1
                    .Item(2, i).Value = True
                    .Item(1, i).Value = DefaultValue_XMLCards(i)
                    .Item(1, i).Tag = DefaultValue_XMLCards(i)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Setting the selection colours equal to the normal colours makes a selected row look the same
    ''' as the others. RowIndex is checked because a negative index doesn't name a row.
    ''' </summary>
    Private Sub DataGrid_XMLSets_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_XMLSets.RowPrePaint
        Dim RowIndex As Integer = e.RowIndex

        Dim grid As DataGridView = DataGrid_XMLSets
        If RowIndex > -1 Then
            With grid.Rows(RowIndex).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
            End With
        End If

    End Sub
    ''' <summary>
    ''' Same colour override as the sets grid, applied to the card-column grid.
    ''' </summary>
    Private Sub DataGrid_XMLCards_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_XMLCards.RowPrePaint
        Dim RowIndex As Integer = e.RowIndex

        Dim grid As DataGridView = DataGrid_XMLCards
        If RowIndex > -1 Then
            With grid.Rows(RowIndex).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
            End With
        End If
    End Sub
#End Region

#Region "Augmented Reality SQL Datas Export"
    ''' <summary>
    ''' The SQL export grids use the same normal-colour and selection-colour override.
    ''' </summary>
    Private Sub DataGrid_SQLSets_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_SQLSets.RowPrePaint
        Dim RowIndex As Integer = e.RowIndex
        Dim grid As DataGridView = DataGrid_SQLSets
        If RowIndex > -1 Then
            With grid.Rows(RowIndex).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
            End With
        End If
    End Sub
    Private Sub DataGrid_SQLCards_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_SQLCards.RowPrePaint
        Dim RowIndex As Integer = e.RowIndex
        Dim grid As DataGridView = DataGrid_SQLCards
        If RowIndex > -1 Then
            With grid.Rows(RowIndex).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
            End With
        End If
    End Sub
#End Region

#Region "Augmented XLS Datas Export"
    ''' <summary>
    ''' The XLS card grid uses the same override, so none of these grids shows a highlighted row.
    ''' </summary>
    Private Sub DataGrid_XLSCards_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_XLSCards.RowPrePaint
        Dim RowIndex As Integer = e.RowIndex

        Dim grid As DataGridView = DataGrid_XLSCards
        If RowIndex > -1 Then
            With grid.Rows(RowIndex).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
            End With
        End If
    End Sub
#End Region

    ''' <summary>
    ''' With Scryfall, the language box is locked to the default language, and the user's index is
    ''' saved so it can be restored later. With Gatherer, the box is enabled again and the saved
    ''' choice comes back. Any other source changes neither, but the size label is still refreshed.
    ''' </summary>
    Private Sub ComboBox_Scan_WebSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Scan_WebSource.SelectedIndexChanged
        If ComboBox_Scan_WebSource.SelectedItem = URL_scryfall Then
            ComboBox_ScanLangue.Enabled = False
            _ComboBox_Scan_LangueOldIndex = ComboBox_ScanLangue.SelectedIndex
            Try
                ' IndexOf gives -1 if the default abbreviation isn't listed, which leaves nothing
                ' selected. Any exception from setting the index is ignored.
                ComboBox_ScanLangue.SelectedIndex = Array.IndexOf(LangueDispo_Abr, Options_Scan_Language.DefaultValue)
            Catch ex As Exception
            End Try
        ElseIf ComboBox_Scan_WebSource.SelectedItem = URL_gatherer Then
            ComboBox_ScanLangue.Enabled = True
            If ComboBox_ScanLangue.Items.Count > 0 Then
                Try
                    ' Math.Max turns a saved -1 (nothing selected) into 0. If the saved index is
                    ' larger than the item count, the catch falls back to the default language.
                    ComboBox_ScanLangue.SelectedIndex = Math.Max(_ComboBox_Scan_LangueOldIndex, 0)
                Catch ex As Exception
                    ComboBox_ScanLangue.SelectedIndex = Array.IndexOf(LangueDispo_Abr, Options_Scan_Language.DefaultValue)
                End Try
            End If
        End If

        Update_LblScanSize()
    End Sub
    Private Sub Button_OpenDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OpenDir.Click
        Dim FBD As FolderBrowserDialog = New FolderBrowserDialog
        ' The dialog opens at the stored scan directory. A confirmed choice only updates the text
        ' box; the option value is not changed here.
        FBD.SelectedPath = Options_Scan_Directory.Value

        Dim VBR As DialogResult

        VBR = FBD.ShowDialog()

        If VBR = DialogResult.OK Then
            TextBox_ScanDirectory.Text = FBD.SelectedPath
        End If
    End Sub
    Private Sub TrackBar_ScanQuality_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_ScanQuality.ValueChanged
        With GroupBox_ScanQuality
            ' For JPEG the slider value is shown directly as a percentage.
            If (ComboBox_Extension.SelectedItem.EndsWith(".jpg")) Then
                .Text = Lbl_LT(13, 6) & " (jpg): " & TrackBar_ScanQuality.Value.ToString & " %"
            ElseIf ComboBox_Extension.SelectedItem.EndsWith(".png") Then
                ' For PNG the slider is mapped to a bit depth: 0 gives 1, 1–25 gives 4, 26–50
                ' gives 8, 51–75 gives 16, 76–99 gives 24 and 100 gives 32. For example, 60 shows
                ' "16 bits". If the extension is neither JPEG nor PNG, the label is left as it
                ' was.
                Dim iTemp As Integer
                If (TrackBar_ScanQuality.Value = 0) Then
                    iTemp = 1
                ElseIf (TrackBar_ScanQuality.Value > 0 And TrackBar_ScanQuality.Value <= 25) Then
                    iTemp = 4
                ElseIf (TrackBar_ScanQuality.Value > 25 And TrackBar_ScanQuality.Value <= 50) Then
                    iTemp = 8
                ElseIf (TrackBar_ScanQuality.Value > 50 And TrackBar_ScanQuality.Value <= 75) Then
                    iTemp = 16
                ElseIf (TrackBar_ScanQuality.Value > 75 And TrackBar_ScanQuality.Value < 100) Then
                    iTemp = 24
                ElseIf (TrackBar_ScanQuality.Value = 100) Then
                    iTemp = 32
                End If

                .Text = Lbl_LT(13, 6) & " (png): " & iTemp.ToString & " bits"
            End If
        End With
    End Sub
    Private Sub TrackBar_ScanBrightness_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_ScanBrightness.ValueChanged
        With GroupBox_ScanBrightness
            Dim Prefix As String
            ' A positive value gets an explicit plus sign, so +7 and -7 look alike in the label.
            ' Zero is shown with no sign.
            If TrackBar_ScanBrightness.Value > 0 Then
                Prefix = "+" & TrackBar_ScanBrightness.Value.ToString
            ElseIf TrackBar_ScanBrightness.Value < 0 Then
                ' The value is negated and a minus sign is added in front; for example, -12 shows
                ' as "-12".
                Prefix = "-" & (0 - TrackBar_ScanBrightness.Value).ToString
            Else
                Prefix = TrackBar_ScanBrightness.Value.ToString
            End If

            .Text = Lbl_LT(13, 10) & " : " & Prefix
        End With
    End Sub
    Private Sub TrackBar_ScanContrast_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_ScanContrast.ValueChanged
        With GroupBox_ScanContrast
            Dim Prefix As String

            ' Contrast uses the same sign formatting as brightness: for example, 3 shows "+3", -3
            ' shows "-3" and 0 shows "0".
            If TrackBar_ScanContrast.Value > 0 Then
                Prefix = "+" & TrackBar_ScanContrast.Value.ToString
            ElseIf TrackBar_ScanContrast.Value < 0 Then
                Prefix = "-" & (0 - TrackBar_ScanContrast.Value).ToString
            Else
                Prefix = TrackBar_ScanContrast.Value.ToString
            End If

            .Text = Lbl_LT(13, 11) & " : " & Prefix
        End With
    End Sub
    Private Sub CheckBox_CreateDir_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_CreateDir.CheckedChanged
        ' The subfolder settings can only be used while subfolder creation is checked.
        Panel_SubDir.Enabled = CheckBox_CreateDir.Checked
    End Sub
    ''' <summary>
    ''' After a Yes, every option object is reset and only the first language stays flagged for
    ''' download. Every .cfg file in the settings folder is deleted, so the export grids fall back
    ''' to defaults on the next load. The form then applies the options and closes.
    ''' </summary>
    Private Sub Button_RestoreDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RestoreDefault.Click
        Dim MsgBox_result As MsgBoxResult = MsgBox(Lbl_LT(13, 9) & " ?", MsgBoxStyle.YesNo)
        If MsgBox_result = MsgBoxResult.No Then Exit Sub

        Options_SoftwareChosenAbrLanguage.RestoreDefault()


        Options_AutoConnect.RestoreDefault()
        Options_AutoCheckUpdates.RestoreDefault()


        Options_SautLigne.RestoreDefault()
        Options_OuvreItalique.RestoreDefault()
        Options_FermeItalique.RestoreDefault()
        Options_CSVSeparator.RestoreDefault()
        Options_Alt_Separator.RestoreDefault()


        Options_Flip.RestoreDefault()
        Options_SetCodeDispOfficial.RestoreDefault()

        Options_GetPricing.RestoreDefault()

        Options_Entry_Overwrite.RestoreDefault()
        Options_Specify_Gold.RestoreDefault()
        Options_Specify_Hybrid.RestoreDefault()

        Options_HandleTokens.RestoreDefault()

        ' Index 0 is the only language left enabled; all the others are cleared.
        LangueDispo_ToDownload(0) = True
        For i = 1 To LangueDispo_ToDownload.Length - 1
            LangueDispo_ToDownload(i) = False
        Next i

        Options_Scan_URLSource.RestoreDefault()

        Options_Scan_Format.RestoreDefault()

        Options_Scan_Quality.RestoreDefault()

        Options_Scan_AutoSwitch.RestoreDefault()

        Options_Scan_Type.RestoreDefault()
        Options_Scan_Directory.RestoreDefault()

        Options_Scan_NotOverwrite.RestoreDefault()

        Options_Scan_Language.RestoreDefault()

        Options_Scan_CreateSubDir.RestoreDefault()

        Options_Scan_Nomenclature.RestoreDefault()

        Options_Scan_SubDirType.RestoreDefault()

        Options_Scan_ShowStatus.RestoreDefault()

        Options_scan_Contrast.RestoreDefault()
        Options_scan_Brightness.RestoreDefault()


        Options_MWS_Sorting.RestoreDefault()
        Options_MWS_WithFlavour.RestoreDefault()
        Options_IncludeE.RestoreDefault()


        Options_Name_XMLDataBase.RestoreDefault()
        Options_Version_XMLDataBase.RestoreDefault()
        Options_Date_XMLDataBase.RestoreDefault()


        Options_RoundingRatings.RestoreDefault()


        Options_Name_SQLCards.RestoreDefault()
        Options_Name_SQLSets.RestoreDefault()


        Options_XLS_AutosizeColumn.RestoreDefault()


        Options_OCTGN_gameID.RestoreDefault()
        Options_OCTGN_gameVersion.RestoreDefault()
        Options_OCTGN_Version.RestoreDefault()

        Options_OCTGN_M_qty.RestoreDefault()
        Options_OCTGN_M_proba.RestoreDefault()
        Options_OCTGN_R_qty.RestoreDefault()
        Options_OCTGN_R_proba.RestoreDefault()
        Options_OCTGN_U_qty.RestoreDefault()
        Options_OCTGN_C_qty.RestoreDefault()
        Options_OCTGN_L_qty.RestoreDefault()
        Options_OCTGN_Sorting.RestoreDefault()

        Options_OCTGN_FileName.RestoreDefault()


        ' The saved settings files are deleted so that no stored value overrides the restored
        ' defaults.
        For Each File As String In IO.Directory.GetFileSystemEntries(SoftwareDirectory & "\data\settings")
            ' Mid is 1-based, so a start of Length - 3 takes the last four characters. For
            ' example, a 20-character path gives characters 17 to 20. LCase makes the ".cfg" match
            ' ignore case.
            If LCase(Mid(File, File.Length - 3, 4)) = ".cfg" Then
                My.Computer.FileSystem.DeleteFile(File)
            End If

        Next


        ' The restored values are applied before the form closes.
        Modify_fromOptions()
        Me.Close()
    End Sub
    Private Sub TextBox_Integer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Digits, backspace and the period key pass through. Any other key, such as "a", is
        ' swallowed by setting Handled.
        If Not Char.IsDigit(e.KeyChar) And Not e.KeyChar = ControlChars.Back And Not e.KeyChar = "." Then
            e.Handled = True
        End If
    End Sub
    Private Sub ComboBox_availableformat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_availableformat.SelectedIndexChanged
        ' The format is found by comparing the selected text with the "name_txt" value in the
        ' first row of each data set's "mtg_format" table. If no data set matches, i_format keeps
        ' its previous value.
        For i = 0 To FormatDataSet_Temp.Length - 1
            If ComboBox_availableformat.SelectedItem = FormatDataSet_Temp(i).Tables("mtg_format").Rows(0).Item("name_txt") Then
                i_format = i
                Exit For
            End If
        Next

        If Not IsNothing(i_format) Then
            LabelCode.Text = AvailableFormatCode(i_format)

            ' Each table is optional. Where it exists, it is bound through its default view,
            ' sorted by its text column, with rows whose text is a single space filtered out.
            ' Where it doesn't exist, the grid is cleared.
            If Not IsNothing(FormatDataSet_Temp(i_format).Tables("banned_card")) Then
                FormatDataSet_Temp(i_format).Tables("banned_card").DefaultView.Sort = "banned_card_Text ASC"
                FormatDataSet_Temp(i_format).Tables("banned_card").DefaultView.RowFilter = "banned_card_Text <> ' '"
                DataGrid_banned.DataSource = FormatDataSet_Temp(i_format).Tables("banned_card")
            Else
                DataGrid_banned.DataSource = Nothing
            End If

            ' The second grid shows banned commanders if that table exists, and the restricted
            ' list only otherwise, so one grid serves both kinds of format.
            If Not IsNothing(FormatDataSet_Temp(i_format).Tables("banned_commander")) Then
                FormatDataSet_Temp(i_format).Tables("banned_commander").DefaultView.Sort = "banned_commander_Text ASC"
                FormatDataSet_Temp(i_format).Tables("banned_commander").DefaultView.RowFilter = "banned_commander_Text <> ' '"
                DataGrid_RestrictedOrGeneral.DataSource = FormatDataSet_Temp(i_format).Tables("banned_commander")
            ElseIf Not IsNothing(FormatDataSet_Temp(i_format).Tables("restricted_card")) Then
                FormatDataSet_Temp(i_format).Tables("restricted_card").DefaultView.Sort = "restricted_card_Text ASC"
                FormatDataSet_Temp(i_format).Tables("restricted_card").DefaultView.RowFilter = "restricted_card_Text <> ' '"
                DataGrid_RestrictedOrGeneral.DataSource = FormatDataSet_Temp(i_format).Tables("restricted_card")
            Else
                DataGrid_RestrictedOrGeneral.DataSource = Nothing
            End If


            If Not IsNothing(FormatDataSet_Temp(i_format).Tables("setlist_in_format")) Then
                FormatDataSet_Temp(i_format).Tables("setlist_in_format").DefaultView.Sort = "set_name ASC"
                FormatDataSet_Temp(i_format).Tables("setlist_in_format").DefaultView.RowFilter = "set_name <> ' '"
                DataGrid_SetsInFormat.DataSource = FormatDataSet_Temp(i_format).Tables("setlist_in_format")
            Else
                DataGrid_SetsInFormat.DataSource = Nothing
            End If
        End If

        ' The legality grids are formatted after every selection change, whichever tables were
        ' bound.
        Mise_En_Forme_DataGrid_Legalite()

    End Sub
End Class
