''' <summary>
''' Lets the user pick whole sets whose cards should be removed from the master card table. On load,
''' each card row is mapped through the set table, by matching its set field to name_gatherer, to
''' one label per distinct set, and these labels fill a sorted list. On OK, each card row is mapped
''' to the same label again, and rows whose label is selected are deleted while their set is flagged
''' as not fully handled. Both handlers work on the main window's MasterBaseDataSet and refresh that
''' window before closing.
''' </summary>
Public Class SetToDelete
    Private Sub SetToDelete_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Icone et Texte de la fenetre
        Me.Icon = Global_Variables.SoftwareIcon
        Me.Text = Global_Variables.Lbl_LT(3, 26)

        ' General UI settings and parameters (Size, ForeColor, BackColor etc)
        Me.ClientSize = New Size(373 - Global_Variables.BorderWidth, 373 - Global_Variables.BorderHeight)

        ' Paramètres listbox
        With Me.ListBox_Ed
            .ForeColor = Global_Variables.DefaultControlForeColor
            .BackColor = Global_Variables.DefaultControlWindowColor
            .Items.Clear()
            .Sorted = True

            Dim set_code_table = Global_Functions.DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("card"), "set")
            Dim set_name_table(-1) As String
            Dim set_displayname_table(-1) As String
            Dim set_sc_ed(-1) As Boolean
            Dim set_code_gatherer(-1) As String
            ' The index of a card's set in this array is used directly as a row index into the set
            ' table, so the array must follow the table's row order and each card's set must be
            ' present in it.
            set_code_gatherer = Global_Functions.DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")

            For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1

                Dim temp_index1 = Array.IndexOf(set_code_gatherer, FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set"))
                ' Sets are deduplicated by name, so each set is listed once however many cards it
                ' has.
                Dim temp_index2 = Array.IndexOf(set_name_table, FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(temp_index1).Item("name"))

                ' S'il est dans la table, on passe juste à la ligne suivante
                If temp_index2 <> -1 Then Continue For

                ' S'il n'est pas dans la liste, temp_index = -1
                ReDim Preserve set_name_table(set_name_table.Length)
                ReDim Preserve set_sc_ed(set_sc_ed.Length)
                ReDim Preserve set_displayname_table(set_displayname_table.Length)

                set_name_table(set_name_table.Length - 1) = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(temp_index1).Item("name")
                ' The bracketed code is taken from the first card seen for that set.
                set_displayname_table(set_displayname_table.Length - 1) = FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set_code")

                set_sc_ed(set_sc_ed.Length - 1) = True

            Next

            For i = 0 To set_name_table.Length - 1
                ' For set code ABC and name Alpha the item is "[ABC] Alpha"; Button_OK_Click
                ' rebuilds this exact string to match the selection.
                Dim temp = "[" & set_displayname_table(i) & "] " & set_name_table(i)

                .Items.Add(temp)
            Next
        End With

    End Sub

    Private Sub Button_OK_Click(sender As System.Object, e As System.EventArgs) Handles Button_OK.Click
        Dim s_code As String
        Dim i As Integer = 0

        Dim set_code_gatherer = Global_Functions.DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")

        While i < FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count
            Dim temp_index1 = Array.IndexOf(set_code_gatherer, FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set"))

            s_code = "[" + FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set_code") + "] " + FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(temp_index1).Item("name")

            ' A card is deleted only when its rebuilt label equals the text of a selected item.
            Dim new_temp_index = Me.ListBox_Ed.SelectedItems.IndexOf(s_code)

            If new_temp_index > -1 Then ' Ca doit etre supprimé

                new_temp_index = Array.IndexOf(set_code_gatherer, FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set"))

                ' Clearing fully_handled marks the set as no longer completely processed once it
                ' loses cards.
                If new_temp_index > -1 Then FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(new_temp_index).Item("fully_handled") = False

                FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.RemoveAt(i)
                ' RemoveAt shifts the following rows up by one, and stepping back keeps the
                ' increment below from skipping the row now at index i.
                i -= 1

            End If

            i += 1
        End While

        ' The main window's set grid and base summary are refreshed so they show the smaller card
        ' table.
        If FenetrePrincipale.GroupBox_Sets.Visible = True Then FenetrePrincipale.DataGridView_Editions.Invalidate()
        FenetrePrincipale.Update_GroupBox_Base()
        Me.Close()

    End Sub
End Class
