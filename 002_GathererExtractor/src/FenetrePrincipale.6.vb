' Maintains the "set" table of MasterBaseDataSet and drives the download worker from the main
' form. Check_fully_info first clears each row's derived fields, then refills them from the
' abbreviations file, matching on gatherer name. It then flags rows that lack a code, an official
' code or a name, and reports the count through the warning label. Menu and grid handlers rewrite
' the "selected" column and then call Update_header_sets. Each download button calls
' Prepare_Traitement, which locks controls, snapshots the selected row indexes and starts the
' timer, then runs BWkMAJ with a mode number that DoWork hands to Treatment_MAJ.
Imports Gatherer_Extractor.Global_Variables
Imports Gatherer_Extractor.Global_Functions

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The reset loop must run before the file pass. A set that has no line in the file then ends
    ''' with empty codes and is counted as incomplete, instead of keeping values from an earlier
    ''' load.
    ''' </summary>
    Public Sub Check_fully_info()
        Dim NameS() As String
        Dim tableau_temp() As String
        Dim Compteur As Integer
        Dim i As Integer
        Dim Unfully As Integer

        'array for finding
        NameS = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1

            'Maybe the new file is contain modified data, so we reinitialize this data
            MasterBaseDataSet.Tables("set").Rows(i).Item("name") = MasterBaseDataSet.Tables("set").Rows(i).Item("name_gatherer")
            MasterBaseDataSet.Tables("set").Rows(i).Item("code") = ""
            MasterBaseDataSet.Tables("set").Rows(i).Item("code_magiccards") = ""
            MasterBaseDataSet.Tables("set").Rows(i).Item("code_official") = ""
            MasterBaseDataSet.Tables("set").Rows(i).Item("date") = ""
            ' date_num is reset to DBNull rather than an empty string because it holds the numeric
            ' result of DateToInt.
            MasterBaseDataSet.Tables("set").Rows(i).Item("date_num") = DBNull.Value
            MasterBaseDataSet.Tables("set").Rows(i).Item("is_promo") = False
        Next

        If System.IO.File.Exists(SoftwareDirectory & "\data\Abreviations.cfg") = True Then
            ' File number 10 is the legacy VB file channel. Finally closes it even if a line fails
            ' to parse.
            FileOpen(10, SoftwareDirectory & "\data\Abreviations.cfg", OpenMode.Input)
            Try
            Do While EOF(10) = False
                ' Each line must have at least seven " // " fields: display name, code, official
                ' code, magiccards code, date, promo flag, and the gatherer name used as the
                ' lookup key at index 6.
                tableau_temp = Split(LineInput(10), " // ")

                'Find index from the name (which SHOULD be unique !)
                Compteur = Array.IndexOf(NameS, tableau_temp(6))

                If Compteur > -1 Then

                    'Populate ....
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("code") = tableau_temp(1)
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("code_official") = tableau_temp(2)
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("code_magiccards") = tableau_temp(3)
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("date") = tableau_temp(4)
                    ' date_num is derived from the same date text as "date", so the two always
                    ' come from one line.
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("date_num") = DateToInt(tableau_temp(4))
                    ' CBool needs Boolean text such as "True" or "False" in the sixth field.
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("is_promo") = CBool(tableau_temp(5))
                    MasterBaseDataSet.Tables("set").Rows(Compteur).Item("name") = tableau_temp(0)
                End If

            Loop
            Finally
                FileClose(10)
            End Try
        End If

        ' CheckError
        Unfully = 0
        ' Only code, code_official and name decide completeness; code_magiccards and date may stay
        ' empty. Example: a row with code "" gets fully_info False and raises Unfully by one.
        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1

            ' DBNull is tested in its own If first, because VB's Or evaluates every operand. Only
            ' the nested test then hands values to IsNullOrWhiteSpace, so it never sees DBNull.
            If IsDBNull(MasterBaseDataSet.Tables("set").Rows(i).Item("code")) _
            Or IsDBNull(MasterBaseDataSet.Tables("set").Rows(i).Item("code_official")) _
            Or IsDBNull(MasterBaseDataSet.Tables("set").Rows(i).Item("name")) Then

                MasterBaseDataSet.Tables("set").Rows(i).Item("fully_info") = False
                Unfully = Unfully + 1

            Else

                If String.IsNullOrWhiteSpace(MasterBaseDataSet.Tables("set").Rows(i).Item("code")) _
                Or String.IsNullOrWhiteSpace(MasterBaseDataSet.Tables("set").Rows(i).Item("code_official")) _
                Or String.IsNullOrWhiteSpace(MasterBaseDataSet.Tables("set").Rows(i).Item("name")) Then
                    MasterBaseDataSet.Tables("set").Rows(i).Item("fully_info") = False
                    Unfully = Unfully + 1
                Else
                    MasterBaseDataSet.Tables("set").Rows(i).Item("fully_info") = True
                End If
            End If
        Next


        'MSG
        If Unfully > 0 Then
            ' Invoke marshals the label update onto the form's UI thread. Lbl_LT(6, 2) and
            ' Lbl_LT(6, 3) give the singular and plural wording.
            If Unfully = 1 Then
                Me.Invoke(New deleg2(AddressOf WarningInfo_Edition), Unfully.ToString & " " & Lbl_LT(6, 2))
            Else
                Me.Invoke(New deleg2(AddressOf WarningInfo_Edition), Unfully.ToString & " " & Lbl_LT(6, 3))
            End If
        Else
            ' An empty text clears the warning when every row is complete.
            Me.Invoke(New deleg2(AddressOf WarningInfo_Edition), "")
        End If

    End Sub

#Region "DataGridView"

    ''' <summary>
    ''' Draws a one-pixel silver separator along the top of the panel; Using disposes the pen after
    ''' each paint.
    ''' </summary>
    Private Sub PanelLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelLine.Paint
        Dim graphicsObj As Graphics = e.Graphics
        Using myPen As New Pen(Color.Silver, 1)
            graphicsObj.DrawLine(myPen, 1, 1, PanelLine.Width, 1)
        End Using
    End Sub

#Region "ToolStripButtonEdition"
    ''' <summary>
    ''' Each selection handler rewrites "selected" on every row and then calls Update_header_sets so
    ''' the header reflects the new selection.
    ''' </summary>
    Private Sub ToolStripButton_Edition_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = True
        Next

        Update_header_sets()
    End Sub

    Private Sub ToolStripButton_Edition_DeselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectNoneToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = False
        Next

        Update_header_sets()
    End Sub

    ''' <summary>
    ''' Selects every row whose fully_handled is not True and clears the rest.
    ''' </summary>
    Private Sub SelectNotDownloadedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectNotDownloadedToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            If MasterBaseDataSet.Tables("set").Rows(i).Item("fully_handled") = True Then
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = False
            Else
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = True
            End If
        Next

        Update_header_sets()
    End Sub

    Private Sub SelectDownloadedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectDownloadedToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            If MasterBaseDataSet.Tables("set").Rows(i).Item("fully_handled") = True Then
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = True
            Else
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = False
            End If
        Next

        Update_header_sets()
    End Sub

    ''' <summary>
    ''' Selects the promotional sets and clears the others; the next handler does the inverse.
    ''' </summary>
    Private Sub SelectPromotionalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectPromotionalToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            If MasterBaseDataSet.Tables("set").Rows(i).Item("is_promo") = True Then
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = True
            Else
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = False
            End If
        Next

        Update_header_sets()
    End Sub

    Private Sub SelectNotPromotionalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectNotPromotionalToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            If MasterBaseDataSet.Tables("set").Rows(i).Item("is_promo") = False Then
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = True
            Else
                MasterBaseDataSet.Tables("set").Rows(i).Item("selected") = False
            End If
        Next

        Update_header_sets()
    End Sub


    Private Sub ToolStripButton_Edition_EditAbr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Edition_EditAbr.Click
        Edition.ShowDialog()
    End Sub


#End Region

    ''' <summary>
    ''' Tooltips are turned on only while the pointer is over the name column.
    ''' </summary>
    Private Sub DataGridView_Editions_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_Editions.CellMouseEnter
        If e.ColumnIndex = DataGridView_Editions.Columns("name").Index Then
            DataGridView_Editions.ShowCellToolTips = True
        Else
            DataGridView_Editions.ShowCellToolTips = False
        End If

    End Sub

    ''' <summary>
    ''' Header cells (RowIndex -1) get no tooltip. Handled sets get the Lbl_LT(3, 9) text appended
    ''' in parentheses.
    ''' </summary>
    Private Sub DataGridView_Editions_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView_Editions.CellToolTipTextNeeded
        If e.RowIndex < 0 Then Exit Sub
        If DataGridView_Editions.Item(DataGridView_Editions.Columns("fully_handled").Index, e.RowIndex).Value Then
            e.ToolTipText = DataGridView_Editions.Item(DataGridView_Editions.Columns("name").Index, e.RowIndex).Value + " (" + Lbl_LT(3, 9) + ")"
        Else
            e.ToolTipText = DataGridView_Editions.Item(DataGridView_Editions.Columns("name").Index, e.RowIndex).Value
        End If
    End Sub

    ''' <summary>
    ''' MouseDown toggles selection for clicks outside the checkbox column, and MouseUp toggles for
    ''' clicks on it. Together, one click on any cell flips the row exactly once.
    ''' </summary>
    Private Sub DataGridView_Editions_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView_Editions.CellMouseDown
        Dim NameS() As String
        Dim Compteur As Integer

        ' The grid row is found by its display name rather than its grid index, since grid order
        ' can differ from table order. With duplicate names the first row is the one toggled.
        NameS = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name")

        'Find index from the alias name (which SHOULD be unique !)
        If e.RowIndex < 0 Then
            Compteur = -1
        Else
            Compteur = Array.IndexOf(NameS, DataGridView_Editions.Item(DataGridView_Editions.Columns("name").Index, e.RowIndex).Value)
        End If

        If Compteur > -1 And e.ColumnIndex <> DataGridView_Editions.Columns("selected").Index And Not DataGridView_Editions.Columns("selected").ReadOnly Then
            ' Comparing the value to False yields its negation, so this flips True to False and
            ' back.
            MasterBaseDataSet.Tables("set").Rows(Compteur).Item("selected") = (MasterBaseDataSet.Tables("set").Rows(Compteur).Item("selected") = False)
        End If
    End Sub

    Private Sub DataGridView_Editions_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView_Editions.CellMouseUp
        Dim NameS() As String
        Dim Compteur As Integer

        NameS = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name")

        'Find index from the alias name (which SHOULD be unique !)
        If e.RowIndex < 0 Then
            Compteur = -1
        Else
            Compteur = Array.IndexOf(NameS, DataGridView_Editions.Item(DataGridView_Editions.Columns("name").Index, e.RowIndex).Value)
        End If

        If Compteur > -1 And e.ColumnIndex = DataGridView_Editions.Columns("selected").Index And Not DataGridView_Editions.Columns("selected").ReadOnly Then
            MasterBaseDataSet.Tables("set").Rows(Compteur).Item("selected") = (MasterBaseDataSet.Tables("set").Rows(Compteur).Item("selected") = False)
        End If

        ' Update_header_sets runs on every mouse-up, including clicks that changed nothing.
        Update_header_sets()
    End Sub

    ''' <summary>
    ''' Color precedence: default first, then red when fully_info is False, then green when
    ''' fully_handled is True, which overrides red. SelectionBackColor is set to the same color so
    ''' selected rows keep their status color.
    ''' </summary>
    Private Sub DataGridView_Editions_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridView_Editions.RowPrePaint

        Dim Row As Integer
        Dim Background_color As System.Drawing.Color

        Row = e.RowIndex
        Background_color = DefaultControlWindowColor

        With DataGridView_Editions
            If Not IsDBNull(.Item(.Columns("fully_info").Index, Row).Value) Then
                If Not .Item(.Columns("fully_info").Index, Row).Value Then
                    Background_color = LightRouge
                End If
            End If

            If Not IsDBNull(.Item(.Columns("fully_handled").Index, Row).Value) Then
                If .Item(.Columns("fully_handled").Index, Row).Value Then
                    Background_color = LightVert
                End If
            End If

            .Rows(Row).DefaultCellStyle.BackColor = Background_color
            .Rows(Row).DefaultCellStyle.SelectionBackColor = Background_color
        End With

    End Sub

#End Region

#Region "ToolStrip1"
    Private Sub ToolStripButton_Warning_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Warning.Click
        Edition.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prepare_Traitement runs on the UI thread before the worker starts, so the selection snapshot
    ''' and reset progress exist when the worker begins. The argument is the mode passed on to
    ''' Treatment_MAJ (4 here, 3, 1 and 2 in the handlers below).
    ''' </summary>
    Private Sub ToolStripButton_DownloadAll_Scan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownloadFullScanToolStripMenuItem.Click
        Prepare_Traitement()

        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(4)
    End Sub

    Private Sub ToolStripButton_Download_Scan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownloadScanToolStripMenuItem1.Click
        Prepare_Traitement()

        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(3)
    End Sub

    Private Sub ToolStripButton_Download_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DonwloadSimpleToolStripMenuItem.Click
        Prepare_Traitement()

        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(1)
    End Sub

    Private Sub ToolStripButton_Download_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownloadFullToolStripMenuItem.Click
        Prepare_Traitement()

        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(2)
    End Sub

    Private Sub Prepare_Traitement()
        Dim i As Integer

        Lock_Unlock_Control(False)

        ' ReDim to -1 gives an empty array, which grows by one per selected row. Example: if rows
        ' 0 and 2 are selected, it becomes {0, 2}.
        ReDim _EditionSelected_Row(-1)
        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1 Step +1
            If CBool(MasterBaseDataSet.Tables("set").Rows(i).Item("selected")) = True Then
                ReDim Preserve _EditionSelected_Row(_EditionSelected_Row.Length)
                _EditionSelected_Row(_EditionSelected_Row.Length - 1) = i
            End If
        Next

        'reset ProgressBar
        ProgressBar_Local.Value = 0
        UpdateProgressBar_Total(0)

        ' t_a records the start tick count, and TimerMAJ starts ticking alongside the worker.
        t_a = GetTickCount()
        TimerMAJ.Start()
    End Sub

