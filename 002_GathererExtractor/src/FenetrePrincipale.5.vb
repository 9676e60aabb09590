' Builds the list of card sets, fetches page text and images over the network, and applies
' background results to the shared MasterBaseDataSet tables and form controls. Downloads run
' asynchronously on a WebClient while the caller spins on the shared _downloaded and _need_rescue
' flags, which DownloadFileCallEnd sets; a non-HTTP failure switches to the WebBrowser_Cote
' control, whose DocumentCompleted handler ends the wait. Row additions and label updates are
' reached through Invoke, so the "set" and "card" tables and the controls are changed on the UI
' thread. Card rows are located either by index or by mapping an ID array onto table positions.
Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

#Region "Module 0 - Version dev uniquement pour la collecte"

    ''' <summary>
    ''' For URL_gatherer, set names come from the options of one select element in the page text,
    ''' followed by a fixed list of extra sets; for URL_scryfall, they come from a local config
    ''' file. Each name becomes a "set" row with selected and fully_handled False and main_source
    ''' equal to URL.
    ''' </summary>
    Private Sub Traitement_Set(Logs As String, URL As String)
        If URL = URL_gatherer Then
            ' Whitespace is stripped so the markers, written without it, can match; each pair of
            ' spaces is removed, so three spaces become one.
            Logs = Replace(Replace(Replace(Replace(Logs, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "")
            Dim d As String = "<p>Card Set:</p><div class=""style-select""><select name=""ctl00$ctl00$MainContent$Content$SearchControls$setAddText"" id=""ctl00_ctl00_MainContent_Content_SearchControls_setAddText""><option value=""""></option>"
            Dim f As String = "</select>"
            ' InStr is 1-based, so debut is the first character after the marker; if the marker is
            ' absent InStr gives 0 and scanning starts at position Len(d).
            Dim debut As Integer = InStr(1, Logs, d, CompareMethod.Text) + Len(d)
            ' Without a closing select, fin is 0 and the loop never runs.
            Dim fin As Integer = InStr(debut, Logs, f, CompareMethod.Text)

            While debut < fin

                'Récupération du code source de l'édition
                d = "<option value="""
                f = "</option>"
                Dim I1 As Integer = InStr(debut, Logs, d, CompareMethod.Text)
                ' Stops once no option is left or the next option lies past the closing select.
                If I1 = 0 OrElse I1 > fin Then Exit While
                Dim I2 As Integer = InStr(I1, Logs, f, CompareMethod.Text)
                I1 = I1 + Len(d)
                ' I1 now points past the opening quote and I2 at the closing option tag, so temp
                ' holds the value and the inner text joined by ">".
                Dim len_temp As Integer = I2 - I1
                Dim temp As String = Mid(Logs, I1, len_temp)
                ' Example: temp = "Foo"">Foo" splits into {"Foo""", "Foo"}, and temp2(1) is the
                ' displayed name.
                Dim temp2() As String = Split(temp, ">")

                ' Promo, Vanguard, Gift Pack and any Guild Kit entries are left out of the set
                ' list.
                If temp2(1) <> "Promo set for Gatherer" _
                    And temp2(1) <> "Vanguard" _
                    And temp2(1) <> "Gift Pack" _
                    And Not temp2(1).StartsWith("Guild Kit") Then

                    Try

                        ' Encoded quotes are restored, e.g. Foo &quot;Bar&quot; becomes Foo "Bar",
                        ' the same form as the fixed names added after the loop.
                        temp2(1) = Replace(temp2(1), "&quot;", Chr(34))
                        temp2(1) = Trim(temp2(1))

                        ' NewRow only creates a row with the table's columns; it joins the table
                        ' when Set_AddRow adds it on the UI thread.
                        Dim TempRow As DataRow = MasterBaseDataSet.Tables("set").NewRow

                        TempRow("name_gatherer") = temp2(1)
                        TempRow("selected") = False
                        TempRow("fully_handled") = False
                        TempRow("main_source") = URL
                        ' Invoke blocks until the row is added; any exception while building the
                        ' row skips only that entry.
                        Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow})

                    Catch ex As Exception

                    End Try
                End If

                ' Equals I2 + 1, so the next search starts just past the start of the closing
                ' option tag.
                debut = I1 + len_temp + 1
            End While

            'Edition spéciales:
            Dim TempRow_special As DataRow = MasterBaseDataSet.Tables("set").NewRow
            ' Fixed set names are appended after the parsed ones in this order, with the same
            ' defaults; doubled quotes inside the literals produce real quote characters.
            TempRow_special("name_gatherer") = "Archenemy ""Schemes"""
            TempRow_special("selected") = False
            TempRow_special("fully_handled") = False
            TempRow_special("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special})

            Dim TempRow_special2 As DataRow = MasterBaseDataSet.Tables("set").NewRow
            TempRow_special2("name_gatherer") = "Planechase ""Planes"""
            TempRow_special2("selected") = False
            TempRow_special2("fully_handled") = False
            TempRow_special2("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special2})

            Dim TempRow_special3 As DataRow = MasterBaseDataSet.Tables("set").NewRow
            TempRow_special3("name_gatherer") = "Planechase 2012 Edition ""Planes"" and ""Phenomena"""
            TempRow_special3("selected") = False
            TempRow_special3("fully_handled") = False
            TempRow_special3("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special3})

            Dim TempRow_special4 As DataRow = MasterBaseDataSet.Tables("set").NewRow
            TempRow_special4("name_gatherer") = "Planechase Anthology ""Planes"" and ""Phenomena"""
            TempRow_special4("selected") = False
            TempRow_special4("fully_handled") = False
            TempRow_special4("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special4})

            Dim TempRow_special5 As DataRow = MasterBaseDataSet.Tables("set").NewRow
            TempRow_special5("name_gatherer") = "Magic: The Gathering—Conspiracy ""Conspiracies"""
            TempRow_special5("selected") = False
            TempRow_special5("fully_handled") = False
            TempRow_special5("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special5})

            Dim TempRow_special6 As DataRow = MasterBaseDataSet.Tables("set").NewRow
            TempRow_special6("name_gatherer") = "Conspiracy: Take the Crown ""Conspiracies"""
            TempRow_special6("selected") = False
            TempRow_special6("fully_handled") = False
            TempRow_special6("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special6})

            Dim TempRow_special7 As DataRow = MasterBaseDataSet.Tables("set").NewRow
            TempRow_special7("name_gatherer") = "Archenemy: Nicol Bolas ""Schemes"""
            TempRow_special7("selected") = False
            TempRow_special7("fully_handled") = False
            TempRow_special7("main_source") = URL
            Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow_special7})

        ElseIf URL = URL_scryfall Then
            ' File number 1 is opened here and released by FileClose below, so no other file may
            ' hold that number in between.
            FileOpen(1, SoftwareDirectory + "/data/AddOn_scryfall_promos.cfg", OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            While Not EOF(1)
                Dim TempRow As DataRow
                Dim textline As String = LineInput(1)
                ' Only lines with exactly one " // " separator are used, and the left side is the
                ' name: "Foo // bar" gives "Foo", while "Foo" or "A // B // C" is skipped.
                Dim textline1() As String = Split(textline, " // ")
                If textline1.Length = 2 Then
                    TempRow = MasterBaseDataSet.Tables("set").NewRow
                    TempRow("name_gatherer") = textline1(0)
                    TempRow("selected") = False
                    TempRow("fully_handled") = False
                    TempRow("main_source") = URL
                    Invoke(New deleg4(AddressOf Set_AddRow), New Object() {TempRow})
                End If
            End While
            FileClose(1)
        End If
    End Sub

#End Region

#Region "Module 4 - Données sources en réseau"


    ''' <summary>
    ''' Reads the whole response as UTF-8. An HTTP error status yields the literal "!! NOT FOUND !!"
    ''' for callers to test, and any other WebException falls back to CodeSourceSpecial with no
    ''' status text.
    ''' </summary>
    Public Function CodeSourceDirect(pageURL As String) As String

        Dim WClient As New System.Net.WebClient
        WClient.Headers.Add("User-Agent", "Mozilla/5.0")

        Try
            Dim objStreamReader As New IO.StreamReader(WClient.OpenRead(pageURL), System.Text.Encoding.UTF8)
            CodeSourceDirect = objStreamReader.ReadToEnd()

            objStreamReader.Close()
            objStreamReader.Dispose()
            objStreamReader = Nothing

        Catch ex As Net.WebException
            If ex.Status = Net.WebExceptionStatus.ProtocolError Then
                CodeSourceDirect = "!! NOT FOUND !!"
            Else
                CodeSourceDirect = CodeSourceSpecial(pageURL, Nothing)
            End If
        End Try

        WClient.Dispose()
        WClient = Nothing

        ' Strips one inline style attribute so later marker searches match; on the fallback path
        ' the text is already stripped and this pass changes nothing.
        CodeSourceDirect = Replace(CodeSourceDirect, " style=""padding-left:10px;""", "")

    End Function

    ''' <summary>
    ''' Downloads the image to a temporary file, loads it into a BitmapFast and deletes the file.
    ''' When the rescue flag is raised, control falls through and the function returns the default
    ''' value of BitmapFast.
    ''' </summary>
    Public Function CodeSourceSpecialPicture(pageURL As String, info As String) As BitmapFast

        Dim WClient As New System.Net.WebClient
        WClient.Headers.Add("User-Agent", "Mozilla/5.0")
        AddHandler WClient.DownloadFileCompleted, AddressOf Me.DownloadFileCallEnd
        AddHandler WClient.DownloadProgressChanged, AddressOf Me.DownloadProgressChanged

        Dim nc As System.Uri
        nc = New System.Uri(pageURL)

        ' Both flags are cleared before starting, because the wait loop reads them and an earlier
        ' call leaves one set.
        _downloaded = False : _need_rescue = False
        WClient.DownloadFileAsync(nc, SoftwareDirectory + "/~tempPics.jpg")
        ' Spins the calling thread until DownloadFileCallEnd reports a finished or HTTP-failed
        ' download (_downloaded) or another failure (_need_rescue).
        While _downloaded = False And _need_rescue = False
        End While
        ' Only _downloaded is cleared; _need_rescue is still needed for the return test below.
        _downloaded = False

        WClient.Dispose()
        WClient = Nothing

        If Not String.IsNullOrWhiteSpace(info) Then
            Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {info})
        End If

        Dim temp As New BitmapFast(1, 1, SoftwareDirectory + "/~tempPics.jpg")

        My.Computer.FileSystem.DeleteFile(SoftwareDirectory + "/~tempPics.jpg")

        If _need_rescue = False Then Return temp

    End Function

    Public Function CodeSourceRescue(pageURL As String, info As String) As String

        ' Invoke returns once navigation has started, not when the page has loaded, hence the wait
        ' loop; Load_WebBrowser_Cote clears the completion flag before Invoke returns, so a stale
        ' True is never read.
        Invoke(New deleg2(AddressOf Load_WebBrowser_Cote), New Object() {pageURL})
        While _completed_WebBrowser_Cote = False
        End While
        Return _HTML_CoteText
    End Function

    Private Sub Load_WebBrowser_Cote(str As String)

        _completed_WebBrowser_Cote = False
        ' Requests the English page, matching the English strings the set parser compares against.
        Dim additionalHeaders As String = "Accept-Language: en-US"
        WebBrowser_Cote.Navigate(New Uri(str), String.Empty, Nothing, additionalHeaders)
    End Sub

    Private Sub WebBrowser_Cote_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser_Cote.DocumentCompleted
        ' The text is stored before the flags are raised, so a waiting thread reads a complete
        ' page. Raising _need_rescue also ends any spin loop still waiting in the download
        ' methods.
        _HTML_CoteText = WebBrowser_Cote.DocumentText
        _completed_WebBrowser_Cote = True
        _need_rescue = True
    End Sub

    ''' <summary>
    ''' Downloads the page to LogsGatherer.txt with browser-like headers, reads it back and deletes
    ''' it; if the download fails for a reason other than an HTTP status, the page is loaded through
    ''' WebBrowser_Cote instead.
    ''' </summary>
    Public Function CodeSourceSpecial(pageURL As String, info As String) As String

        Dim sb As String = ""
        Dim WClient As New System.Net.WebClient
        WClient.Encoding = System.Text.Encoding.UTF8

        ' This is a process-wide setting limited to TLS 1.2 and applies to every later connection,
        ' including CodeSourceDirect.
        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

        WClient.Headers.Add("User-Agent", "Mozilla/5.0 (Windows NT 6.1; Win64; x64; rv:66.0) Gecko/20100101 Firefox/66.0")
        WClient.Headers.Add("Accept-Language", "en-US,en;q=0.5")

        AddHandler WClient.DownloadFileCompleted, AddressOf Me.DownloadFileCallEnd
        AddHandler WClient.DownloadProgressChanged, AddressOf Me.DownloadProgressChanged

        Dim nc As System.Uri
        nc = New System.Uri(pageURL)

        _downloaded = False : _need_rescue = False
        WClient.DownloadFileAsync(nc, SoftwareDirectory + "/LogsGatherer.txt")
        While _downloaded = False And _need_rescue = False
        End While
        ' Clearing _downloaded here leaves _need_rescue to choose between the rescue path and
        ' reading the file.
        _downloaded = False

        WClient.Dispose()
        WClient = Nothing

        If _need_rescue = True Then
            sb = CodeSourceRescue(pageURL, info)
        ElseIf My.Computer.FileSystem.FileExists(SoftwareDirectory + "/LogsGatherer.txt") Then
            ' An HTTP error status writes no file, and the page text stays empty.

            If Not String.IsNullOrWhiteSpace(info) Then
                Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {info})
            End If

            Dim IO_Reader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(SoftwareDirectory + "/LogsGatherer.txt", System.Text.Encoding.UTF8)
            While Not IO_Reader.EndOfStream
                ' ReadLine drops line terminators, so lines are joined directly: "a" CR LF "b"
                ' becomes "ab".
                sb += IO_Reader.ReadLine
            End While
            IO_Reader.Dispose()
            IO_Reader = Nothing

            ' Deleting the file keeps a later call's FileExists test from reading stale content.
            My.Computer.FileSystem.DeleteFile(SoftwareDirectory + "/LogsGatherer.txt")

        End If

        CodeSourceSpecial = sb

        ' Same attribute stripping as in CodeSourceDirect, applied to both the file and rescue
        ' results.
        CodeSourceSpecial = Replace(CodeSourceSpecial, " style=""padding-left:10px;""", "")

    End Function

#Region "DL Progress"

    ''' <summary>
    ''' Resets the progress display, then classifies the outcome: success or an HTTP protocol error
    ''' sets _downloaded, and the caller then checks the file; any other error sets _need_rescue.
    ''' </summary>
    Private Sub DownloadFileCallEnd(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        If Me.InvokeRequired Then
            ' "0" is parsed back with CInt by TraitementChangementDL; False hides the rate label.
            Invoke(New deleg1(AddressOf Me.TraitementChangementDL), New Object() {0.ToString, "", False})
        End If

        If IsNothing(e.Error) = False Then
            ' Note: This does not catch exceptions raised in event handlers.

            Dim WebExceptionLocal As Net.WebException = CType(e.Error, Net.WebException)


            If WebExceptionLocal.Status = Net.WebExceptionStatus.ProtocolError Then
                _downloaded = True
            Else
                _need_rescue = True
            End If

        Else

            _downloaded = True

        End If

    End Sub

    Private Sub DownloadProgressChanged(sender As Object, e As Net.DownloadProgressChangedEventArgs)
        If Me.InvokeRequired Then
            ' Sizes use integer division by 1024: 1536000 of 3072000 bytes shows "1500 Ko",
            ' Lbl_LT(4, 5), then "3000 Ko".
            Invoke(New deleg1(AddressOf Me.TraitementChangementDL), New Object() {e.ProgressPercentage.ToString, e.BytesReceived \ 1024 & " Ko " & Lbl_LT(4, 5) & " " & e.TotalBytesToReceive \ 1024 & " Ko", True})
        End If
    End Sub

    Private Sub TraitementIOStreamReader(str As String)
        LabelInfo.Text = str
    End Sub

    Private Sub WarningInfo_Edition(str As String)
        ' A nonblank text shows the warning strip with the text as its tooltip; a blank or Nothing
        ' text hides it.
        If Not String.IsNullOrWhiteSpace(str) Then
            ToolStripButton_Warning.ToolTipText = str
            ToolStrip_Warning.Visible = True
        Else
            ToolStrip_Warning.Visible = False
        End If
    End Sub

    Private Sub WarningInfo_Cancel(str As String)
        ' Swaps LabelInfo with the cancel label and icon; a blank text restores LabelInfo.
        If Not String.IsNullOrWhiteSpace(str) Then
            Lbl_WarningInfo_Cancel.Text = str
            LabelInfo.Visible = False
            Lbl_WarningInfo_Cancel.Visible = True
            PictureBox_Warning2.Visible = True
        Else
            Lbl_WarningInfo_Cancel.Visible = False
            PictureBox_Warning2.Visible = False
            LabelInfo.Visible = True
        End If
    End Sub


    Private Sub Update_Status(_status As Integer, URL As String)
        ' Only URL_gatherer and URL_scryfall_portal update an indicator; URL_scryfall and other
        ' URLs change nothing.
        If URL = URL_gatherer Then
            Lbl_OnlineStatus_gatherer.Status = _status
        End If
        If URL = URL_scryfall_portal Then
            Lbl_OnlineStatus_scryfall.Status = _status
        End If
    End Sub

    Private Sub TraitementChangementDL(percent As String, str As String, boo As Boolean)
        ProgressBar_Local.Value = CInt(percent)
        Lbl_DownloadRate.Text = str
        Lbl_DownloadRate.Visible = boo
    End Sub

#End Region

#End Region

#Region "Module 8 - Données de sortie"

    Private Sub Update_Legality(ii As Integer, ii2 As Integer, resultat_legality As String, DataIDToTreat() As String, DataID() As String, i_format As Integer)
        ' The range is inclusive, so ii2 + 1 entries change: ii = 4, ii2 = 2 updates entries 4, 5
        ' and 6. Array.IndexOf turns each ID into a row index, so DataID must follow the row order
        ' of the card table.
        For i As Integer = ii To ii + ii2
            Dim temp As Integer = Array.IndexOf(DataID, DataIDToTreat(i))
            MasterBaseDataSet.Tables("card").Rows(temp).Item("legality_" + AvailableFormatName(i_format)) = resultat_legality
        Next
    End Sub

    Private Sub Update_CountOriginal(ii As Integer, ii2 As Integer, resultat_ii_count As Integer, DataIDToTreat() As String, DataID() As String, ii_original As Integer)
        ' Every entry in the range gets the count and is_original False; then only the entry whose
        ' index in DataIDToTreat equals ii_original is set True, and none is if ii_original lies
        ' outside the range.
        For i As Integer = ii To ii + ii2
            Dim temp As Integer = Array.IndexOf(DataID, DataIDToTreat(i))
            MasterBaseDataSet.Tables("card").Rows(temp).Item("print_number") = resultat_ii_count
            MasterBaseDataSet.Tables("card").Rows(temp).Item("is_original") = False
            If i = ii_original Then
                MasterBaseDataSet.Tables("card").Rows(temp).Item("is_original") = True
            End If
        Next
    End Sub

    Private Sub Update_NbreEdition()
        ' The resize handler is called in both branches so the layout follows the GroupBox
        ' visibility change.
        If MasterBaseDataSet.Tables("set").Rows.Count > 0 Then
            Update_header_sets()
            GroupBox_Sets.Visible = True
            FenetrePrincipale_Resize(Nothing, Nothing)
            ToolStripButton_Disconnect.Enabled = True
            ToolStripButton_Connect.Enabled = False
        Else
            GroupBox_Sets.Visible = False
            FenetrePrincipale_Resize(Nothing, Nothing)
            ToolStripButton_Disconnect.Enabled = False
            ToolStripButton_Connect.Enabled = True
        End If
    End Sub

    Private Sub Set_AddRow(TempRow As DataRow)
        ' Rows whose name is DBNull or blank are dropped here, so the callers above add rows
        ' without checking the name.
        If Not IsDBNull(TempRow.Item("name_gatherer")) Then
            If Not String.IsNullOrWhiteSpace(CStr(TempRow.Item("name_gatherer"))) Then
                MasterBaseDataSet.Tables("set").Rows.Add(TempRow)
            End If
        End If
    End Sub


    Private Sub AllowCancellation(boo As Boolean)
        ToolStripButton_Abort.Enabled = boo
    End Sub

    Private Sub Add_Card(TempRow As DataRow)
        MasterBaseDataSet.Tables("card").Rows.Add(TempRow)
        ' The summary is refreshed only while the grid is bound; SuspendLayoutDataGrid_Base
        ' unbinds it during bulk work.
        If Not IsNothing(DataGrid_Base.DataSource) Then
            Update_GroupBox_Base()
        End If
    End Sub

    Private Sub Update_DataSetRow(i_row As Integer, TempRow As DataRow)
        MasterBaseDataSet.Tables("card").Rows(i_row).BeginEdit()
        ' Columns are copied by position, so TempRow must have the card table's column order, e.g.
        ' a row from its NewRow; BeginEdit and EndEdit group the changes into one edit.
        For i As Integer = 0 To MasterBaseDataSet.Tables("card").Columns.Count - 1
            MasterBaseDataSet.Tables("card").Rows(i_row).Item(i) = TempRow.Item(i)
        Next i
        MasterBaseDataSet.Tables("card").Rows(i_row).EndEdit()

        Update_GroupBox_Base()
    End Sub

    ''' <summary>
    ''' Only the three price columns are copied; every other column keeps its value.
    ''' </summary>
    Private Sub Update_DataSetRowPrice(i_row As Integer, TempRow As DataRow)
        MasterBaseDataSet.Tables("card").Rows(i_row).BeginEdit()
        MasterBaseDataSet.Tables("card").Rows(i_row).Item("pricing_EUR") = TempRow.Item("pricing_EUR")
        MasterBaseDataSet.Tables("card").Rows(i_row).Item("pricing_USD") = TempRow.Item("pricing_USD")
        MasterBaseDataSet.Tables("card").Rows(i_row).Item("pricing_TIX") = TempRow.Item("pricing_TIX")
        MasterBaseDataSet.Tables("card").Rows(i_row).EndEdit()

        Update_GroupBox_Base()
    End Sub

    Private Sub Update_DataSetRowHarmonize(i_row As Integer, TempRow As DataRow, item_list() As String)
        MasterBaseDataSet.Tables("card").Rows(i_row).BeginEdit()
        ' Only the columns named in item_list are copied.
        For Each item As String In item_list
            MasterBaseDataSet.Tables("card").Rows(i_row).Item(item) = TempRow.Item(item)
        Next

        MasterBaseDataSet.Tables("card").Rows(i_row).EndEdit()

        Update_GroupBox_Base()
    End Sub

    Private Sub SuspendLayoutDataGrid_Base(ByVal boo As Boolean)
        ' True stops repainting and unbinds the grid for bulk table edits; False rebinds and
        ' unlocks with 0, so calls must come in pairs.
        If boo Then
            LockWindowUpdate(DataGrid_Base.Handle.ToInt32)
            DataGrid_Base.DataSource = Nothing
        Else
            DataGrid_Base.DataSource = MasterBaseDataSet.Tables("card")
            LockWindowUpdate(0)
        End If
    End Sub

    Private Sub UpdateProgressBar_Total(ByVal valeur As Double)

        ' The value is floored and capped at 100: 57.8 shows 57 and 130 shows 100.
        ProgressBar_Total.Value = Math.Min(Convert.ToInt32(Math.Floor(valeur)), 100)

        If valeur = 0 Then
            t_d = 0
            Lbl_Data_Remain.Visible = False
        ElseIf BWkMAJ.IsBusy Then
            Lbl_Data_Remain.Visible = Not Lbl_Data_Remain.Visible
            ' The remaining-time estimate scales t_c by the share still to do: t_c = 120 and
            ' valeur = 25 give 120 × 3 = 360, capped at the Int32 maximum. Each call while BWkMAJ
            ' runs also toggles the label's visibility.
            t_d = CInt(Math.Min(t_c * ((100 / valeur) - 1), 2147483647))
        End If
    End Sub

    Private Sub Update_Lbl_Data_Ed(str As Object)
        ' The parameter is typed Object because it can be a DBNull taken from a data row; the
        ' count labels go back to the same placeholder as in Reset_Lbl_Data.
        If Not IsDBNull(str) Then
            Lbl_Data_Ed.Text = CStr(str)
        Else
            Lbl_Data_Ed.Text = "   "
        End If
        Lbl_Data_Number.Text = Chr(151)
        Lbl_Data_Handled.Text = Chr(151)
    End Sub

    Private Sub Update_Lbl_Data_Number(entier As Integer)
        Lbl_Data_Number.Text = entier.ToString
    End Sub

    Private Sub Update_Lbl_Data_Handled(entier As Integer)
        Lbl_Data_Handled.Text = entier.ToString
        Update_GroupBox_Base()
    End Sub

    Private Sub Reset_Lbl_Data()
        Lbl_Data_Ed.Text = Chr(151) : Lbl_Data_Number.Text = Chr(151) : Lbl_Data_Handled.Text = Chr(151)
    End Sub

    Private Sub DataGrid_Base_Invalidate()
        ' Only repaints and refreshes the summary when the filter combo is not on its first entry.
        If ToolStripComboBox_Filter.SelectedIndex <> 0 Then 'Comboxfilter sélectionné
            DataGrid_Base.Invalidate()
            Update_GroupBox_Base()
        End If
    End Sub

#End Region

#Region "Pour autosave"

    Private Sub Temporary_Save_Base()

        ' _saved is set only after Sauvegarde_BDD returns, so an exception there leaves the flag
        ' unchanged.
        Sauvegarde_BDD(_temporary_path)
        _saved = True

    End Sub

#End Region

    Private Sub Set_Status(ii As Integer, status As String)

        ' ii is a position in the card table's Rows collection, not an ID.
        MasterBaseDataSet.Tables("card").Rows(ii).Item("status") = status

    End Sub

End Class
