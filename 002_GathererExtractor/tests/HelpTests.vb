''' <summary>Help menu dialogs, the legality legend and the web links handed to xdg-open.</summary>
<Collection("program")>
Public Class HelpTests
    ''' <summary>
    ''' The constructor takes the shared ProgramRun fixture of the "program" collection but keeps
    ''' nothing from it. The tests reach the running program only through ProgramRun's shared
    ''' members.
    ''' </summary>
    Public Sub New(run As ProgramRun)
    End Sub

    ''' <summary>
    ''' This is the donation URL prefix with the currency code left off. Each test appends EUR or
    ''' USD and wraps the result in brackets, because the recording opener logs a single argument as
    ''' "[argument]".
    ''' </summary>
    Private Const PaypalUrl As String = "https://www.paypal.com/uk/cgi-bin/webscr?cmd=_donations&business=donations@support.example&item_name=Gatherer Extractor Support&currency_code="

    <Fact>
    Public Sub AboutOpensWithItsTextsThanksAndImages()
        ' PerformClick is passed as a delegate so that OpenDialog can post it with BeginInvoke.
        ' Calling it directly would block in ShowDialog until the dialog closed.
        Dim about = OpenDialog(Of Disclaimer)(AddressOf ProgramRun.Form.ToolStripMenuItem_APropos.PerformClick)
        ProgramRun.OnUI(Sub()
                            Assert.Equal(Lbl_LT(10, 6), about.Text)
                            Assert.Equal("version " & SoftwareVersion & " (" & SoftwareYear & ")", about.Label_VersionDetail.Text)
                            Assert.NotEmpty(about.Label1.Text)
                            Assert.Equal("Hillcrest Book Society", about.DataGridView_thanks.Rows(0).Cells(1).Value)
                            Assert.NotNull(about.PictureBox1.Image)
                            Assert.NotNull(about.BoutonPaypal.Image)
                            ' Pressing OK must dispose the About dialog at once; the next line
                            ' checks this within the same UI call.
                            about.ButtonOK.PerformClick()
                            Assert.True(about.IsDisposed)
                        End Sub)
        ' The main window was disabled while the modal dialog was open. Waiting until it is
        ' enabled again keeps the next test from clicking a window that is still blocked.
        ProgramRun.WaitUntil(Function() ProgramRun.Form.Enabled, 10)
    End Sub

    <Fact>
    Public Sub WhatsNewOpensWithTheHistory()
        Dim news = OpenDialog(Of WhatsNew)(AddressOf ProgramRun.Form.ToolStripMenuItem_QuoiDeNeuf.PerformClick)
        ProgramRun.OnUI(Sub()
                            Assert.Equal(Lbl_LT(10, 7), news.Text)
                            ' ChrW(&H2014) is an em dash. In the history text it is followed by
                            ' two spaces before the entry.
                            Assert.Contains(ChrW(&H2014) & "  Adventure cards of Throne of Eldraine are now supported", news.RTBNew.Text)
                            Assert.Contains("Added management of new colorless mana symbol {C}", news.RTBNew.Text)
                            news.Close()
                        End Sub)
    End Sub

    <Fact>
    Public Sub OptionsLegendButtonOpensTheLegalityLegend()
        Dim opts = OpenDialog(Of Options)(AddressOf ProgramRun.Form.OptionsToolStripMenuItem.PerformClick)
        Try
            ' The legend is opened from inside the Options dialog, which is itself modal. OnClick
            ' is therefore raised through reflection inside a posted action, so the second modal
            ' dialog can open without blocking the test thread.
            Dim legend = OpenDialog(Of LegalityCaption)(Sub() Raise(opts.Button_Legend, "OnClick", EventArgs.Empty))
            ProgramRun.OnUI(Sub()
                                Assert.Equal(Lbl_LT(14, 34), legend.Text)
                                ' Each row's third cell holds the legend text. The rows are
                                ' compared in order.
                                Assert.Equal({"legal card", "legal card as common (Peasant Magic)", "legal card as uncommon (Peasant Magic)", "restricted card", "banned card as commander (Commander)", "banned card"},
                                             legend.DataGrid_Legality.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
                                legend.Close()
                            End Sub)
        Finally
            ' Options is closed in Finally so that a failed assertion does not leave a modal
            ' dialog blocking the tests that follow.
            ProgramRun.OnUI(Sub() opts.Close())
        End Try
    End Sub

    <Fact>
    Public Sub DonateMenuHandsThePaypalUrlToTheOpener()
        Assert.Equal("[" & PaypalUrl & "EUR]", UrlOpenedBy(Sub() ProgramRun.Click(ProgramRun.Form.EURToolStripMenuItem)))
    End Sub

    <Fact>
    Public Sub PaypalButtonAndLinkOpenTheUsdDonation()
        Dim about = OpenDialog(Of Disclaimer)(AddressOf ProgramRun.Form.ToolStripMenuItem_APropos.PerformClick)
        Try
            Dim button = about.BoutonPaypal
            ' This is one left click at point (5,5). The same arguments serve for both the
            ' mouse-down and the mouse-up events.
            Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
            ProgramRun.OnUI(Sub() Raise(button, "OnMouseEnter", EventArgs.Empty))
            ' Images are compared by their PNG bytes, not by reference. Hovering must show the
            ' hover image, and pressing must show the click image.
            Assert.Equal(Pixels(Gatherer_Extractor.My.Resources.button_paypal_hover), ProgramRun.OnUI(Function() Pixels(button.Image)))
            ProgramRun.OnUI(Sub() Raise(button, "OnMouseDown", mouse))
            Assert.Equal(Pixels(Gatherer_Extractor.My.Resources.button_paypal_click), ProgramRun.OnUI(Function() Pixels(button.Image)))
            ' The URL is handed to the opener on mouse up, not on mouse down. After that, the
            ' button shows its plain image again.
            Assert.Equal("[" & PaypalUrl & "USD]", UrlOpenedBy(Sub() ProgramRun.OnUI(Sub() Raise(button, "OnMouseUp", mouse))))
            Assert.Equal(Pixels(Gatherer_Extractor.My.Resources.button_paypal), ProgramRun.OnUI(Function() Pixels(button.Image)))
        Finally
            ProgramRun.OnUI(Sub() about.ButtonOK.PerformClick())
        End Try
        Dim link = ProgramRun.Form.LinkLabel_Paypal
        ' The main window's link label must open the same USD donation URL when its first link is
        ' clicked.
        Assert.Equal("[" & PaypalUrl & "USD]", UrlOpenedBy(Sub() ProgramRun.OnUI(Sub() Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0))))))
    End Sub

    ''' <summary>Runs open on the window's thread without waiting (it shows a modal dialog) and returns the dialog once shown.</summary>
    Private Shared Function OpenDialog(Of T As Form)(open As Action) As T
        ' BeginInvoke queues the open action on the window's thread and returns at once. This lets
        ' the test thread poll for the dialog while ShowDialog holds the UI thread.
        ProgramRun.Form.BeginInvoke(open)
        Dim dialog As T = Nothing
        ProgramRun.WaitUntil(Function()
                                 ' Only a form that is both visible and created counts, so a
                                 ' dialog still being built is never returned. The found form is
                                 ' captured in dialog, and the wait allows up to 60.
                                 dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso f.Created)
                                 Return dialog IsNot Nothing
                             End Function, 60)
        Return dialog
    End Function

    ''' <summary>Raises a control's protected event method (the mouse does this for a user).</summary>
    Private Shared Sub Raise(c As Control, method As String, e As EventArgs)
        ' Asking for the exact parameter type selects the overload that takes e. NonPublic is
        ' needed because On... methods are protected. Invoke runs on the caller's thread, so
        ' callers wrap Raise in OnUI or BeginInvoke.
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Private Shared Function Pixels(img As Image) As Byte()
        Using ms As New MemoryStream
            ' PNG is lossless, so equal byte arrays mean the two images hold the same pixels.
            img.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Puts a recording xdg-open first on PATH, runs act and returns what the opener received: each
    ''' argument in brackets.
    ''' </summary>
    Private Shared Function UrlOpenedBy(act As Action) As String
        ' Each call gets a new folder named with a GUID. This way a log from an earlier call can
        ' never be read as this call's log.
        Dim dir = Path.Combine(Path.GetTempPath(), "helptests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim log = Path.Combine(dir, "urls.txt")
        Dim opener = Path.Combine(dir, "xdg-open")
        ' For each argument, the shell script appends "[argument]" to the log, then appends a
        ' newline. A finished call therefore ends with LF.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "for a; do printf '[%s]' ""$a""; done >> '" & log & "'" & vbLf & "echo >> '" & log & "'" & vbLf)
        ' chmod +x is needed so that the script can be run when it is found as xdg-open on PATH.
        Process.Start("chmod", "+x " & opener).WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        ' Putting the folder first, joined with ':', makes this xdg-open be found before the
        ' system one. Only this process's environment changes, and child processes it starts
        ' inherit that environment.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Try
            act()
            Dim limit = DateTime.Now.AddSeconds(20)
            ' The loop waits for the trailing newline, not just for the file to exist. The script
            ' may have written the brackets without yet writing the newline. After 20 seconds with
            ' no finished line, the loop times out.
            Do Until File.Exists(log) AndAlso File.ReadAllText(log).EndsWith(vbLf)
                If DateTime.Now > limit Then Throw New TimeoutException("xdg-open was not started")
                Thread.Sleep(100)
            Loop
            ' Only the trailing LF characters are removed. With several calls, the logged lines
            ' would stay joined by LF.
            Return File.ReadAllText(log).TrimEnd(ChrW(10))
        Finally
            ' PATH is put back and the folder deleted even when act throws or the wait times out.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(dir, True)
        End Try
    End Function
End Class
