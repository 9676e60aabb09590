''' <summary>Dialogs opened from the main window, and the data folder put back after a test.</summary>
Module LocalJobs
    ''' <summary>
    ''' This is the program's data folder, where its settings, language, format and config files are
    ''' kept. Snapshot, Restore and Setting all work under it.
    ''' </summary>
    Public ReadOnly DataDir As String = Path.Combine(ProgramRun.Dir, "data")

    ''' <summary>Clicks the item that opens a modal dialog and returns the dialog once shown.</summary>
    Public Function Open(Of T As Form)(item As ToolStripItem) As T
        ' The click is sent first. Shown then polls for the dialog the click opened.
        ProgramRun.Click(item)
        Return Shown(Of T)()
    End Function

    Public Function Shown(Of T As Form)() As T
        Dim f As T = Nothing
        ' This polls for up to 30 until a visible, created form of type T exists. f is captured by
        ' the lambda, so the form found is the one returned.
        ProgramRun.WaitUntil(Function()
                                 f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x.Created)
                                 Return f IsNot Nothing
                             End Function, 30)
        Return f
    End Function

    ''' <summary>Presses a dialog button without waiting for what it starts (a message box, a nested dialog).</summary>
    Public Sub Press(b As Button)
        ' The click is posted through the main form with BeginInvoke. The test thread is then
        ' never blocked by whatever modal dialog the click opens.
        ProgramRun.Form.BeginInvoke(New Action(AddressOf b.PerformClick))
    End Sub

    ''' <summary>Whether the whole of a control lies inside its window's client area.</summary>
    Public Function InsideWindow(c As Control) As Boolean
        ' The control's bounds are given in its parent's coordinates. They are mapped to screen
        ' coordinates, then to the form's client coordinates, and must fit wholly in the client
        ' rectangle. For example, a 75×23 button at client (300,400) in a 350×420 area fails,
        ' because its right edge at 375 is beyond 350.
        Return ProgramRun.OnUI(Function() c.FindForm().ClientRectangle.Contains(c.FindForm().RectangleToClient(c.Parent.RectangleToScreen(c.Bounds))))
    End Function

    ''' <summary>
    ''' Toolbar and menu items are clicked through ProgramRun.Click, not by a posted PerformClick as
    ''' buttons are.
    ''' </summary>
    Public Sub Press(item As ToolStripItem)
        ProgramRun.Click(item)
    End Sub

    ''' <summary>Raises a protected On... event method of a control as the user's mouse would.</summary>
    Public Sub Raise(target As Object, method As String, args As EventArgs)
        ' The method is looked up by name alone. So it must have a single non-public instance
        ' overload, or GetMethod throws AmbiguousMatchException. The call is made on the UI thread
        ' through OnUI.
        ProgramRun.OnUI(Sub() target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args}))
    End Sub

    ''' <summary>Waits until the dialog is gone: Mono hides it first and, while its window unmaps, runs queued calls before ShowDialog returns.</summary>
    Public Sub Closed(f As Form)
        ' Waiting for the handle to be destroyed as well as for the dialog to be hidden covers the
        ' whole unmap. Checking only Visible would return too early. The wait allows up to 60.
        ProgramRun.WaitUntil(Function() Not f.Visible AndAlso Not f.IsHandleCreated, 60)
    End Sub

    ''' <summary>Every file under data (the autosave left out), to be put back with Restore.</summary>
    Public Function Snapshot() As Dictionary(Of String, Byte())
        ' The snapshot is keyed by full path and holds each file's bytes in memory. This lets
        ' Restore write every file back exactly.
        Return Files().ToDictionary(Function(p) p, Function(p) File.ReadAllBytes(p))
    End Function

    Public Sub Restore(saved As Dictionary(Of String, Byte()))
        ' Files created during the test are not in the snapshot, so they are deleted first. Then
        ' every snapshotted file is rewritten, which brings back both changed and deleted files.
        ' Folders created during the test remain.
        For Each p In Files().Where(Function(x) Not saved.ContainsKey(x))
            File.Delete(p)
        Next
        For Each kv In saved
            File.WriteAllBytes(kv.Key, kv.Value)
        Next
    End Sub

    Private Function Files() As String()
        ' The autosave copy is left out of both Snapshot and the deleting step of Restore.
        ' Restoring therefore never rolls it back or removes it.
        Return Directory.GetFiles(DataDir, "*", SearchOption.AllDirectories).Where(Function(p) Not p.EndsWith("~temp_BDD.csv")).ToArray()
    End Function

    Public Function Setting(name As String) As String
        Dim p = Path.Combine(DataDir, "settings", name & ".cfg")
        ' Only the first line of a settings file is read as its value. Nothing is returned when
        ' the file is missing, as it is after Restore Defaults deletes the settings.
        Return If(File.Exists(p), File.ReadAllLines(p)(0), Nothing)
    End Function

    Public Function Sets() As DataRow()
        ' The rows are copied to an array on the UI thread. The test thread can then enumerate
        ' them even if the table changes later.
        Return ProgramRun.OnUI(Function() ProgramRun.Form.MasterBaseDataSet.Tables("set").Rows.Cast(Of DataRow).ToArray())
    End Function

    ''' <summary>Full card data of every set, loaded again when a test before removed cards.</summary>
    Public Sub HaveCards()
        ' Everything is downloaded when there are no cards, or when any set other than the tokens
        ' set is not fully handled. The tokens set is left out of the check, so its state alone
        ' never forces a download.
        If ProgramRun.Cards().Length = 0 OrElse Not Sets().Where(Function(s) s("name_gatherer") <> "Ember Tides Tokens").All(Function(s) s("fully_handled")) Then
            ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        End If
    End Sub

    ''' <summary>Runs an Actions-menu task that asks OK/Cancel first, as the user opens the menu and answers OK.</summary>
    Public Sub RunAskingTask(item As ToolStripMenuItem)
        Dim f = ProgramRun.Form
        ProgramRun.OnUI(Sub()
                            ' Opening and closing the Actions menu is what sets which of its items
                            ' are enabled. The next line checks the item against that state.
                            f.ActionsToolStripMenuItem.ShowDropDown()
                            f.ActionsToolStripMenuItem.HideDropDown()
                        End Sub)
        Assert.True(ProgramRun.OnUI(Function() item.Enabled))
        Dim ended = False
        ' The handler marks the background worker's completion. It is added before the click, so a
        ' task that finishes quickly is not missed.
        Dim count As RunWorkerCompletedEventHandler = Sub(s, e) ended = True
        ProgramRun.OnUI(Sub() AddHandler f.BWkMAJ.RunWorkerCompleted, count)
        ProgramRun.Click(item)
        ' The task's OK/Cancel question is answered OK. Any other answer would leave the worker
        ' idle, and the wait below would time out.
        ProgramRun.AnswerMessageBox(DialogResult.OK)
        ' The wait requires both the completed event and the menu strip being enabled again. This
        ' way the task's UI cleanup has also finished. The wait allows up to 300.
        ProgramRun.WaitUntil(Function() ended AndAlso f.MenuStrip_FenetrePrincipale.Enabled, 300)
        ' The handler is removed so that later runs of the same worker no longer set this test's
        ' captured flag.
        ProgramRun.OnUI(Sub() RemoveHandler f.BWkMAJ.RunWorkerCompleted, count)
    End Sub
End Module

<Collection("program")>
Public Class LocalJobTests
    Public Sub New(run As ProgramRun)
    End Sub

    ''' <summary>
    ''' The field holds the one shared program window; every test instance reads the same form.
    ''' </summary>
    Private ReadOnly f As FenetrePrincipale = ProgramRun.Form

    <Fact>
    Public Sub OptionsShowsEveryPageAndOkWritesAndAppliesTheSettings()
        ProgramRun.Connect()
        ' The data folder is snapshotted before Options opens, because OK writes settings and
        ' export files that Finally must roll back.
        Dim saved = Snapshot()
        Try
            Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
            Dim pages = ProgramRun.OnUI(Function()
                                            Dim shown As New List(Of String)
                                            ' Selecting each row of the options list (column 2)
                                            ' switches the shown panel. The names of the visible
                                            ' panel_ group boxes are recorded for each row, so
                                            ' each row must show exactly one panel, in the order
                                            ' asserted below.
                                            For r = 0 To o.DataGridView_Options.RowCount - 1
                                                o.DataGridView_Options.CurrentCell = o.DataGridView_Options(2, r)
                                                shown.Add(String.Join(",", o.Controls.OfType(Of GroupBox).Where(Function(p) p.Name.StartsWith("panel_") AndAlso p.Visible).Select(Function(p) p.Name)))
                                            Next
                                            ' Official set codes are chosen before OK. The
                                            ' settings file and the editions grid columns are
                                            ' checked for this afterwards.
                                            o.RadioButton_Official.Checked = True
                                            Return shown
                                        End Function)
            Assert.Equal({"panel_general", "panel_database", "panel_packaging", "panel_scans", "panel_export", "panel_legality"}, pages)
            Press(o.Button_OK)
            Closed(o)
            Assert.Equal("True", Setting("SetCodeDispOfficial"))
            ' These are the files that OK must leave in the data folder. Some paths lie under
            ' settings, others directly in data.
            For Each name In {"settings/SQL_export_sets.cfg", "settings/SQL_export_cards2.cfg", "settings/XML_export_sets.cfg", "settings/XML_export_cards2.cfg", "settings/excel_export_cards2.cfg", "Card_SplitReplacement.cfg", "BoosterPacks.cfg"}
                Assert.True(File.Exists(Path.Combine(DataDir, name)), name)
            Next
            ' Saving the options rewrites the Open format's name file, where each set name is
            ' stored as CDATA.
            Assert.Contains("<![CDATA[Azure Dawn]]>", File.ReadAllText(Path.Combine(DataDir, "formats", "name", "open.xml")))
            ' With official codes chosen, the editions grid shows code_official and hides code.
            Assert.True(ProgramRun.OnUI(Function() f.DataGridView_Editions.Columns("code_official").Visible AndAlso Not f.DataGridView_Editions.Columns("code").Visible))
        Finally
            ProgramRun.OnUI(Sub()
                                ' Restore only rewrites files. The in-memory option is therefore
                                ' reset, and Update_BDD_Setcode is run, so that later tests see
                                ' the editions grid with its usual set codes.
                                Options_SetCodeDispOfficial.Value = False
                                Gatherer_Extractor.My.MyProject.Forms.Options.Update_BDD_Setcode()
                            End Sub)
            Restore(saved)
        End Try
    End Sub

    <Fact>
    Public Sub RestoreDefaultsAsksThenPutsBackTheOptionsAndDeletesTheSettingsFiles()
        HaveCards()
        Dim saved = Snapshot()
        ' adept is a function, not a value, so each call reads card 1001's ability as it is at
        ' that moment.
        Dim adept = Function() CStr(ProgramRun.Cards().First(Function(c) c("id") = "1001")("ability"))
        Try
            Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
            ' The line-break text is set to "<br>". On OK it is applied to the card texts, which
            ' the next assert checks on card 1001.
            ProgramRun.OnUI(Sub() o.TextBox_SautLigne.Text = "<br>")
            Press(o.Button_OK)
            Closed(o)
            Assert.Contains("<br>", adept())
            ProgramRun.OnUI(Sub()
                                ' These options are changed directly in memory, not through the
                                ' dialog, to show that Restore Default resets values it did not
                                ' set itself.
                                Options_IncludeE.Value = True
                                Options_CSVSeparator.Value = ";"
                            End Sub)
            o = Open(Of Options)(f.OptionsToolStripMenuItem)
            Press(o.Button_RestoreDefault)
            ' Answering No must leave the dialog open and the in-memory option unchanged.
            ProgramRun.AnswerMessageBox(DialogResult.No)
            Assert.True(ProgramRun.OnUI(Function() o.Visible AndAlso Options_IncludeE.Value))
            Press(o.Button_RestoreDefault)
            ' Answering Yes must reset the options, close the dialog and delete every .cfg file
            ' under settings. The asserts that follow check each of these effects.
            ProgramRun.AnswerMessageBox(DialogResult.Yes)
            Closed(o)
            Assert.False(Options_IncludeE.Value)
            Assert.Equal("||", Options_CSVSeparator.Value)
            ' After the reset, the card's ability holds the default line-break text, which
            ' contains £, in place of "<br>".
            Assert.Contains("£", adept())
            Assert.DoesNotContain("<br>", adept())
            Assert.Empty(Directory.GetFiles(Path.Combine(DataDir, "settings"), "*.cfg"))
        Finally
            Restore(saved)
        End Try
    End Sub

    <Fact>
    Public Sub StatusDisplayTurnedBackOnWorksTheStatusesOutAgain()
        HaveCards()
        Dim saved = Snapshot()
        Try
            ' Status display is first turned off, then turned on again, with full-name scan
            ' folders chosen each time. After the second OK, no card may keep the status "-1".
            For Each showStatus In {False, True}
                Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
                ProgramRun.OnUI(Sub()
                                    o.CheckBox_ShowStatus.Checked = showStatus
                                    o.RadioButton_Fullname.Checked = True
                                End Sub)
                Press(o.Button_OK)
                Closed(o)
            Next
            Assert.DoesNotContain("-1", ProgramRun.Cards().Select(Function(c) CStr(c("status"))))
        Finally
            ' The test chose Fullname scan folders. The in-memory value is set back to Code,
            ' because Restore only fixes files.
            ProgramRun.OnUI(Sub() Options_Scan_SubDirType.Value = "Code")
            Restore(saved)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsLanguageMenuTicksTwoDownloadLanguagesAndQuitWritesTheChoice()
        Dim saved = Snapshot()
        Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
        Try
            ' Ticking FR and DE in the split button's menu writes each language as a "CODE//True"
            ' line in LanguageToDownload.cfg. The drop-down must then be closed.
            WebJobs.ToggleDownloadLanguage(o.ToolStripSplitButtonLangue, "FR", "DE")
            Dim lines = File.ReadAllLines(Path.Combine(DataDir, "settings", "LanguageToDownload.cfg"))
            Assert.Contains("FR//True", lines)
            Assert.Contains("DE//True", lines)
            Assert.False(ProgramRun.OnUI(Function() o.ToolStripSplitButtonLangue.DropDown.Visible))
            WebJobs.ToggleDownloadLanguage(o.ToolStripSplitButtonLangue, "FR", "DE")
            ' A second toggle unticks the languages. This is checked in the global flag array, at
            ' the index of "FR" in LangueDispo_Abr.
            Assert.False(LangueDispo_ToDownload(Array.IndexOf(LangueDispo_Abr, "FR")))
        Finally
            ProgramRun.OnUI(Sub() o.Close())
            Restore(saved)
        End Try
    End Sub

    <Fact>
    Public Sub ChosenSoftwareLanguageShowsItsFlagAndOkReloadsTheTexts()
        Dim saved = Snapshot()
        ' A test language file is built from EN.lang. Its first line is set to give the language's
        ' name and code, "Testish//TT". The line holding "File" is changed to "Fyle", so the menu
        ' text shows which file is loaded.
        Dim lines = File.ReadAllLines(Path.Combine(DataDir, "language", "EN.lang"))
        Dim fileLine = Array.IndexOf(lines, "File")
        lines(0) = "Testish//TT"
        lines(fileLine) = "Fyle"
        File.WriteAllLines(Path.Combine(DataDir, "language", "TT.lang"), lines)
        Try
            ' Load_LT reads the language folder again, so that Testish appears in the Options
            ' language list.
            ProgramRun.OnUI(Sub() Load_LT())
            Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
            ' The pixel at (8,6) stands for the whole flag image. Comparing it with the same pixel
            ' of a resource image tells which flag is shown.
            Dim flag = Function() ProgramRun.OnUI(Function() CType(o.PictureBox_lang.Image, Bitmap).GetPixel(8, 6))
            Assert.Equal("English", ProgramRun.OnUI(Function() o.ComboBox_LangLogiciel.SelectedItem))
            Assert.Equal(Gatherer_Extractor.My.Resources.lang_EN.GetPixel(8, 6), flag())
            ProgramRun.OnUI(Sub() o.ComboBox_LangLogiciel.SelectedItem = "Testish")
            ' A language with no flag image of its own shows the unknown-language flag.
            Assert.Equal(Gatherer_Extractor.My.Resources.lang_UNKNOWN.GetPixel(8, 6), flag())
            Press(o.Button_OK)
            Closed(o)
            ' OK reloads the texts from TT.lang, so the File menu reads "Fyle". The chosen code is
            ' written to SoftwareChosenAbrLanguage.
            Assert.Equal("Fyle", ProgramRun.OnUI(Function() f.FichierToolStripMenuItem.Text))
            Assert.Equal("TT", Setting("SoftwareChosenAbrLanguage"))
        Finally
            Restore(saved)
            ' TT.lang was written after the snapshot, so Restore has already deleted it.
            ' File.Delete does not fail on a missing file.
            File.Delete(Path.Combine(DataDir, "language", "TT.lang"))
            ' The texts are loaded again once the files are back, so the menu returns to English.
            ' The assert after Finally checks this.
            ProgramRun.OnUI(Sub() Load_LT())
        End Try
        Assert.Equal("File", ProgramRun.OnUI(Function() f.FichierToolStripMenuItem.Text))
    End Sub

    <Fact>
    Public Sub SetGridClicksAndSelectMenusSetTheFlagsAndTheRowColours()
        ProgramRun.Connect()
        ' These are the three sets of the stub data. chosen() keeps only these sets and returns
        ' their names sorted.
        Dim stubSets = {"Azure Dawn", "Ember Tides", "Promo Sparks"}
        Dim chosen = Function() Sets().Where(Function(s) s("selected") AndAlso stubSets.Contains(s("name_gatherer"))).Select(Function(s) CStr(s("name_gatherer"))).OrderBy(Function(n) n).ToArray()
        Dim ember = Sets().First(Function(s) s("name_gatherer") = "Ember Tides")
        Dim promo = Sets().First(Function(s) s("name_gatherer") = "Promo Sparks")
        ' fully_handled is saved for every set by position. Finally puts the values back by the
        ' same index.
        Dim handled = Sets().Select(Function(s) s("fully_handled")).ToArray()
        Try
            ProgramRun.OnUI(Sub()
                                For Each s In Sets()
                                    ' Only Ember Tides is marked downloaded, and only Promo Sparks
                                    ' is marked not fully informed. This gives each Select menu a
                                    ' different subset to pick.
                                    s("fully_handled") = s Is ember
                                Next
                                promo("fully_info") = False
                            End Sub)
            ProgramRun.Click(f.SelectNoneToolStripMenuItem)
            Assert.Empty(chosen())
            ProgramRun.Click(f.SelectPromotionalToolStripMenuItem)
            Assert.Equal({"Promo Sparks"}, chosen())
            ProgramRun.Click(f.SelectNotPromotionalToolStripMenuItem)
            Assert.Equal({"Azure Dawn", "Ember Tides"}, chosen())
            ProgramRun.Click(f.SelectDownloadedToolStripMenuItem)
            Assert.Equal({"Ember Tides"}, chosen())
            ProgramRun.Click(f.SelectNotDownloadedToolStripMenuItem)
            Assert.Equal({"Azure Dawn", "Promo Sparks"}, chosen())
            ProgramRun.Click(f.SelectAllToolStripMenuItem)
            ' stubSets is already in alphabetical order, so it can be compared directly with the
            ' sorted chosen().
            Assert.Equal(stubSets, chosen())

            Dim g = f.DataGridView_Editions
            Dim row = ProgramRun.OnUI(Function() g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("name_gatherer").Value = "Azure Dawn").Index)
            Dim nameCol = ProgramRun.OnUI(Function() g.Columns("name").Index)
            Dim tickCol = ProgramRun.OnUI(Function() g.Columns("selected").Index)
            Dim mouse = New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
            ' A mouse down and up on the name cell unselects the set. The same click on the tick
            ' column selects it again.
            Raise(g, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(nameCol, row, 5, 5, mouse))
            Raise(g, "OnCellMouseUp", New DataGridViewCellMouseEventArgs(nameCol, row, 5, 5, mouse))
            Assert.DoesNotContain("Azure Dawn", chosen())
            Raise(g, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(tickCol, row, 5, 5, mouse))
            Raise(g, "OnCellMouseUp", New DataGridViewCellMouseEventArgs(tickCol, row, 5, 5, mouse))
            Assert.Contains("Azure Dawn", chosen())
            ' The sets group box title starts with the total number of sets.
            Assert.StartsWith("Sets (" & Sets().Length & " ", ProgramRun.OnUI(Function() f.GroupBox_Sets.Text))

            Dim colours = ProgramRun.OnUI(Function()
                                              ' Refresh paints the grid, which sets the row back
                                              ' colours before they are read. Downloaded sets are
                                              ' light green, not fully informed sets are light
                                              ' red, and other sets keep the default colour.
                                              g.Refresh()
                                              Return g.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("name_gatherer").Value), Function(r) r.DefaultCellStyle.BackColor.ToArgb())
                                          End Function)
            Assert.Equal(LightVert.ToArgb(), colours("Ember Tides"))
            Assert.Equal(LightRouge.ToArgb(), colours("Promo Sparks"))
            Assert.Equal(DefaultControlWindowColor.ToArgb(), colours("Azure Dawn"))
        Finally
            ProgramRun.OnUI(Sub()
                                For i = 0 To handled.Length - 1
                                    Sets()(i)("fully_handled") = handled(i)
                                Next
                                ' Promo Sparks is marked fully informed again, undoing the change
                                ' made at the start of the test.
                                promo("fully_info") = True
                            End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub RemoveSetThenRemoveAllTakeTheCardsAwayAndUnmarkTheSets()
        HaveCards()
        ProgramRun.OnUI(Sub()
                            ' Opening and closing the Delete drop-down sets its items before
                            ' Remove Set is clicked.
                            f.ToolStripSplitButton_Delete.ShowDropDown()
                            f.ToolStripSplitButton_Delete.HideDropDown()
                        End Sub)
        Dim d = Open(Of SetToDelete)(f.ToolStripButton_Remove_Set)
        Assert.True(InsideWindow(d.Button_OK))
        ' Sets are listed as "[code] name".
        ProgramRun.OnUI(Sub() d.ListBox_Ed.SelectedItem = "[EMT] Ember Tides")
        Press(d.Button_OK)
        Closed(d)
        Assert.DoesNotContain(ProgramRun.Cards(), Function(c) c("set") = "Ember Tides")
        Assert.Contains(ProgramRun.Cards(), Function(c) c("set") = "Azure Dawn")
        ' Removing a set's cards clears that set's fully_handled flag. The set that is kept stays
        ' marked.
        Assert.False(Sets().First(Function(s) s("name_gatherer") = "Ember Tides")("fully_handled"))
        Assert.True(Sets().First(Function(s) s("name_gatherer") = "Azure Dawn")("fully_handled"))

        d = Open(Of SetToDelete)(f.ToolStripButton_Remove_Set)
        ProgramRun.OnUI(Sub()
                            ' Every listed set is selected, so one OK removes all remaining cards.
                            For i = 0 To d.ListBox_Ed.Items.Count - 1
                                d.ListBox_Ed.SetSelected(i, True)
                            Next
                        End Sub)
        Press(d.Button_OK)
        Closed(d)
        ' The card grid is refreshed before the card rows are read.
        ProgramRun.OnUI(Sub() f.DataGrid_Base.Refresh())
        Assert.Empty(ProgramRun.Cards())
        Assert.False(Sets().First(Function(s) s("name_gatherer") = "Azure Dawn")("fully_handled"))

        ' A normal download brings cards back. Remove All must then empty the card table and
        ' unmark every set.
        ProgramRun.RunTask(f.DownloadToolStripMenuItem)
        ProgramRun.Click(f.ToolStripButton_Remove_All)
        Assert.Empty(ProgramRun.Cards())
        Assert.DoesNotContain(Sets(), Function(s) s("fully_handled"))
    End Sub

    <Fact>
    Public Sub CardGridFiltersSortsAndPreviewsTheSelectedCardScan()
        HaveCards()
        Dim view = Function() ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("card").DefaultView)
        Dim g = f.DataGrid_Base
        ' With the stub data, filter index 1 matches no card. Index 0 shows every card.
        ProgramRun.OnUI(Sub() f.ToolStripComboBox_Filter.SelectedIndex = 1)
        Assert.Equal(0, ProgramRun.OnUI(Function() g.RowCount))
        ProgramRun.OnUI(Sub() f.ToolStripComboBox_Filter.SelectedIndex = 0)
        Assert.Equal(ProgramRun.Cards().Length, ProgramRun.OnUI(Function() g.RowCount))

        Dim numberCol = ProgramRun.OnUI(Function() g.Columns("number").Index)
        ' A row index of -1 addresses the column header.
        Dim header = New DataGridViewCellMouseEventArgs(numberCol, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(g, "OnColumnHeaderMouseClick", header)
        ' Sorting by number uses the number_int column, so card numbers sort as numbers. A second
        ' click on the header reverses the order.
        Assert.Equal("number_int ASC", view().Sort)
        Raise(g, "OnColumnHeaderMouseClick", header)
        Assert.Equal("number_int DESC", view().Sort)
        ProgramRun.Click(f.ToolStripButton_RestoreSorting)
        ' Restore sorting puts back the default order: by set, then name, then variation.
        Assert.Equal("set ASC, name ASC, variation ASC", view().Sort)

        Dim pick = Function(name As String) ProgramRun.OnUI(Function()
                                                                   Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("name").Value = name)
                                                                   g.CurrentCell = g("name", r.Index)
                                                                   ' pick returns the preview image's size, or
                                                                   ' Size.Empty when the preview is hidden.
                                                                   Return If(f.PictureBoxCarte.Visible, f.PictureBoxCarte.Image.Size, Size.Empty)
                                                               End Function)
        ' A card with no scan file is previewed with the scan_not_found image.
        Assert.Equal(Gatherer_Extractor.My.Resources.scan_not_found.Size, pick("Ashen Pact"))
        Dim adept = ProgramRun.Cards().First(Function(c) c("name") = "Tidecaller Adept")
        ' The scan path is made of the scan folder, the set folder from GetEditionDir, the card
        ' name and the scan extension. Backslashes are turned into slashes for the Unix file
        ' system.
        Dim scan = (Options_Scan_Directory.Value & ProgramRun.OnUI(Function() GetEditionDir(adept, False)) & "Tidecaller Adept" & Options_Scan_Format.Value).Replace("\", "/")
        Directory.CreateDirectory(Path.GetDirectoryName(scan))
        ' The bitmap is 12×17, so the preview's size shows that this file is the one loaded.
        Using b As New Bitmap(12, 17)
            b.Save(scan, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Try
            Assert.Equal(New Size(12, 17), pick("Tidecaller Adept"))
        Finally
            File.Delete(scan)
        End Try
    End Sub

    <Fact>
    Public Sub LegalityTaskMarksEveryPrintingFromTheFormatFile()
        HaveCards()
        Assert.True(ProgramRun.OnUI(Function() f.ToolStripButton_GetLegality.Enabled))
        RunAskingTask(f.GetLegalityToolStripMenuItem)
        ' Distinct().Single() also asserts that every printing of a card name has the same
        ' legality.
        Dim legality = Function(name As String) ProgramRun.Cards().Where(Function(c) c("name") = name).Select(Function(c) CStr(c("legality_open"))).Distinct().Single()
        ' The letters match the legend's order: v legal, c common, u uncommon, r restricted, g
        ' banned as commander, b banned.
        Assert.Equal("b", legality("Fireforge Drake"))
        Assert.Equal("r", legality("Tidecaller Adept"))
        Assert.Equal("r", legality("Vessa, Storm Oracle"))
        Assert.Equal("v", legality("Cinder Whelp"))
        Assert.Equal("v", legality("Glimmer Sprite"))
    End Sub

    <Fact>
    Public Sub OriginalPrintingsTaskMarksTheEarliestSetAndCountsPrintings()
        HaveCards()
        RunAskingTask(f.GetReprintOriginalToolStripMenuItem)
        Dim whelps = ProgramRun.Cards().Where(Function(c) c("name") = "Cinder Whelp").ToArray()
        ' Cinder Whelp is printed in two sets. Each printing records a print count of 2, and only
        ' the Ember Tides printing is marked original.
        Assert.Equal(2, whelps.Length)
        Assert.All(whelps, Sub(c) Assert.Equal("2", CStr(c("print_number"))))
        Assert.True(whelps.Single(Function(c) c("set") = "Ember Tides")("is_original"))
        Assert.False(whelps.Single(Function(c) c("set") = "Promo Sparks")("is_original"))
    End Sub

    <Fact>
    Public Sub HarmonizeTaskCopiesTheRulesDataOfTheBasePrinting()
        HaveCards()
        Dim promo = ProgramRun.Cards().First(Function(c) c("name") = "Cinder Whelp" AndAlso c("set") = "Promo Sparks")
        Dim base = ProgramRun.Cards().First(Function(c) c("name") = "Cinder Whelp" AndAlso c("set") = "Ember Tides")
        ' The promo printing's ability is changed, so that copying from the base printing can be
        ' seen in the result.
        ProgramRun.OnUI(Sub() promo("ability") = "altered")
        RunAskingTask(f.HarmonizeBDDToolStripMenuItem)
        Assert.Equal(base("ability"), promo("ability"))
        Assert.Equal(base("ruling"), promo("ruling"))
    End Sub

    <Fact>
    Public Sub OptionsEntriesFormatsExceptionsLegendAndPreviewsAnswerTheirButtons()
        ProgramRun.Connect()
        Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
        Try
            ' page selects the options row whose linked_panel matches the name, which shows that
            ' panel.
            Dim page = Sub(name As String) ProgramRun.OnUI(Sub() o.DataGridView_Options.CurrentCell = o.DataGridView_Options(2, o.DataGridView_Options.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("linked_panel").Value = name).Index))
            ' entry waits for the new-entry dialog, types the text, presses OK and waits until the
            ' dialog is gone.
            Dim entry = Sub(text As String)
                            Dim d = Shown(Of SaisieNewEntry)()
                            ProgramRun.OnUI(Sub() d.TextBox_Entree.Text = text)
                            Press(d.Button_OK)
                            Closed(d)
                        End Sub
            page("panel_legality")
            ProgramRun.OnUI(Sub() o.ComboBox_availableformat.SelectedItem = "Open")
            Assert.Equal("OPN", ProgramRun.OnUI(Function() o.LabelCode.Text))
            ' The Open format starts with 2 banned cards. A semicolon-separated entry adds two
            ' more, giving 4 rows.
            Assert.Equal(2, ProgramRun.OnUI(Function() o.DataGrid_banned.RowCount))
            Press(o.ToolStripButton_banned_Add)
            entry("Card One; Card Two")
            ProgramRun.WaitUntil(Function() o.DataGrid_banned.RowCount = 4, 10)
            ProgramRun.OnUI(Sub() o.DataGrid_banned.CurrentCell = o.DataGrid_banned(0, o.DataGrid_banned.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = "Card One").Index))
            Press(o.ToolStripButton_banned_Delete)
            ' After Card One is deleted, three banned names remain in the order asserted.
            Assert.Equal({"Ashen Pact", "Card Two", "Fireforge Drake"}, ProgramRun.OnUI(Function() o.DataGrid_banned.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()))
            Assert.Equal({"Tidecaller Adept", "Vessa, Storm Oracle"}, ProgramRun.OnUI(Function() o.DataGrid_RestrictedOrGeneral.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()))
            Press(o.ToolStripButton_sets_Add)
            ' An unknown set name raises a message box, which is answered OK. The format's set
            ' list keeps its 3 rows.
            entry("No Such Set")
            ProgramRun.AnswerMessageBox(DialogResult.OK)
            Assert.Equal(3, ProgramRun.OnUI(Function() o.DataGrid_SetsInFormat.RowCount))

            ' The posted OnClick call works like Press, because the legend dialog is modal.
            ProgramRun.Form.BeginInvoke(New Action(Sub() o.Button_Legend.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o.Button_Legend, {EventArgs.Empty})))
            Dim legend = Shown(Of LegalityCaption)()
            ' The legality codes in the legend rows, in order.
            Assert.Equal({"v", "c", "u", "r", "g", "b"}, ProgramRun.OnUI(Function() legend.DataGrid_Legality.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("legality").Value)).ToArray()))
            ProgramRun.OnUI(Sub() legend.Close())

            page("panel_database")
            ' On the Split tab, the entry "Fire // Ice" becomes a Card_SplitReplacement row with
            ' Fire as its front name and Ice as its back name.
            ProgramRun.OnUI(Sub() o.TabControl_Special.SelectedTab = o.TabPage_Split)
            Press(o.ToolStripButton_Spe_ADD)
            entry("Fire // Ice")
            ProgramRun.WaitUntil(Function() Card_SplitReplacement.Rows.Cast(Of DataRow).Any(Function(r) r("name_front") = "Fire" AndAlso r("name_back") = "Ice"), 10)
            ProgramRun.OnUI(Sub() o.DataGridViewSplit.CurrentCell = o.DataGridViewSplit(0, o.DataGridViewSplit.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = "Fire").Index))
            Press(o.ToolStripButton_Spe_DEL)
            ProgramRun.WaitUntil(Function() Not Card_SplitReplacement.Rows.Cast(Of DataRow).Any(Function(r) r("name_front") = "Fire"), 10)

            page("panel_packaging")
            ProgramRun.OnUI(Sub() o.ComboBox_ExceptionSet.SelectedItem = "Ember Tides")
            Press(o.Button_AddException)
            ' Adding an exception moves the set from the combo box to the grid. Removing it leaves
            ' the grid empty.
            Assert.Equal({"Ember Tides"}, ProgramRun.OnUI(Function() o.DataGrid_Exceptions.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("set_name").Value)).ToArray()))
            Assert.DoesNotContain("Ember Tides", ProgramRun.OnUI(Function() o.ComboBox_ExceptionSet.Items.Cast(Of String).ToArray()))
            ProgramRun.OnUI(Sub() o.DataGrid_Exceptions.CurrentCell = o.DataGrid_Exceptions("set_name_user", 0))
            Press(o.Button_RemoveException)
            Assert.Equal(0, ProgramRun.OnUI(Function() o.DataGrid_Exceptions.RowCount))

            ' Chosen before the page is shown: Mono's X11 layer can hand a just-shown preview its first size back late.
            ProgramRun.OnUI(Sub()
                                o.ComboBox_Extension.SelectedItem = ".png"
                                o.TrackBar_ScanQuality.Value = 40
                                o.TrackBar_ScanBrightness.Value = -20
                                o.ComboBox_ScanType.SelectedItem = "Art cropped"
                            End Sub)
            page("panel_scans")
            ' The chosen PNG format shows 8 bits, the brightness label shows -20, and the
            ' art-cropped preview is 86×63.
            Assert.EndsWith("(png): 8 bits", ProgramRun.OnUI(Function() o.GroupBox_ScanQuality.Text))
            Assert.EndsWith(": -20", ProgramRun.OnUI(Function() o.GroupBox_ScanBrightness.Text))
            Assert.Equal(New Size(86, 63), ProgramRun.OnUI(Function() o.PictureBoxTestScan.Size))
        Finally
            ProgramRun.OnUI(Sub() o.Close())
        End Try
        ' The dialog was closed without OK. Scan quality is still 95 although the slider was moved
        ' to 40, and the Open format still has 2 banned cards.
        Assert.Equal(95, Options_Scan_Quality.Value)
        Assert.Equal(2, FormatDataSet(0).Tables("banned_card").Rows.Cast(Of DataRow).Count(Function(r) Not String.IsNullOrEmpty(r("banned_card_Text").ToString())))
    End Sub

    <Fact>
    Public Sub EditionDialogFillsAMissingSetAndSaveRenamesAndInformsTheSets()
        ProgramRun.Connect()
        Dim saved = Snapshot()
        ' The first format's data set is copied, so that the in-memory changes made through
        ' Options and Edition can be undone.
        Dim format = ProgramRun.OnUI(Function() FormatDataSet(0).Copy())
        Dim abbreviations = Path.Combine(DataDir, "Abreviations.cfg")
        Try
            ' The Edition dialog must open both from the menu and from the toolbar button.
            Dim e = Open(Of Edition)(f.EditerToolStripMenuItem)
            ProgramRun.OnUI(Sub() e.Close())
            e = Open(Of Edition)(f.ToolStripButton_Edition_EditAbr)
            ProgramRun.OnUI(Sub() e.Close())

            Dim o = Open(Of Options)(f.OptionsToolStripMenuItem)
            ProgramRun.OnUI(Sub()
                                o.DataGridView_Options.CurrentCell = o.DataGridView_Options(2, o.DataGridView_Options.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("linked_panel").Value = "panel_legality").Index)
                                o.ComboBox_availableformat.SelectedItem = "Open"
                                o.DataGrid_SetsInFormat.CurrentCell = o.DataGrid_SetsInFormat(0, o.DataGrid_SetsInFormat.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = "Promo Sparks").Index)
                            End Sub)
            Press(o.ToolStripButton_Sets_Delete)
            Press(o.Button_OK)
            Closed(o)

            ' The Ember Tides line is removed so that this set lacks its information. A booster
            ' file for Azure Dawn alone is written. Check_fully_info must then show the warning
            ' toolbar.
            File.WriteAllLines(abbreviations, File.ReadAllLines(abbreviations).Where(Function(l) Not l.StartsWith("Ember Tides ")))
            File.WriteAllText(Path.Combine(DataDir, "BoosterPacks.cfg"), "Azure Dawn // Azure Dawn // 1 // 0.125 // 1 // 0.875 // 3 // 10 // 1 // 4 // Azure Dawn // 0 //  // False //  // False // 0.00695 // " & vbCrLf)
            ProgramRun.OnUI(Sub() f.Check_fully_info())
            Assert.True(ProgramRun.OnUI(Function() f.ToolStrip_Warning.Visible))

            e = Open(Of Edition)(f.ToolStripButton_Warning)
            Dim g = e.DataGridEdition
            Dim row = Function(name As String) ProgramRun.OnUI(Function() g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(6).Value = name))
            ' The set that lacks information is shown in light red.
            Assert.Equal(LightRouge, ProgramRun.OnUI(Function() row("Ember Tides").DefaultCellStyle.BackColor))
            Dim count = ProgramRun.OnUI(Function() g.RowCount)
            Press(e.Button_AddRow)
            ProgramRun.OnUI(Sub() g.CurrentCell = g(0, g.RowCount - 1))
            Press(e.Button_DelRow)
            ' Adding a row and deleting it again leaves the row count unchanged.
            Assert.Equal(count, ProgramRun.OnUI(Function() g.RowCount))
            ProgramRun.OnUI(Sub()
                                Dim ember = row("Ember Tides")
                                ' Cell 0 is the name, 1 the code, 2 the official code and 4 the
                                ' date. Cell 6 holds the Gatherer name, which row() uses to find
                                ' the row.
                                ember.Cells(1).Value = "ETD"
                                ember.Cells(2).Value = "EMT"
                                ember.Cells(4).Value = "09/2019"
                                row("Azure Dawn").Cells(0).Value = "Dawn of Azure"
                            End Sub)
            Assert.True(InsideWindow(e.Button_Save))
            Press(e.Button_Save)
            Closed(e)

            ' Save writes each row as "name // code // official code // (empty) // date // promo
            ' // Gatherer name".
            Assert.Contains("Ember Tides // ETD // EMT //  // 09/2019 // False // Ember Tides", File.ReadAllLines(abbreviations))
            Assert.Contains("Dawn of Azure // ADW // ADW //  // 03/2019 // False // Azure Dawn", File.ReadAllLines(abbreviations))
            Assert.Equal("Dawn of Azure", Sets().First(Function(s) s("name_gatherer") = "Azure Dawn")("name"))
            Assert.Equal("ETD", Sets().First(Function(s) s("name_gatherer") = "Ember Tides")("code"))
            Assert.Contains("// Dawn of Azure //", File.ReadAllText(Path.Combine(DataDir, "BoosterPacks.cfg")))
            ' In the booster file, only a later field takes the new name. The first two fields
            ' keep the Gatherer name.
            Assert.StartsWith("Azure Dawn // Azure Dawn // ", File.ReadAllText(Path.Combine(DataDir, "BoosterPacks.cfg")))
            Assert.Contains("<![CDATA[Dawn of Azure]]>", File.ReadAllText(Path.Combine(DataDir, "formats", "name", "open.xml")))
            ' With every set informed again, the warning toolbar is hidden.
            Assert.False(ProgramRun.OnUI(Function() f.ToolStrip_Warning.Visible))
        Finally
            Restore(saved)
            ProgramRun.OnUI(Sub()
                                ' The format is set back in memory, the checks are run again, and
                                ' any set name still saved as "Dawn of Azure" is renamed back to
                                ' Azure Dawn.
                                FormatDataSet(0) = format
                                f.Check_fully_info()
                                Gatherer_Extractor.My.MyProject.Forms.Options.Update_BDD_Setcode()
                                For Each r As DataRow In FormatDataSet(0).Tables("setlist_in_format").Rows
                                    If r("set_name").ToString() = "Dawn of Azure" Then r("set_name") = "Azure Dawn"
                                Next
                            End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AbbreviationLinesGiveNameCodesDateAndPromoAndMissingOnesLeaveTheSetUninformed()
        ProgramRun.Connect()
        Dim saved = Snapshot()
        Try
            ' Each field is in order: name, code, official code, lowercase code, date, promo,
            ' Gatherer name. Ember Tides has an empty code, which leaves it not fully informed.
            ' Promo Sparks has no line, so it keeps its Gatherer name and false flags.
            File.WriteAllLines(Path.Combine(DataDir, "Abreviations.cfg"), {
                "Dawn of Azure // AZD // ADW // adw // 05/2018 // True // Azure Dawn",
                "Ember Tides //  // EMT // emt // 09/2019 // False // Ember Tides"})
            ProgramRun.OnUI(Sub() f.Check_fully_info())
            Dim azure = Sets().First(Function(s) s("name_gatherer") = "Azure Dawn")
            Dim ember = Sets().First(Function(s) s("name_gatherer") = "Ember Tides")
            Dim promo = Sets().First(Function(s) s("name_gatherer") = "Promo Sparks")
            Assert.Equal({"Dawn of Azure", "AZD", "ADW", "True", "True"}, {azure("name"), azure("code"), azure("code_official"), azure("is_promo").ToString(), azure("fully_info").ToString()})
            ' date_num follows the dates, so 05/2018 gives a smaller number than 09/2019.
            Assert.True(azure("date_num") < ember("date_num"))
            Assert.False(ember("fully_info"))
            Assert.Equal({"Promo Sparks", "False", "False"}, {promo("name"), promo("is_promo").ToString(), promo("fully_info").ToString()})
            Assert.True(ProgramRun.OnUI(Function() f.ToolStrip_Warning.Visible))
        Finally
            Restore(saved)
            ProgramRun.OnUI(Sub() f.Check_fully_info())
        End Try
    End Sub

    <Fact>
    Public Sub OptionFilesKeepTheValueOnUnreadableTextAndReadBackWhatWasWritten()
        Dim dir = Path.Combine(DataDir, "settings")
        Try
            ProgramRun.OnUI(Sub()
                                ' "yes" and "7a" cannot be read as a Boolean and an Integer, so
                                ' ReadFromFile keeps the defaults True and 7.
                                File.WriteAllText(Path.Combine(dir, "test_bool.cfg"), "yes" & vbLf)
                                File.WriteAllText(Path.Combine(dir, "test_int.cfg"), "7a" & vbLf)
                                Dim b As New OptionBoolean("test_bool", True)
                                Dim n As New OptionInteger("test_int", 7)
                                b.ReadFromFile()
                                n.ReadFromFile()
                                Assert.Equal({"True", "7"}, {b.Value.ToString(), n.Value.ToString()})
                                b.Value = False
                                n.Value = -3
                                b.WriteToFile()
                                n.WriteToFile()
                                ' A string holding £, a space, # and _ must be read back exactly
                                ' as it was written.
                                Dim s As New OptionString("test_str", "£ #_")
                                s.WriteToFile()
                                b = New OptionBoolean("test_bool", True)
                                n = New OptionInteger("test_int", 7)
                                s = New OptionString("test_str", "")
                                b.ReadFromFile()
                                n.ReadFromFile()
                                s.ReadFromFile()
                                Assert.Equal({"False", "-3", "£ #_"}, {b.Value.ToString(), n.Value.ToString(), s.Value})
                            End Sub)
        Finally
            For Each name In {"test_bool", "test_int", "test_str"}
                File.Delete(Path.Combine(dir, name & ".cfg"))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub LegalityRulesOfTheTlcPpmAndPsmFormats()
        HaveCards()
        ' The number of formats before the test, used to cut every global array back to this
        ' length in Finally.
        Dim count = FormatDataSet.Length
        ProgramRun.OnUI(Sub()
                            For Each code In {"TLC", "PPM", "PSM"}
                                Dim ds As New DataSet()
                                ' A minimal format is parsed from XML with a name, a display name,
                                ' a code and three legal original sets. ReadXml turns the set
                                ' elements into a "set" table whose set_Text column holds the
                                ' names.
                                ds.ReadXml(New StringReader("<mtg_format><name>t" & code & "</name><name_txt>T" & code & "</name_txt><code>" & code & "</code><legal_original_sets><set>Azure Dawn</set><set>Ember Tides</set><set>Promo Sparks</set></legal_original_sets></mtg_format>"))
                                ds.Tables.Add("setlist_in_format").Columns.Add("set_name_gatherer")
                                For Each r As DataRow In ds.Tables("set").Rows
                                    ds.Tables("setlist_in_format").Rows.Add(r("set_Text"))
                                Next
                                ' Each parallel global array gets a new entry at the same index,
                                ' so they stay in step. The card table gets a matching legality_t
                                ' column.
                                FormatDataSet = FormatDataSet.Append(ds).ToArray()
                                AvailableFormatPath = AvailableFormatPath.Append("").ToArray()
                                AvailableFormatName = AvailableFormatName.Append("t" & code).ToArray()
                                AvailableFormatNametxt = AvailableFormatNametxt.Append("T" & code).ToArray()
                                AvailableFormatCode = AvailableFormatCode.Append(code).ToArray()
                                f.MasterBaseDataSet.Tables("card").Columns.Add("legality_t" & code)
                            Next
                        End Sub)
        Try
            RunAskingTask(f.GetLegalityToolStripMenuItem)
            Dim legality = Function(code As String, name As String) ProgramRun.Cards().Where(Function(c) c("name") = name).Select(Function(c) c("legality_t" & code).ToString()).Distinct().Single()
            ' In TLC, Tidecaller Adept is legal, and the other two names keep the text "False".
            Assert.Equal({"v", "False", "False"}, {"Tidecaller Adept", "Skyward Colossus", "Vessa, Storm Oracle"}.Select(Function(n) legality("TLC", n)))
            Assert.Equal({"v", "b", "b"}, {"Cinder Whelp", "Tidecaller Adept", "Skyward Colossus"}.Select(Function(n) legality("PPM", n)))
            Assert.Equal({"c", "u", "b"}, {"Cinder Whelp", "Tidecaller Adept", "Skyward Colossus"}.Select(Function(n) legality("PSM", n)))
        Finally
            ProgramRun.OnUI(Sub()
                                For Each code In {"TLC", "PPM", "PSM"}
                                    ' The added columns are removed and the arrays are cut back to
                                    ' their former length, so later tests see only the original
                                    ' formats.
                                    f.MasterBaseDataSet.Tables("card").Columns.Remove("legality_t" & code)
                                Next
                                FormatDataSet = FormatDataSet.Take(count).ToArray()
                                AvailableFormatPath = AvailableFormatPath.Take(count).ToArray()
                                AvailableFormatName = AvailableFormatName.Take(count).ToArray()
                                AvailableFormatNametxt = AvailableFormatNametxt.Take(count).ToArray()
                                AvailableFormatCode = AvailableFormatCode.Take(count).ToArray()
                            End Sub)
        End Try
    End Sub
End Class
