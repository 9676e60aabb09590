''' <summary>
''' Drives the running program through its menus and toolbar against the local web host, and checks
''' what each job leaves in the card and set tables, on disk and in the status label. All tests
''' share one window, so state carries over between them. Connect does nothing when sets are already
''' listed, and tests that change options, delays or URLs put them back in Finally blocks. Scan
''' tests go through ScanRun, which saves into a new temporary folder and restores the scan options
''' afterwards. ToggleDownloadLanguage drives the language drop-down by invoking ToolStrip's
''' non-public mouse handlers.
''' </summary>
<Collection("program")>
Public Class WebJobTests
    Public Sub New(run As ProgramRun)
    End Sub

    <Fact>
    Public Sub ConnectFillsTheSetGridFromBothSources()
        ProgramRun.Connect()
        Dim f = ProgramRun.Form
        ' Set names are read from the name_gatherer column, so both sources are expected to have
        ' filled that column.
        Dim names = ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("set").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name_gatherer"))).ToArray())
        Assert.Contains("Azure Dawn", names)
        Assert.Contains("Promo Sparks", names)
        Assert.DoesNotContain("Open", names)
        Assert.Equal(2, ProgramRun.OnUI(Function() f.Lbl_OnlineStatus_gatherer.Status))
        Assert.Equal(2, ProgramRun.OnUI(Function() f.Lbl_OnlineStatus_scryfall.Status))
        Assert.True(ProgramRun.OnUI(Function() f.FichierToolStripMenuItem.Enabled))

        ProgramRun.Click(f.ToolStripButton_Disconnect)
        ' Click does not wait, so the test waits until the set table is empty before checking that
        ' both the status and the File menu were reset.
        ProgramRun.WaitUntil(Function() f.MasterBaseDataSet.Tables("set").Rows.Count = 0)
        Assert.Equal(0, ProgramRun.OnUI(Function() f.Lbl_OnlineStatus_gatherer.Status))
        Assert.False(ProgramRun.OnUI(Function() f.FichierToolStripMenuItem.Enabled))
        ' Connects again so the tests that follow find the sets listed.
        ProgramRun.Connect()
    End Sub

    <Fact>
    Public Sub CardListTaskListsTheCardsAndSavesTheTemporaryDatabase()
        Dim f = ProgramRun.Form
        Dim temp = Path.Combine(ProgramRun.Dir, "data", "~temp_BDD.csv")
        ' Removing the file first means the check on its text below can only pass if this run
        ' wrote it.
        File.Delete(temp)
        ProgramRun.Connect()
        ' This click is queued with BeginInvoke ahead of RunTask's own clicks, so it runs on the
        ' window's thread before them.
        ProgramRun.Click(f.ToolStripButton_Remove_All)
        ProgramRun.RunTask(f.DownloadToolStripMenuItem)
        Dim rows = ProgramRun.Cards()
        Dim adept = rows.First(Function(r) r("id") = "1001")
        Assert.Equal("Tidecaller Adept", adept("name"))
        Assert.Equal("Azure Dawn", adept("set"))
        Assert.Equal("2", adept("status"))
        ' The Promo Sparks card is looked up by its id SF-PSPK_1 and is expected to carry number 1
        ' and its set's name.
        Assert.Equal("1", rows.First(Function(r) r("id") = "SF-PSPK_1")("number"))
        Assert.Equal("Promo Sparks", rows.First(Function(r) r("id") = "SF-PSPK_1")("set"))
        Assert.Contains("Tidecaller Adept", File.ReadAllText(temp))
        File.Delete(temp)
    End Sub

    <Fact>
    Public Sub FullDownloadFillsEveryCardField()
        Dim f = ProgramRun.Form
        ' Ticks FR and CN, so the language settings file gets lines with FR//True and CN//True.
        WebJobs.ToggleDownloadLanguage(f.ToolStripSplitButtonLanguage, "FR", "CN")
        Assert.Contains("FR//True", File.ReadAllText(Path.Combine(ProgramRun.Dir, "data", "settings", "LanguageToDownload.cfg")))
        Assert.Contains("CN//True", File.ReadAllText(Path.Combine(ProgramRun.Dir, "data", "settings", "LanguageToDownload.cfg")))
        ProgramRun.OnUI(Sub() Options_GetPricing.Value = True)
        ' With this flag on, any control touched from the worker thread during the run throws
        ' instead of passing unnoticed.
        Control.CheckForIllegalCrossThreadCalls = True
        Try
            ProgramRun.RunTask(f.DownloadAllToolStripMenuItem)
        Finally
            Control.CheckForIllegalCrossThreadCalls = False
            ProgramRun.OnUI(Sub() Options_GetPricing.Value = False)
            ' Clicking the same two languages again reverses the earlier toggle.
            WebJobs.ToggleDownloadLanguage(f.ToolStripSplitButtonLanguage, "FR", "CN")
        End Try
        Dim rows = ProgramRun.Cards()
        Dim adept = rows.First(Function(r) r("id") = "1001")
        Assert.Equal("Creature — Merfolk Wizard", adept("type"))
        Assert.Equal("{1}{U}", adept("manacost"))
        Assert.Contains("The first ability can target", adept("ruling"))
        Assert.Equal("Adepte des marées", adept("name_FR"))
        Assert.Equal("#_La marée répond à ceux qui l'écoutent._#", adept("flavor_FR"))
        Assert.Equal("潮汐召唤师", adept("name_CN"))
        Assert.Equal("0.12", adept("pricing_USD"))
        Assert.Equal("1004", rows.First(Function(r) r("id") = "1003")("back_id"))
        Assert.Equal("#_What the moon shows, the hunter takes._#", rows.First(Function(r) r("id") = "1004")("flavor"))
        ' Two Island rows are expected, with variations 1 and 2, which are sorted before
        ' comparing.
        Assert.Equal({"1", "2"}, rows.Where(Function(r) r("name") = "Island").Select(Function(r) CStr(r("variation"))).OrderBy(Function(v) v))
        Assert.True(rows.All(Function(r) r("fully_handled")))
        Assert.True(ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("set").Rows.Cast(Of DataRow).First(Function(r) r("name") = "Azure Dawn")("fully_handled")))
    End Sub

    <Fact>
    Public Sub ScanTasksWriteTheChosenTypeFormatNamingAndFolder()
        Dim f = ProgramRun.Form
        ' An empty setup keeps the current scan options, apart from the folder ScanRun sets.
        Dim dir1 = WebJobs.ScanRun(f.DownloadScanToolStripMenuItem, Sub() Return)
        Using img = Image.FromFile(Path.Combine(dir1, "ADW", "Tidecaller Adept.full.jpg"))
            Assert.Equal(205, img.Width)
        End Using
        ' After the scan, card 1001's status is expected to move to 4.
        Assert.Equal("4", ProgramRun.Cards().First(Function(r) r("id") = "1001")("status"))
        Assert.True(File.Exists(Path.Combine(dir1, "PSPK", "Cinder Whelp.full.jpg")))

        ' The second run changes the source, type, naming (file named by card id), subfolder
        ' naming (full set name) and format.
        Dim dir2 = WebJobs.ScanRun(f.DownloadAllScanToolStripMenuItem, Sub()
                                                                            Options_Scan_URLSource.Value = URL_scryfall
                                                                            Options_Scan_AutoSwitch.Value = False
                                                                            Options_Scan_Type.Value = "Original"
                                                                            Options_Scan_Nomenclature.Value = "ID"
                                                                            Options_Scan_SubDirType.Value = "Fullname"
                                                                            Options_Scan_Format.Value = ".png"
                                                                        End Sub)
        Using img = Image.FromFile(Path.Combine(dir2, "Azure Dawn", "1001.png"))
            Assert.Equal(672, img.Width)
        End Using
        Directory.Delete(dir1, True)
        Directory.Delete(dir2, True)
    End Sub

    <Fact>
    Public Sub ScansForTheListFollowTheLanguageWithoutSubFolder()
        Dim f = ProgramRun.Form
        ProgramRun.RunTask(f.DownloadToolStripMenuItem)
        Dim dir = WebJobs.ScanRun(f.ToolStripButton_GetScan, Sub()
                                                                 ' With no subfolder, scans land directly in the
                                                                 ' folder. FR is the scan language.
                                                                 Options_Scan_CreateSubDir.Value = False
                                                                 Options_Scan_Language.Value = "FR"
                                                             End Sub)
        Assert.True(File.Exists(Path.Combine(dir, "Tidecaller Adept.full.jpg")))
        Dim rows = ProgramRun.Cards()
        Assert.Equal("4", rows.First(Function(r) r("id") = "1001")("status"))
        ' Card 1002 is expected to keep status 1 while 1001 moves to 4.
        Assert.Equal("1", rows.First(Function(r) r("id") = "1002")("status"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ScansWithoutSubFolderGoIntoTheShippedScanFolder()
        Dim f = ProgramRun.Form
        Dim pics = Path.Combine(ProgramRun.Dir, "pics")
        Dim dir = WebJobs.ScanRun(f.DownloadScanToolStripMenuItem, Sub()
                                                                      ' Setup runs after ScanRun has set the folder, so
                                                                      ' this puts back the default folder.
                                                                      Options_Scan_Directory.Value = Options_Scan_Directory.DefaultValue
                                                                      Options_Scan_CreateSubDir.Value = False
                                                                  End Sub)
        ' The non-recursive delete only succeeds if nothing was written to the temporary folder.
        Directory.Delete(dir)
        Dim scans = Directory.GetFiles(pics, "*.full.jpg")
        ' The scans are deleted before asserting, so a failed check still leaves the pics folder
        ' clean.
        Array.ForEach(scans, AddressOf File.Delete)
        Assert.Contains(Path.Combine(pics, "Tidecaller Adept.full.jpg"), scans)
        Assert.Equal(Lbl_LT(4, 9), ProgramRun.OnUI(Function() f.LabelInfo.Text))
    End Sub

    <Fact>
    Public Sub PriceTaskFillsTheThreePrices()
        Dim f = ProgramRun.Form
        ProgramRun.Connect()
        ProgramRun.Click(f.ToolStripButton_Remove_All)
        ProgramRun.RunTask(f.DownloadToolStripMenuItem)
        ProgramRun.RunTask(f.ToolStripButton_GetPrice)
        Dim rows = ProgramRun.Cards()
        Dim adept = rows.First(Function(r) r("id") = "1001")
        Assert.Equal("0.10", adept("pricing_EUR"))
        Assert.Equal("0.12", adept("pricing_USD"))
        Assert.Equal("0.02", adept("pricing_TIX"))
        ' The card from the second source is expected to get its euro price too.
        Assert.Equal("0.65", rows.First(Function(r) r("id") = "SF-PSPK_1")("pricing_EUR"))
    End Sub

    <Fact>
    Public Sub AbortStopsTheRunningTask()
        Dim f = ProgramRun.Form
        ProgramRun.RunTask(f.DownloadToolStripMenuItem)
        ' The current delay is kept so the Finally block can restore it for later tests.
        Dim delay = Scryfall_delay
        ' A 1500 delay slows the price task enough for it to still be running when Abort is
        ' clicked.
        ProgramRun.OnUI(Sub() Scryfall_delay = 1500)
        Try
            ProgramRun.Click(f.ToolStripButton_GetPrice)
            ProgramRun.WaitUntil(Function() f.ToolStripButton_Abort.Enabled)
            ProgramRun.Click(f.ToolStripButton_Abort)
            ' Abort shows a message box; answering OK lets the worker stop.
            ProgramRun.AnswerMessageBox(DialogResult.OK)
            ProgramRun.WaitUntil(Function() Not f.BWkMAJ.IsBusy AndAlso f.MenuStrip_FenetrePrincipale.Enabled, 60)
        Finally
            ProgramRun.OnUI(Sub() Scryfall_delay = delay)
        End Try
        Assert.Equal(Lbl_LT(4, 7), ProgramRun.OnUI(Function() f.LabelInfo.Text))
    End Sub

    <Fact>
    Public Sub CheckForUpdatesTellsUpToDateOrOffersTheNewerVersion()
        Dim f = ProgramRun.Form
        ProgramRun.WaitUntil(Function() f.MenuStrip_FenetrePrincipale.Enabled)
        ' The first check uses the configured thread address and is expected to find no newer
        ' version.
        ProgramRun.Click(f.CheckUpdateToolStripMenuItem)
        ProgramRun.AnswerMessageBox(DialogResult.OK)
        ProgramRun.WaitUntil(Function() f.MenuStrip_FenetrePrincipale.Enabled)
        Assert.Equal(Lbl_LT(4, 1), ProgramRun.OnUI(Function() f.LabelInfo.Text))
        Assert.False(Online_IsUpdated)

        Dim thread = URL_mtgSalvationThread
        Dim port = WebJobs.FreePort()
        ' A second host on its own port serves a thread page offering version 6.6 dated
        ' 01/02/2020, a date the date test above shows is newer.
        Using server = Process.Start(New ProcessStartInfo("mono", "webhosts.exe " & port & " --update 6.6 01/02/2020") With {.UseShellExecute = False, .WorkingDirectory = ProgramRun.Dir, .RedirectStandardOutput = True})
            Try
                Dim url = "http://127.0.0.1:" & port & "/forum/showthread.php?t=100000"
                ' The host is polled until its page answers, so the check is not clicked before it
                ' is listening.
                ProgramRun.WaitUntil(Function() ProgramRun.Fetch(url) IsNot Nothing, 20)
                ProgramRun.OnUI(Sub() URL_mtgSalvationThread = url)
                ProgramRun.Click(f.CheckUpdateToolStripMenuItem)
                ' Cancel declines the offered update, yet the version is expected to have been
                ' read.
                ProgramRun.AnswerMessageBox(DialogResult.Cancel)
                ProgramRun.WaitUntil(Function() f.MenuStrip_FenetrePrincipale.Enabled)
                Assert.Equal(Lbl_LT(4, 1), ProgramRun.OnUI(Function() f.LabelInfo.Text))
                Assert.True(Online_IsUpdated)
                Assert.Equal("6.6", Online_SoftwareVersion)
            Finally
                ' The thread address is restored and the extra host killed even if a check fails.
                ProgramRun.OnUI(Sub() URL_mtgSalvationThread = thread)
                server.Kill()
            End Try
        End Using
    End Sub
End Class

''' <summary>Helpers of the web job tests.</summary>
Public Module WebJobs
    ''' <summary>
    ''' Ticks or unticks languages of a download-language menu, then clicks its quit item: each a
    ''' click (move, press, release) on the drop-down, reopened first if a click has closed it.
    ''' </summary>
    Public Sub ToggleDownloadLanguage(menu As ToolStripDropDownItem, ParamArray abrs As String())
        ' Everything runs on the window's thread, because the drop-down and its handlers belong to
        ' it.
        ProgramRun.OnUI(Sub()
                            Dim items = menu.DropDownItems.Cast(Of ToolStripItem)
                            ' The quit item is clicked last, after every language.
                            For Each tag In abrs.Concat({"quit"})
                                ' The drop-down is reopened before each click, since a click may
                                ' have closed it.
                                menu.ShowDropDown()
                                ' The item is matched by its Tag. Calling Equals on the
                                ' abbreviation means an item whose Tag is Nothing does not throw.
                                Dim item = items.First(Function(i) tag.Equals(i.Tag))
                                ' The point is 5 pixels inside the item's bounds, in the
                                ' drop-down's coordinates.
                                Dim at = New MouseEventArgs(MouseButtons.Left, 1, item.Bounds.X + 5, item.Bounds.Y + 5, 0)
                                For Each name In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                    ' The protected handlers are invoked on the drop-down itself,
                                    ' which is a ToolStrip, so it handles the move, press and
                                    ' release as mouse input.
                                    GetType(ToolStrip).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu.DropDown, {at})
                                Next
                            Next
                        End Sub)
    End Sub

    ''' <summary>
    ''' Runs a download item with the scans saved in a fresh folder and the scan options set by
    ''' setup (on the window's thread); restores the options afterwards and returns the folder.
    ''' </summary>
    Public Function ScanRun(item As ToolStripItem, setup As Action) As String
        ' The options are held as Object so that Value can be read and set on each one without
        ' regard to its type.
        Dim options As Object() = {Options_Scan_Directory, Options_Scan_URLSource, Options_Scan_AutoSwitch, Options_Scan_Type, Options_Scan_Nomenclature, Options_Scan_SubDirType, Options_Scan_Format, Options_Scan_CreateSubDir, Options_Scan_Language}
        ' The values are taken before any change so the Finally block can put every option back.
        Dim saved = options.Select(Function(o) o.Value).ToArray()
        ' A new GUID-named folder keeps one run's scans apart from another's.
        Dim dir = Path.Combine(Path.GetTempPath(), "scans-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ProgramRun.OnUI(Sub()
                            Options_Scan_Directory.Value = dir
                            ' Setup runs after the folder is set, so it may override it, as one
                            ' test does.
                            setup()
                        End Sub)
        Try
            ProgramRun.RunTask(item)
        Finally
            ProgramRun.OnUI(Sub()
                                For i = 0 To options.Length - 1
                                    options(i).Value = saved(i)
                                Next
                            End Sub)
        End Try
        ' The caller deletes the folder.
        Return dir
    End Function

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port, which is read back before the listener is
    ''' stopped.
    ''' </summary>
    Public Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function
End Module
