' Runs a settings form. The language drop-down shows one check per language, taken from the
' LangueDispo_ToDownload flags. It stays open while items are toggled, and only the quit item
' writes the checks back and saves them to file. Picking a grid row shows the option group box
' named in that row's linked_panel cell. The software-language combo picks the flag image. OK
' saves the options, applies them and closes.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

#Region "Language menu"
    Private Sub ToolStripSplitButtonLanguage_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonLangue.DropDownOpening

        For Each i In ToolStripSplitButtonLangue.DropDownItems
            ' Every item is unchecked first. An item that throws when Checked is set is skipped.
            ' Items whose tag is not in LangueDispo_Abr stay unchecked.
            Try
                i.checked = False
            Catch ex As Exception
            End Try
            Dim n As Integer = Array.IndexOf(LangueDispo_Abr, i.tag)
            If n > -1 Then
                i.checked = LangueDispo_ToDownload(n)
            End If
        Next

    End Sub

    Private Sub Language_MouseDown(ByVal sender As ToolStripMenuItem, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The check is toggled here and AutoClose is turned off, so the menu stays open and
        ' several languages can be changed in one visit. LanguageQuit_MouseDown turns AutoClose
        ' back on.
        sender.Checked = Not sender.Checked
        ToolStripSplitButtonLangue.DropDown.AutoClose = False
    End Sub

    Private Sub LanguageQuit_MouseDown(ByVal sender As ToolStripMenuItem, ByVal e As System.Windows.Forms.MouseEventArgs)
        For Each i In ToolStripSplitButtonLangue.DropDownItems
            ' Only items whose tag matches a known abbreviation update the flags, and the flags
            ' are written to file afterwards.
            Dim n As Integer = Array.IndexOf(LangueDispo_Abr, i.tag)
            If n > -1 Then
                LangueDispo_ToDownload(n) = i.checked
            End If
        Next
        LanguageToDownload_WriteToFile()
        ToolStripSplitButtonLangue.DropDown.AutoClose = True
    End Sub
#End Region

#Region "Change visible panel"
    Private Sub DataGridView_Options_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_Options.SelectionChanged
        ' Mono clears the current cell while the list is rebuilt on a second opening.
        If DataGridView_Options.CurrentCell IsNot Nothing Then Change_visible_panel(DataGridView_Options.CurrentCell.RowIndex)
    End Sub

    ''' <summary>
    ''' Change the panel visible, linked with n_row
    ''' </summary>
    Private Sub Change_visible_panel(ByVal n_row As Integer)
        For Each i As GroupBox In {panel_general, panel_database, panel_packaging, panel_scans, panel_export, panel_legality}
            ' Names are compared ignoring case and outer spaces. Every box that does not match is
            ' hidden, so a row that matches no box leaves all six hidden.
            If Trim(LCase(i.Name)) = Trim(LCase(DataGridView_Options.Item(DataGridView_Options.Columns("linked_panel").Index, n_row).Value)) Then
                i.Visible = True
            Else
                i.Visible = False
            End If
        Next
    End Sub
#End Region

#Region "Software logo"
    Private Sub ComboBox_LangLogiciel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_LangLogiciel.SelectedIndexChanged
        Dim n As Integer = Array.IndexOf(SoftwareLangueDispo_Name, ComboBox_LangLogiciel.SelectedItem)
        If n > -1 Then
            Try
                ' A missing lang_ resource gives Nothing. That, a lookup that throws, or a name
                ' not in the list all fall back to lang_UNKNOWN.
                PictureBox_lang.Image = If(My.Resources.ResourceManager.GetObject("lang_" & SoftwareLangueDispo_Abr(n)), My.Resources.lang_UNKNOWN)
            Catch ex As Exception
                PictureBox_lang.Image = My.Resources.lang_UNKNOWN
            End Try
        Else
            PictureBox_lang.Image = My.Resources.lang_UNKNOWN
        End If
    End Sub
#End Region

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Save_Options()
        Modify_fromOptions()
        Close()
    End Sub

End Class
