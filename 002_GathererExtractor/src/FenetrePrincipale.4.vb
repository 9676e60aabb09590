' Handles the main window's language picker, the localized headers of the card grid and its count
' label, a background check for a newer release, and connecting to and disconnecting from the two
' card sources. Connecting runs on BGW_Connect: the worker fetches each source page, marshals
' label and status updates to the UI thread with Me.Invoke, and parses the sets. For the first
' source it then spins on _done, which BGW_Connect_ProgressChanged sets on the UI thread once the
' progress report arrives. The completion handler then maps the gatherer set names in each
' format's setlist and re-enables the menu. The update check follows the same pattern with
' BGW_UpdateSoftware, sharing its result through the Online_* globals.
Imports System.ComponentModel

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Syncs each menu item's check mark from LangueDispo_ToDownload by finding the item's Tag in
    ''' LangueDispo_Abr; items whose Tag is not found (IndexOf gives -1) stay unchecked.
    ''' </summary>
    Private Sub ToolStripSplitButtonLanguage_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonLanguage.DropDownOpening
        Dim i_abr As Integer
        For Each langue In ToolStripSplitButtonLanguage.DropDownItems
            ' Items are late bound, so setting Checked on a separator throws; the catch just skips
            ' that step for it.
            Try
                langue.checked = False
            Catch ex As Exception
                'Separator → no databinding
            End Try

            i_abr = Array.IndexOf(LangueDispo_Abr, langue.tag)
            If i_abr > -1 Then langue.checked = LangueDispo_ToDownload(i_abr)
        Next

    End Sub

    ''' <summary>
    ''' Toggles the clicked language by hand and turns AutoClose off so the drop-down stays open for
    ''' several picks; nothing is saved until LanguageQuit_MouseDown.
    ''' </summary>
    Private Sub Language_MouseDown(ByVal sender As System.Windows.Forms.ToolStripMenuItem, ByVal e As System.Windows.Forms.MouseEventArgs)
        sender.Checked = Not sender.Checked
        ToolStripSplitButtonLanguage.DropDown.AutoClose = False
    End Sub


    ''' <summary>
    ''' Copies every item's check mark back into LangueDispo_ToDownload at the index of its Tag,
    ''' writes that list to file, then lets the drop-down close again.
    ''' </summary>
    Private Sub LanguageQuit_MouseDown(ByVal sender As System.Windows.Forms.ToolStripMenuItem, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i1_abr As Integer
        For Each langue In ToolStripSplitButtonLanguage.DropDownItems
            i1_abr = Array.IndexOf(LangueDispo_Abr, langue.tag)
            If i1_abr > -1 Then LangueDispo_ToDownload(i1_abr) = langue.checked
        Next
        Global_Functions.LanguageToDownload_WriteToFile()
        ToolStripSplitButtonLanguage.DropDown.AutoClose = True
    End Sub


    ''' <summary>
    ''' Every column key used here must exist in DataGrid_Base; the string indexer returns Nothing
    ''' for an unknown key, and setting HeaderText then throws.
    ''' </summary>
    Public Sub Update_header_DataGrid_Base()
        With DataGrid_Base
            .Columns("status").HeaderText = Lbl_LT(8, 1)
            .Columns("id").HeaderText = Lbl_LT(8, 2) ' Identifiant
            .Columns("name").HeaderText = Lbl_LT(8, 3)
            .Columns("set_code").HeaderText = Lbl_LT(8, 4)
            .Columns("type").HeaderText = Lbl_LT(8, 5)
            .Columns("rarity").HeaderText = Lbl_LT(8, 6)
            .Columns("manacost").HeaderText = Lbl_LT(8, 7)
            .Columns("converted_manacost").HeaderText = Lbl_LT(8, 8)
            .Columns("power").HeaderText = Lbl_LT(8, 9)
            .Columns("toughness").HeaderText = Lbl_LT(8, 10)
            .Columns("loyalty").HeaderText = Lbl_LT(8, 11)
            .Columns("ability").HeaderText = Lbl_LT(8, 12)
            .Columns("flavor").HeaderText = Lbl_LT(8, 13)
            .Columns("variation").HeaderText = Lbl_LT(8, 14)
            .Columns("artist").HeaderText = Lbl_LT(8, 15)
            .Columns("number").HeaderText = Lbl_LT(8, 16)
            .Columns("rating").HeaderText = Lbl_LT(8, 17)
            .Columns("ruling").HeaderText = Lbl_LT(8, 18)
            .Columns("color").HeaderText = Lbl_LT(8, 19)
            .Columns("generated_mana").HeaderText = Lbl_LT(8, 20)

            ' The three price columns share one label and differ only by the currency suffix.
            .Columns("pricing_EUR").HeaderText = Lbl_LT(8, 21) & " (EUR)"
            .Columns("pricing_USD").HeaderText = Lbl_LT(8, 21) & " (USD)"
            .Columns("pricing_TIX").HeaderText = Lbl_LT(8, 21) & " (TIX)"

            .Columns("back_id").HeaderText = Lbl_LT(8, 24)
            .Columns("watermark").HeaderText = Lbl_LT(8, 27)
            .Columns("print_number").HeaderText = Lbl_LT(8, 28)
            .Columns("is_original").HeaderText = Lbl_LT(8, 29)
            .Columns("color_identity").HeaderText = Lbl_LT(8, 30)

            ' Starts at 1, so no suffixed column is looked up for the first abbreviation; e.g.
            ' with abbreviations {a, b, c} only name_b and name_c are labelled.
            For i = 1 To LangueDispo_Abr.Length - 1
                .Columns("name_" & LangueDispo_Abr(i)).HeaderText = Lbl_LT(8, 3) & " (" & LangueDispo_Abr(i) & ")"
            Next

            For i = 1 To LangueDispo_Abr.Length - 1
                .Columns("type_" & LangueDispo_Abr(i)).HeaderText = Lbl_LT(8, 5) & " (" & LangueDispo_Abr(i) & ")"
            Next

            For i = 1 To LangueDispo_Abr.Length - 1
                .Columns("ability_" & LangueDispo_Abr(i)).HeaderText = Lbl_LT(8, 12) & " (" & LangueDispo_Abr(i) & ")"
            Next

            For i = 1 To LangueDispo_Abr.Length - 1
                .Columns("flavor_" & LangueDispo_Abr(i)).HeaderText = Lbl_LT(8, 13) & " (" & LangueDispo_Abr(i) & ")"
            Next

            ' The column key uses the format name, but the visible suffix uses the matching format
            ' code at the same index, so both arrays must have the same length and order.
            For i = 0 To AvailableFormatName.Length - 1
                .Columns("legality_" & AvailableFormatName(i)).HeaderText = Lbl_LT(8, 25) & " (" & AvailableFormatCode(i) & ")"
            Next

        End With

    End Sub

    ''' <summary>
    ''' Shows visible grid rows against all rows of the card table; if the table or grid is not
    ''' ready the lookup throws and the label falls back to 0/0.
    ''' </summary>
    Public Sub Update_GroupBox_Base()
        Try
            Lbl_GroupBox_Base.Text = Lbl_LT(0, 4) & " (" & DataGrid_Base.Rows.Count.ToString & " " & Lbl_LT(4, 5) & " " & MasterBaseDataSet.Tables("card").Rows.Count.ToString & ")"
        Catch ex As Exception
            Lbl_GroupBox_Base.Text = Lbl_LT(0, 4) & " (0/0)"
        End Try
    End Sub

    Private Sub ToolStripButton_Connect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Connect.Click
        ' Disabled first so a second click cannot call RunWorkerAsync while BGW_Connect is still
        ' busy.
        ToolStripButton_Connect.Enabled = False
        ProgressBar_Total.Value = 0
        Connect_Sources()
    End Sub
    Private Sub ToolStripButton_Disconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Disconnect.Click
        ToolStripButton_Connect.Enabled = True
        ToolStripButton_Disconnect.Enabled = False
        Disconnect_Sources()
    End Sub

    Private Sub Disconnect_Sources()
        LabelInfo.Text = Lbl_LT(3, 2) & "..."
        ' The For bound is read once, so the row count is fixed before the loop and removing row 0
        ' that many times empties the set table.
        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1
            MasterBaseDataSet.Tables("set").Rows.RemoveAt(0)
        Next
        Update_NbreEdition()
        Lbl_OnlineStatus_gatherer.Status = 0
        Lbl_OnlineStatus_scryfall.Status = 0
        LabelInfo.Text = Lbl_LT(4, 4)
        FichierToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' The menu stays disabled until BGW_UpdateSoftware completes; every branch of the completion
    ''' handler re-enables it, except the one that ends the program.
    ''' </summary>
    Public Sub CheckSoftwareUpdates()
        MenuStrip_FenetrePrincipale.Enabled = False
        LabelInfo.Text = Lbl_LT(10, 15)
        BGW_UpdateSoftware.RunWorkerAsync()
    End Sub

    Private Sub BGW_UpdateSoftware_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGW_UpdateSoftware.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        e.Result = Treatment_Checkupdates(worker, e)
    End Sub

    Private Function Treatment_Checkupdates(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs) As Long
        Dim longueur As Integer
        Dim URL_source As String
        Dim strStartDate As String
        Dim strEndDate As String
        Dim PosStart As Integer
        Dim PosEnd As Integer

        URL_source = CodeSourceDirect(URL_mtgSalvationThread)

        ' Strips double spaces, line feeds, carriage returns and tabs so the markers below match
        ' even when the page wraps them across lines.
        URL_source = Replace(Replace(Replace(Replace(URL_source, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "") ' On supprime tous les retours chariots et les doubles tab

        strStartDate = "<strong>Version: "
        strEndDate = "<br>"
        ' With compare mode 1 (text) the search ignores case. Example: marker at position 1,
        ' length 17, so PosStart = 18; for "1.2.3<br>" PosEnd = 23, giving length 5 and "1.2.3".
        PosStart = InStr(1, URL_source, strStartDate, 1) + Len(strStartDate)
        PosEnd = InStr(PosStart, URL_source, strEndDate, 1)
        longueur = PosEnd - PosStart ' Longueur du reccourci chaine de caractère
        ' When the start marker is missing InStr gives 0, yet PosStart would still be 17, so the
        ' length is forced to 0 to fall back to N/A; a missing end marker gives PosEnd 0 and a
        ' negative length, with the same result.
        If InStr(1, URL_source, strStartDate, 1) = 0 Then longueur = 0

        If longueur > 0 Then
            Online_SoftwareVersion = Mid(URL_source, PosStart, longueur)
        Else
            Online_SoftwareVersion = "N/A"
        End If


        ' The same extraction applied to the release date, which ends at the closing strong tag.
        strStartDate = "Release Date: "
        strEndDate = "</strong><br>"
        PosStart = InStr(1, URL_source, strStartDate, 1) + Len(strStartDate)
        PosEnd = InStr(PosStart, URL_source, strEndDate, 1)
        longueur = PosEnd - PosStart ' Longueur du reccourci chaine de caractère
        If InStr(1, URL_source, strStartDate, 1) = 0 Then longueur = 0
        If longueur > 0 Then
            Online_SoftwareRelease = Mid(URL_source, PosStart, longueur)
        Else
            Online_SoftwareRelease = "N/A"
        End If


        Dim current_date As Double = DateYMDtoDbl(Global_Variables.SoftwareRelease)

        Dim updated_date As Double
        ' N/A is never parsed as a date; 0.0 is used instead.
        If Not Online_SoftwareRelease = "N/A" Then
            updated_date = DateYMDtoDbl(Global_Variables.Online_SoftwareRelease)
        Else
            updated_date = 0.0
        End If

        ' Only a strictly later online release counts as an update; equal dates leave
        ' Online_IsUpdated False.
        If current_date < updated_date Then
            Online_IsUpdated = True
        Else
            Online_IsUpdated = False
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Runs on the UI thread; a worker exception arrives in e.Error and is only shown in the status
    ''' label.
    ''' </summary>
    Private Sub BWkCheckupdates_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BGW_UpdateSoftware.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            LabelInfo.Text = e.Error.Message
            MenuStrip_FenetrePrincipale.Enabled = True
            Exit Sub
        End If
        If Online_IsUpdated Then
            Dim UpdateM As MsgBoxResult = MsgBox(Lbl_LT(10, 11) & vbCr & Lbl_LT(10, 12) & " " & SoftwareVersion & " (" & SoftwareRelease & ")" & vbCr & Lbl_LT(10, 13) & " " & Online_SoftwareVersion & " (" & Online_SoftwareRelease & ")" & vbCr & vbCr & Lbl_LT(10, 14), MsgBoxStyle.OkCancel)
            If UpdateM = MsgBoxResult.Ok Then
                ' Accepting opens the download page and ends the program at once.
                RunUrl(URL_mediafire_archive)
                End
            Else
                LabelInfo.Text = Lbl_LT(4, 1)
                MenuStrip_FenetrePrincipale.Enabled = True
            End If
        Else
            ' The flag chooses between a message box and a quiet status-label message when no
            ' newer release was found.
            If _RequiredBoxSoftwareUptodate Then
                MsgBox(Lbl_LT(10, 10), MsgBoxStyle.Information)
                LabelInfo.Text = Lbl_LT(4, 1)
            Else
                LabelInfo.Text = Lbl_LT(10, 10)
            End If
            MenuStrip_FenetrePrincipale.Enabled = True
        End If

    End Sub

    Private Sub Connect_Sources()

        MenuStrip_FenetrePrincipale.Enabled = False
        BGW_Connect.RunWorkerAsync()
    End Sub

    Private Sub BGW_Connect_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGW_Connect.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        e.Result = Treatment_Connect(worker, e)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so every UI change goes through Me.Invoke. Has_error_code ends
    ''' True only when the page returned text without the maintenance or error markers, and only
    ''' then is the source parsed.
    ''' </summary>
    Private Function Treatment_Connect(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs) As Long
        Dim result As Long = 0
        Dim URL_source As String
        Dim Has_error_code As Boolean

        _n_tache = 1
        _done = False
        Has_error_code = False

        ' ------------- Sources : Gatherer -------------
        Try
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 2) & " (" & URL_gatherer & ")")
            ' The status is set to 1 before fetching, then to 2 when the page is usable or 0 when
            ' it is empty, shows a known error page or throws.
            Me.Invoke(New deleg3(AddressOf Update_Status), 1, URL_gatherer)
            URL_source = Get_Set(URL_gatherer)
            If Not String.IsNullOrWhiteSpace(URL_source) Then
                If InStr(URL_source, "is down for routine server maintenance", CompareMethod.Binary) > 0 Or InStr(URL_source, "errorPageStrings.js", CompareMethod.Binary) > 0 Then
                    Has_error_code = False
                    Me.Invoke(New deleg3(AddressOf Update_Status), 0, URL_gatherer)
                Else
                    Has_error_code = True
                    Me.Invoke(New deleg3(AddressOf Update_Status), 2, URL_gatherer)
                End If
            Else
                Has_error_code = False
                Me.Invoke(New deleg3(AddressOf Update_Status), 0, URL_gatherer)
            End If
        Catch ex As Exception
            Has_error_code = False
            Me.Invoke(New deleg3(AddressOf Update_Status), 0, URL_gatherer)
        End Try
        If Has_error_code Then
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 3))
            Traitement_Set(URL_source, URL_gatherer)
        End If
        ' The progress report makes BGW_Connect_ProgressChanged set _done on the UI thread; the
        ' loop below spins until that happens, so that handler must keep setting _done while
        ' _n_tache is 1.
        worker.ReportProgress(60)
        Do Until _done = True
        Loop

        ' ------------- Sources : Scryfall -------------
        _n_tache = 2
        _done = False
        Has_error_code = False

        ' The portal page only serves as an availability check here: Traitement_Set gets Nothing
        ' for the page and a different URL.
        Try
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 2) & " (" & URL_scryfall_portal & ")")
            Me.Invoke(New deleg3(AddressOf Update_Status), 1, URL_scryfall_portal)
            URL_source = Get_Set(URL_scryfall_portal)
            If Not String.IsNullOrWhiteSpace(URL_source) Then
                If InStr(URL_source, "errorPageStrings.js", CompareMethod.Binary) > 0 Then
                    Has_error_code = False
                    Me.Invoke(New deleg3(AddressOf Update_Status), 0, URL_scryfall_portal)
                Else
                    Has_error_code = True
                    Me.Invoke(New deleg3(AddressOf Update_Status), 2, URL_scryfall_portal)
                End If
            Else
                Has_error_code = False
                Me.Invoke(New deleg3(AddressOf Update_Status), 0, URL_scryfall_portal)
            End If
        Catch ex As Exception   'Page non dispo
            Has_error_code = False
            Me.Invoke(New deleg3(AddressOf Update_Status), 0, URL_scryfall_portal)
        End Try
        If Has_error_code Then
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 3))
            Traitement_Set(Nothing, URL_scryfall)
        End If

        ' Both calls run after both sources, still on the worker thread.
        Check_fully_info()

        Perform_Test_Fully_Handled_Sets()

        ' The result is always 1; the completion handler does not read it.
        result = 1
        Return result
    End Function

    Private Sub BGW_Connect_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGW_Connect.ProgressChanged
        If _n_tache = 1 Or _n_tache = 2 Then
            _done = True ' Sert comme un gestionnaire jusqu'à la fin d'une tâche.
        End If
        ProgressBar_Total.Value = e.ProgressPercentage ' Change la progressbar
    End Sub

    ''' <summary>
    ''' On a worker error the set table is cleared through Disconnect_Sources and the message shown,
    ''' so no partly loaded sets remain.
    ''' </summary>
    Private Sub BWkConnext_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BGW_Connect.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            Disconnect_Sources()
            LabelInfo.Text = e.Error.Message
            MenuStrip_FenetrePrincipale.Enabled = True
            Exit Sub
        End If
        ProgressBar_Total.Value = 100
        Me.Refresh()
        LabelInfo.Text = Lbl_LT(4, 4)

        BGW_Connect.Dispose()

        Options.Update_BDD_Setcode()

        ' Selecting the first row throws when no set was loaded, and the catch ignores that case.
        Try
            DataGridView_Editions.CurrentCell = DataGridView_Editions.Rows(0).Cells(0)
        Catch ex As Exception

        End Try

        Update_NbreEdition()

        'Set name of set in format section with set name from gatherer
        Dim gatherer_set_name() As String
        ' The found index is used as a row index of the set table, so this array must hold one
        ' entry per row in row order. Example: a setlist row whose gatherer name is found at index
        ' 3 gets its set_name from row 3's name.
        gatherer_set_name = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
        Dim i_id As Integer

        For i = 0 To AvailableFormatCode.Length - 1
            For j = 0 To FormatDataSet(i).Tables("setlist_in_format").Rows.Count - 1
                If Not String.IsNullOrEmpty(FormatDataSet(i).Tables("setlist_in_format").Rows(j).Item("set_name_gatherer")) Then
                    i_id = Array.IndexOf(gatherer_set_name, FormatDataSet(i).Tables("setlist_in_format").Rows(j).Item("set_name_gatherer"))
                    If Not i_id = -1 Then
                        FormatDataSet(i).Tables("setlist_in_format").Rows(j).Item("set_name") = MasterBaseDataSet.Tables("set").Rows(i_id).Item("name") 'original
                    End If
                End If
            Next
        Next
        MenuStrip_FenetrePrincipale.Enabled = True

        ' The file menu is enabled only when at least one set was loaded.
        If gatherer_set_name.Length > 0 Then
            FichierToolStripMenuItem.Enabled = True
        End If
        _emergency_open = True
    End Sub

#Region "Method (Fonctions et procedures)"
    ''' <summary>
    ''' Returns the page text from CodeSourceSpecial unchanged; Treatment_Connect inspects that text
    ''' for the error-page markers.
    ''' </summary>
    Private Function Get_Set(ByVal URL As String)
        Dim URL_source As String = ""
        Dim SetRow As DataRow = MasterBaseDataSet.Tables("set").NewRow ' Réinitialise la variable SetRow
        URL_source = CodeSourceSpecial(URL, "")
        Return URL_source
    End Function
#End Region


End Class
