' Handles the end of the background update worker and the form's state around it. The completion
' handler reports the outcome through TraitementIOStreamReader, restores the status labels, resets
' the timer and unlocks the controls. Lock_Unlock_Control switches the toolbar between idle and
' busy and keeps _BWkMAJ_launched as the inverse of its argument. Each timer tick derives elapsed
' time from GetTickCount against t_a, counts the remaining estimate t_d down, and formats both
' through t_calcul.
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread once the worker ends; the outcome picks which Lbl_LT message goes to
    ''' TraitementIOStreamReader.
    ''' </summary>
    Private Sub BWkMAJ_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWkMAJ.RunWorkerCompleted
        If e.Cancelled Then
            ' A cancelled run first sends an empty string, then the cancellation message.
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {""})
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {Lbl_LT(4, 7)})
        ElseIf e.Result = 1 Then
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {Lbl_LT(4, 9)})
        Else
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {Lbl_LT(4, 16)})
        End If

        Lbl_WarningInfo_Cancel.Visible = False
        PictureBox_Warning2.Visible = False
        LabelInfo.Visible = True

        ' Stops the timer and zeroes its counters before unlocking, so no later tick changes the
        ' labels.
        Me.InitializeTimer()
        Me.Reset_Lbl_Data()

        ' True returns the form to idle: editing controls on, Connect and Abort off,
        ' _BWkMAJ_launched cleared.
        Me.Lock_Unlock_Control(True)

        '5) Remove cancellation if any:
        Me.AllowCancellation(False)
    End Sub

    ''' <summary>
    ''' boo True means idle, False means a run is in progress; Connect, Abort and the read-only
    ''' state of the selected column take the opposite value.
    ''' </summary>
    Private Sub Lock_Unlock_Control(ByVal boo As Boolean)
        MenuStrip_FenetrePrincipale.Enabled = boo
        ToolStripButton_Disconnect.Enabled = boo
        ToolStripButton_Connect.Enabled = Not boo
        ToolStripSplitButton_DownloadMode.Enabled = boo
        ToolStripSplitButtonLanguage.Enabled = boo
        ToolStripButton_Edition_EditAbr.Enabled = boo
        ToolStripSplitButtonSelect.Enabled = boo
        ToolStripButton_Abort.Enabled = Not boo
        DataGridView_Editions.Columns("selected").ReadOnly = Not boo
        ToolStripSplitButton_Delete.Enabled = boo
        ToolStripButton_GetScan.Enabled = boo
        ToolStripButton_GetPrice.Enabled = boo
        ToolStripButton_Save.Enabled = boo
        ToolStripButton_GetLegality.Enabled = boo
        ToolStripButton_GetReprintOriginal.Enabled = boo
        ToolStripButton_Harmonize_BDD.Enabled = boo

        _BWkMAJ_launched = Not boo
    End Sub

    Private Sub TimerMAJ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMAJ.Tick
        t_b = GetTickCount()
        t_c = t_b - t_a
        ' The remaining estimate drops 1000 ms per tick and stops at zero instead of going
        ' negative.
        t_d = Math.Max(0, (t_d - 1000))

        t_calcul(t_c, True)
        t_calcul(t_d, False)
    End Sub

    ''' <summary>
    ''' Converts milliseconds c to text with Lbl_LT(9, 1..3) as unit suffixes; boo True writes the
    ''' elapsed label, False the remaining one. For c = 3725000: 3725 s gives 1 hour, Int(125 / 60)
    ''' = 2 minutes padded to 02, and 3725 - 3720 = 5 seconds padded to 05; hours are not padded.
    ''' </summary>
    Private Sub t_calcul(ByVal c As Integer, ByVal boo As Boolean)
        Dim NbHours As String
        Dim NbMinutes As String
        Dim str_result As String
        Dim t As String

        t = CStr(Int(c / 1000))
        NbHours = CStr(Int(CDbl(t) / 3600))
        NbMinutes = CStr(Int(((CDbl(t) - CDbl(NbHours) * 3600)) / 60))
        If CDbl(NbMinutes) < 10 Then NbMinutes = "0" & NbMinutes
        t = CStr(CDbl(t) - (CDbl(NbHours) * 3600 + CDbl(NbMinutes) * 60))
        If CDbl(t) < 10 Then t = "0" & t
        str_result = NbHours & Lbl_LT(9, 1) & " " & NbMinutes & Lbl_LT(9, 2) & " " & t & Lbl_LT(9, 3)
        If boo Then
            Lbl_Data_Elapsed.Text = str_result
            Lbl_Data_Elapsed.Visible = Lbl_Data_Elapsed.Visible + True
        End If
        If Not boo Then Lbl_Data_Remain.Text = str_result
    End Sub

    Public Sub InitializeTimer()
        Try
            ' The wrapper keeps a failing Stop from preventing the reset below.
            TimerMAJ.Stop()
        Catch ex As Exception

        End Try
        t_a = 0
        t_b = 0
        t_c = 0
        t_d = 0
        ' Writes the zero time to the remaining label before hiding it.
        t_calcul(t_d, False)
        Lbl_Data_Remain.Visible = False
    End Sub

    ''' <summary>
    ''' A handler that does nothing keeps the grid from showing its default error dialog for bad
    ''' cell values.
    ''' </summary>
    Private Sub DataGrid_Base_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGrid_Base.DataError
        Exit Sub
    End Sub

#Region "Menu"
    Private Sub CheckUpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckUpdateToolStripMenuItem.Click
        _RequiredBoxSoftwareUptodate = True
        CheckSoftwareUpdates()
    End Sub

    Private Sub ToolStripMenuItem_Discussion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem_Discussion.Click
        RunUrl(URL_mtgSalvationThread)
    End Sub

    Private Sub ToolStripMenuItem_QuoiDeNeuf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem_QuoiDeNeuf.Click
        WhatsNew.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem_APropos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem_APropos.Click
        Disclaimer.ShowDialog()
    End Sub

    Private Sub EURToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EURToolStripMenuItem.Click
        ' Opens the donation page in euros; the USD handler differs only in the currency code.
        RunUrl("https://www.paypal.com/uk/cgi-bin/webscr?cmd=_donations&business=donations@support.example&item_name=Gatherer Extractor Support&currency_code=EUR")
    End Sub

    Public Sub USDToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles USDToolStripMenuItem.Click
        RunUrl("https://www.paypal.com/uk/cgi-bin/webscr?cmd=_donations&business=donations@support.example&item_name=Gatherer Extractor Support&currency_code=USD")
    End Sub

    Private Sub LinkLabel_Paypal_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_Paypal.LinkClicked
        ' Reuses the USD handler, which does not read its arguments, so Nothing is passed.
        USDToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

#End Region
End Class
