''' <summary>
''' Starts the program once for all tests as My.Application does: the default instance of
''' FenetrePrincipale runs its message loop on a thread of its own, and the web stand-in
''' (stubs/webhosts) answers for the sites on a free port of 127.0.0.1, which the address settings
''' in data/settings point at. Tests act on the window through its own thread (OnUI) and wait for
''' what it shows (WaitUntil).
''' </summary>
Public Class ProgramRun
    Implements IDisposable

    Public Shared ReadOnly Dir As String = Path.GetDirectoryName(GetType(FenetrePrincipale).Assembly.Location)
    Public Shared Form As FenetrePrincipale
    Public Shared Port As Integer
    Private Shared Server As Process

    Public Sub New()
        If Form IsNot Nothing Then Exit Sub
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Server = Process.Start(New ProcessStartInfo("bash", "-c ""exec mono webhosts.exe " & Port & " > webhosts.log 2>&1""") With {.UseShellExecute = False, .WorkingDirectory = Dir})
        Process.Start(New ProcessStartInfo("bash", Path.Combine(Dir, "settings.sh") & " " & Port & " " & Dir) With {.UseShellExecute = False}).WaitForExit()
        File.Delete(Path.Combine(Dir, "data", "~temp_BDD.csv"))
        WaitFor(Function() Fetch("http://127.0.0.1:" & Port & "/scryfall") IsNot Nothing, 20)
        Dim ui As New Thread(Sub()
                                 Dim main = Gatherer_Extractor.My.MyProject.Forms.FenetrePrincipale
                                 AddHandler main.Shown, Sub() Form = main
                                 Application.Run(main)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        WaitFor(Function() Form IsNot Nothing, 60)
    End Sub

    ''' <summary>Connect from the toolbar, once: the set grid is filled and the File menu on.</summary>
    Public Shared Sub Connect()
        If OnUI(Function() Form.MasterBaseDataSet.Tables("set").Rows.Count) > 0 Then Exit Sub
        WaitUntil(Function() Form.MenuStrip_FenetrePrincipale.Enabled)
        Click(Form.ToolStripButton_Connect)
        WaitUntil(Function() Form.FichierToolStripMenuItem.Enabled AndAlso Not Form.BGW_Connect.IsBusy)
    End Sub

    ''' <summary>Selects every set and runs a task from the Actions menu until the worker ends.</summary>
    Public Shared Sub RunTask(item As ToolStripItem)
        Connect()
        Click(Form.SelectAllToolStripMenuItem)
        Click(item)
        WaitUntil(Function() Form.BWkMAJ.IsBusy)
        WaitUntil(Function() Not Form.BWkMAJ.IsBusy AndAlso Form.MenuStrip_FenetrePrincipale.Enabled, 600)
    End Sub

    ''' <summary>The rows of the card table.</summary>
    Public Shared Function Cards() As DataRow()
        Return OnUI(Function() Form.MasterBaseDataSet.Tables("card").Rows.Cast(Of DataRow).ToArray())
    End Function

    Public Shared Function Fetch(url As String) As String
        Try
            Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
                Return client.DownloadString(url)
            End Using
        Catch ex As WebException
            Return Nothing
        End Try
    End Function

    ''' <summary>Runs code on the window's thread and returns its result.</summary>
    Public Shared Function OnUI(Of T)(f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    Public Shared Sub OnUI(a As Action)
        Form.Invoke(a)
    End Sub

    ''' <summary>Clicks a menu item or button on the window's thread without waiting for what it starts.</summary>
    Public Shared Sub Click(item As ToolStripItem)
        Form.BeginInvoke(New Action(AddressOf item.PerformClick))
    End Sub

    ''' <summary>
    ''' Waits for the condition, then for the window's thread to go idle: Mono runs queued calls,
    ''' this check among them, inside a handler that shows a control, and the handler must end first.
    ''' </summary>
    Public Shared Sub WaitUntil(cond As Func(Of Boolean), Optional seconds As Integer = 120)
        WaitFor(Function() OnUI(cond), seconds)
        Dim idle = False
        Dim onIdle As EventHandler = Sub(s, e) idle = True
        OnUI(Sub() AddHandler Application.Idle, onIdle)
        WaitFor(Function() idle, seconds)
        OnUI(Sub() RemoveHandler Application.Idle, onIdle)
    End Sub

    Private Shared Sub WaitFor(cond As Func(Of Boolean), seconds As Integer)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until cond()
            If DateTime.Now > limit Then Throw New TimeoutException("the program did not get there in " & seconds & " s")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Answers the message box the program shows (found among the open forms) with the given button.</summary>
    Public Shared Function AnswerMessageBox(result As DialogResult) As String
        Dim text As String = Nothing
        WaitFor(Function() OnUI(Function()
                                    For Each f As Form In Application.OpenForms
                                        If f.GetType().Name.Contains("MessageBox") Then
                                            text = String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                            f.DialogResult = result
                                            Return True
                                        End If
                                    Next
                                    Return False
                                End Function), 60)
        Return text
    End Function

    ''' <summary>Hides the window first: Mono aborting its thread at exit in the middle of a paint can hang the test process.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then OnUI(AddressOf Form.Hide)
        If Server IsNot Nothing AndAlso Not Server.HasExited Then Server.Kill()
    End Sub
End Class

<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramRun)
End Class
