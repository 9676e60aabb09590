' Holds shared helpers for settings, interface-language text, and small conversions used by the
' main window and the options form. Load_LT finds the available .lang files, loads the chosen one
' into the Lbl_LT table and then calls Update_LT, which copies those strings into
' FenetrePrincipale and Options controls and rebuilds LangueDispo_name from section 7 of the
' table. Load_Options reads the listed option objects and ends with the per-language download
' flags. LanguageToDownload_WriteToFile saves those flags in the same abbreviation//boolean line
' format that the read routine parses, and both routines use file number 1. The other functions
' are standalone helpers for dates, images, scan folders, culture, web pages and capitalization.
Imports System.IO
Imports System.Net
Imports Gatherer_Extractor.MTG_Functions

Module Global_Functions

    ' cette fonction supplémentaire permet d'accéder à la fonction LockWindowUpdate de l'API WIN32, qui bloque le réaffichage graphique du panel spécifié
    Declare Function LockWindowUpdate Lib "user32.dll" (ByVal hWndLock As IntPtr) As Boolean

    ''' <summary>
    ''' Opens a URL in the desktop's default handler. How it is launched depends on the platform.
    ''' </summary>
    Public Sub RunUrl(ByVal sUrl As String)
        Dim proc = New Process
        ' Mono cannot shell-execute a URL: on Unix the desktop's opener gets it.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start(New ProcessStartInfo("xdg-open", """" & sUrl & """") With {.UseShellExecute = False}) Else Process.Start(sUrl, String.Empty)
        proc.Dispose()
    End Sub

    ''' <summary>
    ''' Shows a critical message box naming the file and asking for read permission, with
    ''' SoftwareName as the title.
    ''' </summary>
    Public Sub Alert_Erreur_Reading(CurrentFile As String)
        MsgBox("Unable to open " & CurrentFile & "." & Chr(13) & "Please make sure you have all permissions to read the file, and you run the application as administrator.", MsgBoxStyle.Critical, SoftwareName)
    End Sub

    Public Sub Alert_Erreur_Writing(CurrentFile As String)
        MsgBox("Unable to write " & CurrentFile & "." & Chr(13) & "Please make sure you have all permissions to write the file, and you run the application as administrator.", MsgBoxStyle.Critical, SoftwareName)
    End Sub

    ''' <summary>
    ''' Sets entries of LangueDispo_ToDownload from the saved settings file. Nothing changes if the
    ''' file does not exist.
    ''' </summary>
    Public Sub LanguageToDownload_ReadFromFile()
        Dim FileToOpen As String = SoftwareDirectory & "\data\settings\LanguageToDownload.cfg"
        If File.Exists(FileToOpen) Then
            Try
                ' If opening fails, the user is told, file number 1 is closed and the flags keep
                ' their current values.
                FileOpen(1, FileToOpen, OpenMode.Input)
            Catch ex As Exception
                Alert_Erreur_Reading(FileToOpen)
                FileClose(1)
                Exit Sub
            End Try

            ' Each line is expected in the form abbreviation//True or abbreviation//False. For
            ' example, a line "fr//True" sets the flag at the index of "fr" in LangueDispo_Abr.
            Do While Not (EOF(1))
                Dim MyText As String = LineInput(1)
                Dim TextLine As String
                TextLine = MyText
                Dim splits() As String
                splits = Split(TextLine, "//")
                Dim IndexAbr As Integer
                IndexAbr = Array.IndexOf(LangueDispo_Abr, splits(0))
                ' Lines whose abbreviation is not in LangueDispo_Abr are ignored, so unknown
                ' languages in the file leave the array unchanged.
                If IndexAbr > -1 Then
                    LangueDispo_ToDownload(IndexAbr) = Convert.ToBoolean(splits(1))
                End If
            Loop
            FileClose(1)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the settings file with one line per entry of LangueDispo_Abr, in array order.
    ''' Boolean.ToString yields True or False, which Convert.ToBoolean parses back on the next read.
    ''' </summary>
    Public Sub LanguageToDownload_WriteToFile()
        Dim FileToOpen As String = SoftwareDirectory & "\data\settings\LanguageToDownload.cfg"
        FileOpen(1, FileToOpen, OpenMode.Output)
        For i = 0 To LangueDispo_Abr.Length - 1
            PrintLine(1, LangueDispo_Abr(i) & "//" & LangueDispo_ToDownload(i).ToString)
        Next
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Loads each option object from its stored value. The language download flags are read last.
    ''' </summary>
    Public Sub Load_Options()
        Options_AutoConnect.ReadFromFile()
        Options_AutoCheckUpdates.ReadFromFile()
        Options_SetCodeDispOfficial.ReadFromFile()
        Options_HandleTokens.ReadFromFile()

        Options_SautLigne.ReadFromFile()
        Options_OuvreItalique.ReadFromFile()
        Options_FermeItalique.ReadFromFile()
        Options_CSVSeparator.ReadFromFile()
        Options_Alt_Separator.ReadFromFile()
        Options_Flip.ReadFromFile()
        Options_Entry_Overwrite.ReadFromFile()
        Options_GetPricing.ReadFromFile()
        Options_Scan_URLSource.ReadFromFile()
        Options_Scan_Format.ReadFromFile()
        Options_Scan_Quality.ReadFromFile()
        Options_Scan_AutoSwitch.ReadFromFile()
        Options_Scan_Type.ReadFromFile()
        ' Right after loading, a stored value of "Cropped" is replaced in memory by "Art cropped",
        ' so code that runs after this sees only the second spelling.
        If Options_Scan_Type.Value = "Cropped" Then
            Options_Scan_Type.Value = "Art cropped"
        End If
        Options_Scan_Directory.ReadFromFile()
        Options_Scan_NotOverwrite.ReadFromFile()
        Options_Scan_Language.ReadFromFile()
        Options_Scan_CreateSubDir.ReadFromFile()
        Options_Scan_Nomenclature.ReadFromFile()
        Options_Scan_SubDirType.ReadFromFile()
        Options_Scan_ShowStatus.ReadFromFile()
        Options_scan_Contrast.ReadFromFile()
        Options_scan_Brightness.ReadFromFile()
        Options_MWS_Sorting.ReadFromFile()
        Options_MWS_WithFlavour.ReadFromFile()
        Options_OCTGN_gameID.ReadFromFile()
        Options_OCTGN_gameVersion.ReadFromFile()
        Options_OCTGN_Version.ReadFromFile()
        Options_OCTGN_M_qty.ReadFromFile()
        Options_OCTGN_M_proba.ReadFromFile()
        Options_OCTGN_R_qty.ReadFromFile()
        Options_OCTGN_R_proba.ReadFromFile()
        Options_OCTGN_U_qty.ReadFromFile()
        Options_OCTGN_C_qty.ReadFromFile()
        Options_OCTGN_L_qty.ReadFromFile()
        Options_OCTGN_Sorting.ReadFromFile()
        Options_OCTGN_FileName.ReadFromFile()
        Options_OCTGN_F_boo.ReadFromFile()
        Options_OCTGN_F_proba.ReadFromFile()
        Options_OCTGN_MP_proba.ReadFromFile()
        Options_OCTGN_MP_boo.ReadFromFile()
        Options_Name_XMLDataBase.ReadFromFile()
        Options_Version_XMLDataBase.ReadFromFile()
        Options_Date_XMLDataBase.ReadFromFile()
        Options_Name_SQLSets.ReadFromFile()
        Options_Name_SQLCards.ReadFromFile()
        Options_XLS_AutosizeColumn.ReadFromFile()
        Options_Specify_Gold.ReadFromFile()
        Options_Specify_Hybrid.ReadFromFile()
        Options_IncludeE.ReadFromFile()
        Options_RoundingRatings.ReadFromFile()
        LanguageToDownload_ReadFromFile()

    End Sub

    ''' <summary>
    ''' Builds the list of interface languages from the .lang files in data\language, then loads the
    ''' chosen language's strings into Lbl_LT and applies them to the forms.
    ''' </summary>
    Public Sub Load_LT()
        Dim Sic As String = SoftwareDirectory & "\data\language"
        Dim fileEntry As String
        Dim fileArray() As String = IO.Directory.GetFileSystemEntries(Sic)
        Dim splits() As String
        Dim index As Integer = 0
        ReDim SoftwareLangueDispo_Abr(-1)
        ReDim SoftwareLangueDispo_Name(-1)
        For Each fileEntry In fileArray
            Dim filename As String
            ' Removes the directory prefix and any path separators to get the bare file name, so
            ' its extension can be checked by splitting on dots.
            filename = Mid(fileEntry, Len(Sic) + 1)
            filename = Replace(Replace(filename, "\", ""), "/", "")
            splits = Split(filename, ".")
            If File.Exists(fileEntry) Then
                ' The abbreviation is the part just before the final extension. For example,
                ' "fr.lang" gives "fr".
                If splits(splits.Length - 1) = "lang" Then
                    Dim filestreamlang = CreateObject("ADODB.Stream")
                    filestreamlang.Open()
                    filestreamlang.Position = 0
                    filestreamlang.Charset = "UTF-8"
                    filestreamlang.LoadFromFile(fileEntry)
                    Dim LineTab() As String
                    ' Only the first line is needed here. Its text before "//", trimmed, becomes
                    ' the display name of the language.
                    LineTab = Split(filestreamlang.ReadText, vbCr)
                    filestreamlang.Close()
                    Dim ligne As String
                    ligne = LineTab(0)
                    Dim splits2() As String
                    splits2 = Split(ligne, "//")

                    ' Both arrays grow by one element per language file, so the name and the
                    ' abbreviation share the same index.
                    ReDim Preserve SoftwareLangueDispo_Name(SoftwareLangueDispo_Name.Length)
                    SoftwareLangueDispo_Name(SoftwareLangueDispo_Name.Length - 1) = Trim(splits2(0))

                    ReDim Preserve SoftwareLangueDispo_Abr(SoftwareLangueDispo_Abr.Length)
                    SoftwareLangueDispo_Abr(SoftwareLangueDispo_Abr.Length - 1) = splits(splits.Length - 2)
                End If
            End If

        Next
        ' With no language file found the application cannot show any text, so it reports the
        ' directory it searched and terminates with End.
        If SoftwareLangueDispo_Abr.Length <= 0 Then
            MsgBox("No language files available. " & Chr(13) & SoftwareName & " will be closed." & Chr(13) & "Please make sure you have UTF8 formatted *.lang files into the following directory:" & Chr(13) & Sic, MsgBoxStyle.Critical, SoftwareName)
            End
        End If

        Options_SoftwareChosenAbrLanguage.ReadFromFile()

        Dim filestream = CreateObject("ADODB.Stream")
        filestream.Open()
        filestream.Position = 0
        filestream.Charset = "UTF-8"
        Try
            ' Loads the chosen language first. If that file cannot be loaded, the option's default
            ' language is tried, and if that also fails the application terminates.
            filestream.LoadFromFile(SoftwareDirectory & "\data\language\" & Options_SoftwareChosenAbrLanguage.Value & ".lang")
        Catch ex As Exception
            Try
                filestream.LoadFromFile(SoftwareDirectory & "\data\language\" & Options_SoftwareChosenAbrLanguage.DefaultValue & ".lang")
            Catch ex2 As Exception
                MsgBox("Default language files unavailable. " & Chr(13) & SoftwareName & " will be closed." & Chr(13) & "Please make sure you have a UTF8 formatted " & Options_SoftwareChosenAbrLanguage.DefaultValue & ".lang file into the following directory:" & Chr(13) & Sic, MsgBoxStyle.Critical, SoftwareName)
                End
            End Try
        End Try


        Dim LineTableau() As String
        ' Splits on line feeds and removes carriage returns per line, so files with either LF or
        ' CRLF line endings give the same entries.
        LineTableau = Split(filestream.ReadText, vbLf)
        filestream.Close()

        ' i starts at -1 so that the first "%%%%" marker opens section 0. The first two lines of
        ' the file are skipped.
        Dim i As Integer = -1
        Dim k As Integer = 1
        For j As Integer = 2 To LineTableau.Length - 1
            Dim ligneR As String
            ligneR = Replace(LineTableau(j), vbCr, "")
            ' Each marker line starts a new section and resets the entry counter to 1. The lines
            ' after it fill Lbl_LT(section, 1), (section, 2), and so on. For example, lines
            ' "%%%%", "File", "Save", "%%%%", "Connect" give Lbl_LT(0,1)="File",
            ' Lbl_LT(0,2)="Save" and Lbl_LT(1,1)="Connect".
            If Mid(ligneR, 1, 4) = "%%%%" Then
                i = i + 1
                k = 1
            Else
                Lbl_LT(i, k) = ligneR
                k = k + 1
            End If
        Next
        Update_LT()
    End Sub


    ''' <summary>
    ''' Copies the strings in Lbl_LT into menus, labels, tooltips and combo items. It can be called
    ''' again after Lbl_LT changes to retranslate the interface.
    ''' </summary>
    Public Sub Update_LT()

        'AJOUT 3.2.0.1
        ReDim LangueDispo_name(LangueDispo_Abr.Length - 1)
        ' Language display names come from section 7, entries 1 onward, in the same order as
        ' LangueDispo_Abr. That section must therefore have at least as many entries as there are
        ' language abbreviations.
        For i = 0 To LangueDispo_Abr.Length - 1
            LangueDispo_name(i) = Lbl_LT(7, i + 1)
        Next
        'AJOUT 3.2.0.1/

        With FenetrePrincipale
            .FichierToolStripMenuItem.Text = Lbl_LT(10, 1)
            .SauvegarderToolStripMenuItem.Text = Lbl_LT(10, 2)
            .OuvrirToolStripMenuItem.Text = Lbl_LT(10, 3)
            .OptionsToolStripMenuItem.Text = Lbl_LT(10, 4)
            .ExporterToolStripMenuItem.Text = Lbl_LT(12, 3)
            .ActionsToolStripMenuItem.Text = Lbl_LT(3, 14)
            .ToolStripMenuItem_Don.Text = Lbl_LT(10, 5)
            .ToolStripMenuItem_APropos.Text = Lbl_LT(10, 6)
            .ToolStripMenuItem_QuoiDeNeuf.Text = Lbl_LT(10, 7)
            .ToolStripMenuItem_Discussion.Text = Lbl_LT(10, 8)
            .CheckUpdateToolStripMenuItem.Text = Lbl_LT(10, 9)

            'AJOUT 3.2.0.1
            Try
                ' A menu item tagged "quit" gets its own label. Every other tagged item is named
                ' by looking up its tag in LangueDispo_Abr. Any exception ends the loop, and items
                ' not yet reached keep their current text.
                For Each it In .ToolStripSplitButtonLanguage.DropDownItems
                    If Not String.IsNullOrEmpty(it.tag) Then
                        If it.tag = "quit" Then
                            it.text = Lbl_LT(3, 30)
                        Else
                            Dim t As Integer = Array.IndexOf(LangueDispo_Abr, it.tag)
                            it.text = LangueDispo_name(t)
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            'AJOUT 3.2.0.1/

            .EditerToolStripMenuItem.Text = Lbl_LT(3, 5)
            .DownloadToolStripMenuItem.Text = Lbl_LT(3, 6)
            .DownloadScanToolStripMenuItem.Text = Lbl_LT(3, 6) & " + " & Lbl_LT(3, 12)
            .DownloadAllToolStripMenuItem.Text = Lbl_LT(3, 7)
            .DownloadAllScanToolStripMenuItem.Text = Lbl_LT(3, 7) & " + " & Lbl_LT(3, 12)
            .DownloadScanFromListToolStripMenuItem.Text = Lbl_LT(3, 13)
            ' Each of these two group labels is prefixed with a fixed character and a space.
            .LabelItem_ActionsGenerales.Text = Chr(151) & " " & Lbl_LT(3, 15)
            .LabelItem_ActionsListes.Text = Chr(151) & " " & Lbl_LT(3, 16)
            .DownloadPriceToolStripMenuItem.Text = Lbl_LT(3, 17)
            .GetLegalityToolStripMenuItem.Text = Lbl_LT(3, 18)
            .GetReprintOriginalToolStripMenuItem.Text = Lbl_LT(3, 27)
            .HarmonizeBDDToolStripMenuItem.Text = Lbl_LT(3, 33)

            .GroupBox_Connectivity.Text = Lbl_LT(0, 1)
            .GroupBox_Info.Text = Lbl_LT(0, 2)
            FenetrePrincipale.Update_header_sets()

            .Update_GroupBox_Base()
            .GroupBox_Scan.Text = Lbl_LT(0, 5)
            .Lbl_Avancement.Text = Lbl_LT(1, 2)
            .Lbl_Avancement_Local.Text = Lbl_LT(1, 3)
            ' Places the download-rate label immediately to the right of the local progress label,
            ' using that label's width after its new text is set.
            .Lbl_DownloadRate.Location = New Point(.Lbl_Avancement_Local.Location.X + .Lbl_Avancement_Local.Width, .Lbl_Avancement_Local.Location.Y)
            .Lbl_TraitedEdition.Text = Lbl_LT(1, 4)
            .Lbl_TraitedEditionCardNumber.Text = Lbl_LT(1, 5)
            .Lbl_TraitedEdition_Handled.Text = Lbl_LT(1, 6)
            .Lbl_TimeElapsed.Text = Lbl_LT(1, 7)
            .Lbl_TimeRemaining.Text = Lbl_LT(1, 8)

            'AJOUT 1.9.0.0
            Dim maxWidth As Integer = Math.Max(.Lbl_TimeElapsed.Width, .Lbl_TimeRemaining.Width)
            .Lbl_TimeRemaining.Location = New Point(.Lbl_TimeRemaining.Location.X + maxWidth - .Lbl_TimeRemaining.Width, .Lbl_TimeRemaining.Location.Y)
            .Lbl_TimeElapsed.Location = New Point(.Lbl_TimeElapsed.Location.X + maxWidth - .Lbl_TimeElapsed.Width, .Lbl_TimeElapsed.Location.Y)
            .Lbl_Data_Elapsed.Location = New Point(.Lbl_TimeElapsed.Location.X + .Lbl_TimeElapsed.Width - 2, .Lbl_TimeElapsed.Location.Y)
            .Lbl_Data_Remain.Location = New Point(.Lbl_TimeRemaining.Location.X + .Lbl_TimeRemaining.Width - 2, .Lbl_TimeRemaining.Location.Y)
            'AJOUT 1.9.0.0/


            'AJOUT 2.3.6.3
            .Lbl_OnlineStatus_gatherer.Update_Status()
            .Lbl_OnlineStatus_scryfall.Update_Status()

            .ToolStripLabel_Filtre.Text = Lbl_LT(16, 1)
            'AJOUT 3.0.0.0
            Dim MaxWidth2 As Integer = 0
            Dim ft As Font = .ToolStripComboBox_Filter.Font
            Try
                ' Filter entries 0 to 8 take section 16 entries 2 to 10, while the widest rendered
                ' text is tracked in the chosen font.
                .ToolStripComboBox_Filter.Items(0) = Lbl_LT(16, 2)
                .ToolStripComboBox_Filter.Items(1) = Lbl_LT(16, 3)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(0), ft).Width, TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(1), ft).Width)

                .ToolStripComboBox_Filter.Items(2) = Lbl_LT(16, 4)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(2), ft).Width, MaxWidth2)

                .ToolStripComboBox_Filter.Items(3) = Lbl_LT(16, 5)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(3), ft).Width, MaxWidth2)

                .ToolStripComboBox_Filter.Items(4) = Lbl_LT(16, 6)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(4), ft).Width, MaxWidth2)

                .ToolStripComboBox_Filter.Items(5) = Lbl_LT(16, 7)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(5), ft).Width, MaxWidth2)

                .ToolStripComboBox_Filter.Items(6) = Lbl_LT(16, 8)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(6), ft).Width, MaxWidth2)

                .ToolStripComboBox_Filter.Items(7) = Lbl_LT(16, 9)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(7), ft).Width, MaxWidth2)

                .ToolStripComboBox_Filter.Items(8) = Lbl_LT(16, 10)
                MaxWidth2 = Math.Max(TextRenderer.MeasureText(.ToolStripComboBox_Filter.Items(8), ft).Width, MaxWidth2)

                ' The combo box width becomes the widest entry plus 25 pixels. If any step above
                ' throws, for example because there are fewer than nine items, the width stays as
                ' it was.
                .ToolStripComboBox_Filter.Width = MaxWidth2 + 25

            Catch ex As Exception

            End Try
            'AJOUT 3.0.0.0
            FenetrePrincipale.SelectAllToolStripMenuItem.Text = Lbl_LT(3, 3)
            FenetrePrincipale.SelectNoneToolStripMenuItem.Text = Lbl_LT(3, 4)
            FenetrePrincipale.SelectNotDownloadedToolStripMenuItem.Text = Lbl_LT(3, 22)
            FenetrePrincipale.SelectDownloadedToolStripMenuItem.Text = Lbl_LT(3, 23)
            FenetrePrincipale.SelectNotPromotionalToolStripMenuItem.Text = Lbl_LT(3, 24)
            FenetrePrincipale.SelectPromotionalToolStripMenuItem.Text = Lbl_LT(3, 25)
            .ToolStripButton_Edition_EditAbr.ToolTipText = Lbl_LT(3, 5)
            .ToolStripSplitButtonSelect.ToolTipText = Lbl_LT(3, 21)
            .ToolStripButton_Connect.ToolTipText = Lbl_LT(3, 1)
            .ToolStripButton_Disconnect.ToolTipText = Lbl_LT(3, 2)
            .ToolStripSplitButton_DownloadMode.ToolTipText = Lbl_LT(3, 29)
            .DonwloadSimpleToolStripMenuItem.Text = Lbl_LT(3, 6)
            .DownloadFullToolStripMenuItem.Text = Lbl_LT(3, 7)
            .ToolStripButton_Abort.ToolTipText = Lbl_LT(3, 8)
            .DownloadScanToolStripMenuItem1.Text = Lbl_LT(3, 6) & " + " & Lbl_LT(3, 12)
            .DownloadFullScanToolStripMenuItem.Text = Lbl_LT(3, 7) & " + " & Lbl_LT(3, 12)
            .ToolStripButton_Remove_All.Text = Lbl_LT(3, 10)
            .ToolStripButton_Remove_Set.Text = Lbl_LT(3, 26)
            ' The delete split button's tooltip joins both delete labels on two lines.
            .ToolStripSplitButton_Delete.ToolTipText = Lbl_LT(3, 10) & vbCr & Lbl_LT(3, 26)
            .ToolStripButton_RestoreSorting.ToolTipText = Lbl_LT(3, 11)
            .ToolStripButton_Save.ToolTipText = Lbl_LT(10, 2)
            .ToolStripButton_GetScan.ToolTipText = Lbl_LT(3, 13)
            .ToolStripButton_GetPrice.ToolTipText = Lbl_LT(3, 17)
            .ToolStripButton_GetLegality.ToolTipText = Lbl_LT(3, 18)
            .ToolStripButton_GetReprintOriginal.ToolTipText = Lbl_LT(3, 27)
            .ToolStripSplitButtonLanguage.ToolTipText = Lbl_LT(3, 31)

            .ToolStripButton_Harmonize_BDD.ToolTipText = Lbl_LT(3, 33)

            Try
                ' Failures while refreshing the grid headers are ignored, so the rest of the
                ' retranslation still completes.
                Call FenetrePrincipale.Update_header_DataGrid_Base()
            Catch ex As Exception
            End Try
        End With

        With Options
            ' The add and delete buttons of the three lists share the same two strings from
            ' section 5.
            .ToolStripButton_banned_Delete.ToolTipText = Lbl_LT(5, 5)
            .ToolStripButton_banned_Add.ToolTipText = Lbl_LT(5, 4)
            .ToolStripButton_RestrictedOrGeneral_Delete.ToolTipText = Lbl_LT(5, 5)
            .ToolStripButton_RestrictedOrGeneral_Add.ToolTipText = Lbl_LT(5, 4)
            .ToolStripButton_Sets_Delete.ToolTipText = Lbl_LT(5, 5)
            .ToolStripButton_sets_Add.ToolTipText = Lbl_LT(5, 4)
        End With
    End Sub

    ''' <summary>
    ''' Returns the named column's values as strings, one per row in row order, with DBNull turned
    ''' into "". A table with no rows gives an empty array.
    ''' </summary>
    Public Function DataColumnToArray(ByVal dt As DataTable, ByVal str As String) As String()
        Dim tempArr(dt.Rows.Count - 1) As String
        For intCount As Integer = 0 To dt.Rows.Count - 1
            If IsDBNull(dt.Rows(intCount).Item(str)) Then
                tempArr(intCount) = ""
            Else
                tempArr(intCount) = CType(dt.Rows(intCount).Item(str), String)
            End If
        Next
        Return tempArr
    End Function

    ''' <summary>
    ''' Converts text of the form month/year into a month count, 12 × year + month. For example,
    ''' "3/2020" gives 24243. Missing parts or non-numeric text give 0.
    ''' </summary>
    Public Function DateToInt(ByVal datum As String) As Integer
        Dim splt() As String
        Dim result As Integer
        splt = Split(datum, "/")
        result = 0
        Try
            result = 12 * Convert.ToInt32(splt(1)) + splt(0)
        Catch ex As Exception
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Weights the third slash-separated field by 366, the second by 31 and the first by 1. For
    ''' example, "15/6/2021" gives 366 × 2021 + 186 + 15 = 739887. Any parse failure gives 0.
    ''' </summary>
    Public Function DateYMDtoDbl(ByVal datum As String) As Double
        Dim splt() As String
        Dim result As Double
        splt = Split(datum, "/")
        result = 0
        Try
            result = 366 * Convert.ToInt32(splt(2)) + 31 * splt(1) + splt(0)
        Catch ex As Exception
            result = 0
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Returns a new bitmap. The source image is only read. The caller owns the result.
    ''' </summary>
    Public Function ResizeImage(image As Image, size As Size,
        Optional preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Int32
        Dim newHeight As Int32
        If preserveAspectRatio Then
            Dim originalWidth As Int32 = image.Width
            Dim originalHeight As Int32 = image.Height
            ' With aspect ratio kept, the smaller of the two scale factors is used so the result
            ' fits inside the requested size. For example, 400×300 into 200×200 uses 0.5 and gives
            ' 200×150.
            Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
            Dim percentHeight As Single = CSng(size.Height) / CSng(originalHeight)
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = CInt(originalWidth * percent)
            newHeight = CInt(originalHeight * percent)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Using graphicsHandle As Graphics = Graphics.FromImage(newImage)
            graphicsHandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return newImage
    End Function


    ''' <summary>
    ''' Returns the scan subfolder segment for a card's set, with leading and trailing backslashes,
    ''' according to Options_Scan_SubDirType. Any unrecognized type value gives "".
    ''' </summary>
    Public Function GetEditionDir(ByVal dr As DataRow, ByVal mkdirectory As Boolean) As String
        Dim output As String = ""
        If Options_Scan_SubDirType.Value = "Code" Then
            output = "\" + dr("set_code") + "\"
            ' The trailing backslash is dropped to form the folder path under
            ' Options_Scan_Directory. The folder is created only when mkdirectory is True and it
            ' does not already exist. For example, set code "M21" gives "\M21\".
            If Not Directory.Exists(Options_Scan_Directory.Value & Mid(output, 1, output.Length - 1)) And mkdirectory Then
                MkDir(Options_Scan_Directory.Value & Mid(output, 1, output.Length - 1))
            End If
        ElseIf Options_Scan_SubDirType.Value = "Fullname" Then
            ' Only the set name passes through RemoveForbiddenChar. The set code is used as is.
            output = "\" & RemoveForbiddenChar(dr("set")) & "\"
            If Not Directory.Exists(Options_Scan_Directory.Value & Mid(output, 1, output.Length - 1)) And mkdirectory Then
                MkDir(Options_Scan_Directory.Value & Mid(output, 1, output.Length - 1))
            End If
        ElseIf Options_Scan_SubDirType.Value = "Code_Fullname" Then
            output = "\" + dr("set_code") + " - " + RemoveForbiddenChar(dr("set")) + "\"
            If Not Directory.Exists(Options_Scan_Directory.Value & Mid(output, 1, output.Length - 1)) And mkdirectory Then
                MkDir(Options_Scan_Directory.Value & Mid(output, 1, output.Length - 1))
            End If
        End If
        Return output
    End Function

    ''' <summary>
    ''' Sets both the formatting culture and the UI culture of the current thread only to en-US, so
    ''' number and date text on that thread follows English conventions.
    ''' </summary>
    Public Sub ChangeCultureToEN()
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
    End Sub

    ''' <summary>
    ''' Downloads a page as UTF-8 text with a browser-style User-Agent header. Exceptions are
    ''' swallowed, and the Finally block disposes the reader if it is still open.
    ''' </summary>
    Public Function GetCodeSource(ByVal pageURL As String) As String
        Dim w As New WebClient()
        w.Headers.Add("User-Agent", "Mozilla/5.0")
        Dim str As String
        Dim sr As StreamReader = Nothing
        Try
            sr = New StreamReader(w.OpenRead(pageURL), System.Text.Encoding.UTF8)
            str = sr.ReadToEnd()
            sr.Close()
            sr.Dispose()
            sr = Nothing
        Catch ex As Exception
        Finally
            If sr IsNot Nothing Then sr.Dispose()
        End Try


        w.Dispose()
        w = Nothing
        ' Every occurrence of this exact inline style attribute is removed from the returned
        ' markup.
        str = Replace(str, " style=""padding-left:10px;""", "")
        Return str
    End Function

    ''' <summary>
    ''' Uppercases only the first character and leaves the rest unchanged. For example, "forest"
    ''' gives "Forest". Nothing or an empty string gives "".
    ''' </summary>
    Public Function Capitalize(ByVal str As String) As String
        Dim Output As String = ""
        If Not String.IsNullOrEmpty(str) Then
            If str.Length > 1 Then
                Output = str.Substring(0, 1).ToUpper + str.Substring(1)
            ElseIf str.Length = 1 Then
                Output = str.ToUpper()
            End If
        End If
        Return Output
    End Function

End Module
