Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Partial Public Class FenetrePrincipale

#Region "Variable"

#End Region

    Private Sub FenetrePrincipale_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close prompts and deletes the temporary file; any other close reason leaves
        ' it, so it is offered again at next start.
        If e.CloseReason = CloseReason.UserClosing Then
            'Si des updates sont en cours, on laisse de l'espoir sur la fermeture.
            If BWkMAJ.IsBusy Then
                Dim x As MsgBoxResult = MsgBox(Lbl_LT(6, 1) & vbLf & Lbl_LT(6, 8), MsgBoxStyle.YesNo, SoftwareName)
                ' Answering No closes without stopping the updates or saving.
                If x = MsgBoxResult.Yes Then
                    'Arreter les updates
                    _BWkMAJ_canceled = True
                    ' Updates are stopped before the save is called.
                    ToolStripButton_Abort_Click(Nothing, Nothing)
                    'On sauvegare la base de données scryfall via cette m'thode
                    SauvegarderToolStripMenuItem_Click(Nothing, Nothing)
                End If
            End If

            'On supprime le fichier si il est selectionné
            Try
                ' Any failure here, including a missing file, is ignored so closing always
                ' continues.
                My.Computer.FileSystem.DeleteFile(_temporary_path)
            Catch ex As Exception

            End Try
        End If
        End
    End Sub

    Private Sub FenetrePrincipale_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        'Si le BDD existe dans les temp, on propose de la charger
        If IO.File.Exists(_temporary_path) Then
            Dim x As MsgBoxResult = MsgBox(Lbl_LT(6, 7), MsgBoxStyle.YesNo)
            If x = MsgBoxResult.Yes Then
                'On met les variables et on lance la même procedure que un BDD existante
                _bdd_filename = _temporary_path
                _bdd_file_from_temp = True

                'On desactive des scripts de démarrage dans mes existants.
                MenuStrip_FenetrePrincipale.Enabled = False
                Lock_Unlock_Control(False)
                ToolStripButton_Abort.Enabled = False

                'On lance la connexion au site
                ToolStripButton_Connect_Click(Nothing, Nothing)

                'On ouvre le BDD
                LabelInfo.Text = Lbl_LT(6, 9)
                BGW_OpenBDD.RunWorkerAsync()
            End If
        Else
            ' The update check runs only when no temporary database exists, so declining the
            ' reload also skips the check this session.
            If Options_AutoCheckUpdates.Value = True Then
                _RequiredBoxSoftwareUptodate = False
                CheckSoftwareUpdates()
            End If
        End If
    End Sub

    Private Sub FenetrePrincipale_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Deltas from the designer size; the constants below are the designer dimensions, so a
        ' zero delta restores the original layout.
        Dim size_x As Integer = Me.Width - _OriginalSize.Width
        Dim size_y As Integer = Me.Height - _OriginalSize.Height

        ' Widths follow the window; only the base panels and grid also take the extra height.
        GroupBox_Info.Size = New Size(766 + size_x, 87)
        PanelLine.Size = New Size(550 + size_x, 4)
        ProgressBar_Local.Size = New Size(550 + size_x, 10)
        ProgressBar_Total.Size = New Size(550 + size_x, 10)
        GroupBox_Base.Size = New Size(766 + size_x, 594 + size_y)
        ToolStrip_Base.Size = New Size(754 + size_x, 27)
        DataGrid_Base.Size = New Size(753 + size_x, 549 + size_y)
        Lbl_don.Location = New Point(Lbl_don.Location.X, 713 + size_y)
        ' Follows the Y already set on Lbl_don, so this line must stay after it.
        LinkLabel_Paypal.Location = New Point(LinkLabel_Paypal.Location.X, Lbl_don.Location.Y)

        If GroupBox_Sets.Visible = False Then
            ' With the sets box hidden, the scan box takes its place at the top.
            GroupBox_Scan.Location = New Point(4, 109)
        Else
            GroupBox_Sets.Location = New Point(4, 109)
            GroupBox_Sets.Height = 280 + size_y
            ' Height snaps to whole rows plus 3 pixels. "/" yields a Double and Convert.ToInt32
            ' rounds to nearest (ties to even), e.g. size_y 0 and row height 22 give 227 / 22 =
            ' 10.3, so 10 rows, 220 + 3 = 223.
            DataGridView_Editions.Height = Convert.ToInt32((234 + size_y - 7) / DataGridView_Editions.RowTemplate.Height) * DataGridView_Editions.RowTemplate.Height + 3
            ' The scan box sits one pixel below the resized sets box.
            GroupBox_Scan.Location = New Point(4, GroupBox_Sets.Location.Y + GroupBox_Sets.Height + 1)
        End If


    End Sub

End Class