#End Region

    '// The Long-running process.
    Private Sub BWkMAJ_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWkMAJ.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker
        Dim iParam As Integer

        worker = CType(sender, System.ComponentModel.BackgroundWorker)
        ' The flag is set from the worker thread as soon as work begins.
        _BWkMAJ_launched = True

        iParam = e.Argument
        ' The mode number, the worker and its event args all go to Treatment_MAJ, and its return
        ' value becomes the worker's Result for RunWorkerCompleted.
        e.Result = Treatment_MAJ(iParam, worker, e)
    End Sub


    Private Sub ToolStripButton_Abort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Abort.Click
        Dim msg1 As MsgBoxResult

        ' The confirmation box appears only while _BWkMAJ_canceled is False; once it is True, a
        ' further click cancels without asking.
        If Not _BWkMAJ_canceled Then
            msg1 = MsgBox(Lbl_LT(6, 4), MsgBoxStyle.OkCancel, SoftwareName)
            Select Case msg1
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If

        'changelabel
        Me.Invoke(New deleg2(AddressOf WarningInfo_Cancel), Lbl_LT(6, 5))

        ' CancelAsync only raises a request; the running work must notice it.
        ' WorkerSupportsCancellation is set before every start so this call is allowed.
        If BWkMAJ.IsBusy Then
            BWkMAJ.CancelAsync()
        End If
    End Sub

End Class
