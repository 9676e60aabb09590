' Copies the state of each control on the options form into its matching option object and writes
' an option to disk only when its value changed. Each option is handled the same way: the current
' Value moves to PreviousValue, the control's state becomes the new Value, and the two are
' compared before calling WriteToFile. The export mapping grids for SQL, XML and Excel are
' different: their .cfg files are rewritten on every save, all through file number 1. When the
' master set table has rows, the booster exception grid is also saved, and the edited format
' datasets are committed before LegalitySave runs for each one.
Option Explicit On

Partial Public Class Options
    Inherits System.Windows.Forms.Form

#Region "Variables"
    'variables utiles à l'ensemble de la classe Option

#End Region

#Region "General"
    ''' <summary>
    ''' Runs the whole save in a fixed order: special replacements first, then scalar options, then
    ''' the grid-backed files. File number 1 is opened and closed once per file, so each block must
    ''' close it before the next FileOpen(1, ...).
    ''' </summary>
    Private Sub Save_Options()
        Write_SpecialReplacement()
        With Options_SoftwareChosenAbrLanguage
            .PreviousValue = .Value
            ' Maps the selected display name to its position in SoftwareLangueDispo_Name and reads
            ' the abbreviation at the same position in SoftwareLangueDispo_Abr, so the two arrays
            ' must stay parallel. Unlike the scan language below, no fallback wraps this lookup.
            .Value = SoftwareLangueDispo_Abr(Array.IndexOf(SoftwareLangueDispo_Name, ComboBox_LangLogiciel.SelectedItem))
            If .Value <> .PreviousValue Then
                .WriteToFile()
            End If
        End With

        With Options_AutoConnect
            ' Keeping the old value before overwriting is what makes the following comparison
            ' work. An option whose control is unchanged causes no file write.
            .PreviousValue = .Value
            .Value = CheckBox_AutoConnect.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With


        With Options_SetCodeDispOfficial
            .PreviousValue = .Value
            ' Only the Official button's state is stored; the other display choice is represented
            ' by False.
            .Value = RadioButton_Official.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With


        With Options_AutoCheckUpdates
            .PreviousValue = .Value
            .Value = CheckBox_AutoCheck.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With


        With Options_SautLigne
            .PreviousValue = .Value
            .Value = TextBox_SautLigne.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_OuvreItalique
            .PreviousValue = .Value
            .Value = TextBox_OpenIt.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_FermeItalique
            .PreviousValue = .Value
            .Value = TextBox_FermIt.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_CSVSeparator
            .PreviousValue = .Value
            .Value = TextBox_CSVSep.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Alt_Separator
            .PreviousValue = .Value
            .Value = TextBox_CharAltered.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Flip
            .PreviousValue = .Value
            .Value = TextBox_CharFlip.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_GetPricing
            .PreviousValue = .Value
            .Value = CheckBox_GetPricing.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Specify_Hybrid
            .PreviousValue = .Value
            .Value = CheckBox_specifiy_hybrid.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Specify_Gold
            .PreviousValue = .Value
            .Value = CheckBox_specifiy_gold.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_IncludeE
            .PreviousValue = .Value
            .Value = CheckBox_includeE.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Entry_Overwrite
            .PreviousValue = .Value
            .Value = CheckBox_overwrite_entry.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_HandleTokens
            .PreviousValue = .Value
            ' The combo's position is stored, not its text, so reordering the combo's items
            ' changes what a saved value means.
            .Value = ComboBox_Token.SelectedIndex
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_RoundingRatings
            .PreviousValue = .Value
            .Value = CheckBox_RoundingRatings.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Scan_Directory
            .PreviousValue = .Value
            .Value = TextBox_ScanDirectory.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_Type
            .PreviousValue = .Value
            .Value = ComboBox_ScanType.SelectedItem
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_Format
            .PreviousValue = .Value
            .Value = ComboBox_Extension.SelectedItem
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_URLSource
            .PreviousValue = .Value
            .Value = ComboBox_Scan_WebSource.SelectedItem
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_AutoSwitch
            .PreviousValue = .Value
            .Value = CheckBox_SwitchScanAuto.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_Language
            .PreviousValue = .Value
            Try
                ' IndexOf returns -1 when the selected item is missing from LangueDispo_name.
                ' Indexing with -1 throws, and the catch then stores the option's DefaultValue
                ' instead.
                .Value = LangueDispo_Abr(Array.IndexOf(LangueDispo_name, ComboBox_ScanLangue.SelectedItem))
            Catch ex As Exception
                .Value = Options_Scan_Language.DefaultValue
            End Try
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_NotOverwrite
            .PreviousValue = .Value
            .Value = CheckBox_NotOverwrite.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_Nomenclature
            ' The saved value is the checked button's name with the "RadioButton_" prefix removed.
            ' For example, RadioButton_IDNameNumber gives "IDNameNumber", so renaming a control
            ' changes the stored value. If no button is checked, the loop ends without touching
            ' Value or PreviousValue.
            Dim list_RBtn_scan_nomenclature() As RadioButton = {RadioButton_ID, RadioButton_Name, RadioButton_Number, RadioButton_IDNameNumber}
            Dim indexend As Integer
            For indexend = 0 To list_RBtn_scan_nomenclature.Length - 1
                If list_RBtn_scan_nomenclature(indexend).Checked = True Then
                    .PreviousValue = .Value
                    .Value = Replace(list_RBtn_scan_nomenclature(indexend).Name, "RadioButton_", "")
                    If .Value <> .PreviousValue Then .WriteToFile()
                    Exit For
                End If
            Next
        End With
        With Options_Scan_CreateSubDir
            .PreviousValue = .Value
            .Value = CheckBox_CreateDir.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Scan_SubDirType
            ' Same name-stripping rule as the nomenclature buttons. For example,
            ' RadioButton_Code_Fullname is saved as "Code_Fullname".
            Dim list_RBtn_scan_subdirtype() As RadioButton = {RadioButton_Fullname, RadioButton_Code, RadioButton_Code_Fullname}
            Dim indexend As Integer
            For indexend = 0 To list_RBtn_scan_subdirtype.Length - 1
                If list_RBtn_scan_subdirtype(indexend).Checked = True Then
                    .PreviousValue = .Value
                    .Value = Replace(list_RBtn_scan_subdirtype(indexend).Name, "RadioButton_", "")
                    If .Value <> .PreviousValue Then .WriteToFile()
                    Exit For
                End If
            Next
        End With

        With Options_Scan_Quality
            .PreviousValue = .Value
            ' The trackbar's integer position is stored directly; its range is whatever the
            ' trackbar allows.
            .Value = TrackBar_ScanQuality.Value
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_scan_Brightness
            .PreviousValue = .Value
            .Value = TrackBar_ScanBrightness.Value
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_scan_Contrast
            .PreviousValue = .Value
            .Value = TrackBar_ScanContrast.Value
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Scan_ShowStatus
            .PreviousValue = .Value
            .Value = CheckBox_ShowStatus.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_Name_SQLSets
            .PreviousValue = .Value
            .Value = TextBox_SQL_TableEd_Name.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Name_SQLCards
            .PreviousValue = .Value
            .Value = TextBox_SQL_TableCarte_Name.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        ' OpenMode.Output creates or truncates the file, so it is fully rewritten on every save,
        ' changed or not. Each grid row becomes two lines: the column 2 value, then the column 1
        ' value. Every cell read here must hold a value, since ToString is called on it.
        FileOpen(1, SoftwareDirectory & "\data\settings\SQL_export_sets.cfg", OpenMode.Output)
        Dim i As Integer
        For i = 0 To DataGrid_SQLSets.RowCount - 1
            Print(1, DataGrid_SQLSets.Item(2, i).Value.ToString)
            WriteLine(1)
            Print(1, DataGrid_SQLSets.Item(1, i).Value.ToString)
            WriteLine(1)
        Next
        FileClose(1)

        ' Each card row becomes three lines: the Tag of column 1, then the column 1 value, then
        ' the column 2 value. Whatever reads this file must consume lines in groups of three.
        FileOpen(1, SoftwareDirectory & "\data\settings\SQL_export_cards2.cfg", OpenMode.Output)
        For i = 0 To DataGrid_SQLCards.RowCount - 1
            Print(1, DataGrid_SQLCards.Item(1, i).Tag.ToString)
            WriteLine(1)
            Print(1, DataGrid_SQLCards.Item(1, i).Value.ToString)
            WriteLine(1)
            Print(1, DataGrid_SQLCards.Item(2, i).Value.ToString)
            WriteLine(1)
        Next
        FileClose(1)

        With Options_Name_XMLDataBase
            .PreviousValue = .Value
            .Value = TextBox_XMLName.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Date_XMLDataBase
            .PreviousValue = .Value
            .Value = TextBox_XMLDate.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_Version_XMLDataBase
            .PreviousValue = .Value
            .Value = TextBox_XMLVersion.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        ' Same two-lines-per-row layout as the SQL sets file: the column 2 value first, then the
        ' column 1 value.
        FileOpen(1, SoftwareDirectory & "\data\settings\XML_export_sets.cfg", OpenMode.Output)
        For i = 0 To DataGrid_XMLSets.RowCount - 1
            Print(1, DataGrid_XMLSets.Item(2, i).Value.ToString)
            WriteLine(1)
            Print(1, DataGrid_XMLSets.Item(1, i).Value.ToString)
            WriteLine(1)
        Next
        FileClose(1)

        ' Same three-line layout as the SQL cards file: the column 1 Tag, the column 1 value, then
        ' the column 2 value.
        FileOpen(1, SoftwareDirectory & "\data\settings\XML_export_cards2.cfg", OpenMode.Output)
        For i = 0 To DataGrid_XMLCards.RowCount - 1
            Print(1, DataGrid_XMLCards.Item(1, i).Tag.ToString)
            WriteLine(1)
            Print(1, DataGrid_XMLCards.Item(1, i).Value.ToString)
            WriteLine(1)
            Print(1, DataGrid_XMLCards.Item(2, i).Value.ToString)
            WriteLine(1)
        Next
        FileClose(1)

        ' Two lines per row: the Tag of column 1, then the column 2 value. The column 1 value is
        ' not written for the Excel mapping.
        FileOpen(1, SoftwareDirectory & "\data\settings\excel_export_cards2.cfg", OpenMode.Output)
        For i = 0 To DataGrid_XLSCards.RowCount - 1
            Print(1, DataGrid_XLSCards.Item(1, i).Tag.ToString)
            WriteLine(1)
            Print(1, DataGrid_XLSCards.Item(2, i).Value.ToString)
            WriteLine(1)
        Next
        FileClose(1)
        With Options_XLS_AutosizeColumn
            .PreviousValue = .Value
            .Value = CheckBox_XLSAutosize.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        ' The booster exception file is rewritten only when the master base holds at least one
        ' set.
        If FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count > 0 Then
            Try
                Dim LineText As String
                Dim TEST As String
                FileOpen(1, SoftwareDirectory & "\data\BoosterPacks.cfg", OpenMode.Output)
                For i = 0 To DataGrid_Exceptions.RowCount - 1
                    LineText = ""
                    ' Cells are joined with " // " between columns but not after the last one. A
                    ' cell holding Nothing becomes an empty string, so every line keeps the same
                    ' number of fields. For example, the cells A, empty, C give "A //  // C".
                    For ii = 0 To DataGrid_Exceptions.ColumnCount - 1
                        If Not IsNothing(DataGrid_Exceptions.Item(ii, i).Value) Then
                            TEST = DataGrid_Exceptions.Item(ii, i).Value.ToString
                        Else : TEST = ""
                        End If
                        If ii < DataGrid_Exceptions.ColumnCount - 1 Then
                            LineText = LineText & TEST & " // "
                        Else : LineText = LineText & TEST
                        End If
                    Next
                    Print(1, LineText)
                    WriteLine(1)
                Next
                FileClose(1)
            Catch ex As Exception
                MsgBox("You have no permission to write files. " & vbCr & _
                       "Please make sure you run " & SoftwareName & " as administrator.")
                FileClose(1)
            End Try
        End If
        With Options_OCTGN_gameID
            .PreviousValue = .Value
            .Value = TextBox_GameID.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_OCTGN_gameVersion
            .PreviousValue = .Value
            .Value = TextBox_GameVersion.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_OCTGN_Version
            .PreviousValue = .Value
            .Value = TextBox_Version.Text
            If .Value <> .PreviousValue Then .WriteToFile()
        End With

        With Options_OCTGN_FileName
            .PreviousValue = .Value
            ' Stored as 1 when the Code button is checked and 0 otherwise, so only two values are
            ' ever saved.
            If RadioButton_FN_Code.Checked = True Then
                .Value = 1
            Else : .Value = 0
            End If

            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_MWS_Sorting
            .PreviousValue = .Value
            ' Like the token handling option, the selected index is stored rather than the text,
            ' and it is -1 when nothing is selected.
            .Value = ComboBox_MWS_Sort.SelectedIndex
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_OCTGN_Sorting
            .PreviousValue = .Value
            .Value = ComboBox_OCTGN2_Sort.SelectedIndex
            If .Value <> .PreviousValue Then .WriteToFile()
        End With
        With Options_MWS_WithFlavour
            .PreviousValue = .Value
            .Value = CheckBox_WithFlavourText.Checked
            If .Value <> .PreviousValue Then .WriteToFile()
        End With


        ' Guarded like the booster block: the trailing comment says the format lists are only
        ' initialised when sets exist.
        If FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count > 0 Then
            For i = 0 To FormatDataSet.Length - 1
                ' DataSet.Copy duplicates both structure and data, so later edits to the temporary
                ' dataset do not reach the committed one. LegalitySave is then called twice for
                ' each format index, once with "name_official" and once with "name".
                FormatDataSet(i) = FormatDataSet_Temp(i).Copy
                LegalitySave(i, "name_official")
                LegalitySave(i, "name")
            Next

        End If ' si on a pas de sets dans la base les listes ne sont pas initialisées

    End Sub
#End Region
End Class
