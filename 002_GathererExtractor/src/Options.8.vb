' Keeps the legality tab of the options form in step with each format's card lists: it lays out
' the banned, restricted-or-commander and sets grids, adds and removes their entries, and
' recolours rows in those grids and the split, flip and transform grids. Add_Entry writes into the
' tables of FormatDataSet_Temp(i_format) or the replacement tables, and Remove_Entry deletes from
' the DataTable bound to a grid. Both then call Mise_En_Forme_DataGrid_Legalite, which resizes and
' stacks the group boxes and ends by calling Update_Legality_GroupBoxTitle to refresh titles and
' delete buttons. The last three handlers enable the type combos and text boxes from the quantity
' chosen.
Imports System.Windows.Forms.DataGridView
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Titles each group box with a label from Lbl_LT and the grid's live row count, for example "
    ''' (12)" when twelve rows are visible, and enables a delete button only when its grid has at
    ''' least one row.
    ''' </summary>
    Private Sub Update_Legality_GroupBoxTitle()
        'Update GroupBox's names
        GroupBox_banned.Text = Lbl_LT(14, 30) & " (" & DataGrid_banned.RowCount.ToString & ")"
        ' The format name is lowercased and checked for either commander wording; Add_Entry makes
        ' the same check when it chooses the table, so the title and the table it writes to always
        ' agree.
        If InStr(LCase(ComboBox_availableformat.SelectedItem), "commander") > 0 Or InStr(LCase(ComboBox_availableformat.SelectedItem), "elder dragon highlander") > 0 Then
            GroupBox_RestrictedOrGeneral.Text = Lbl_LT(14, 32) & " (" & DataGrid_RestrictedOrGeneral.RowCount.ToString & ")"
        Else
            GroupBox_RestrictedOrGeneral.Text = Lbl_LT(14, 31) & " (" & DataGrid_RestrictedOrGeneral.RowCount.ToString & ")"
        End If
        GroupBox_Sets.Text = Lbl_LT(14, 33) & " (" & DataGrid_SetsInFormat.RowCount.ToString & ")"

        ToolStripButton_banned_Delete.Enabled = DataGrid_banned.RowCount > 0
        ToolStripButton_RestrictedOrGeneral_Delete.Enabled = DataGrid_RestrictedOrGeneral.RowCount > 0
        ToolStripButton_Sets_Delete.Enabled = DataGrid_SetsInFormat.RowCount > 0
    End Sub
    ''' <summary>
    ''' Sizes each grid to fit its rows with no inner scrolling, then stacks the three group boxes
    ''' top to bottom. Example: 4 rows give a grid 17*4+3 = 71 high and a group box 40+71+8 = 119
    ''' high.
    ''' </summary>
    Private Sub Mise_En_Forme_DataGrid_Legalite()
        Dim g As Integer
        For Each dgv In {DataGrid_banned, DataGrid_RestrictedOrGeneral, DataGrid_SetsInFormat}
            With dgv
                .BackgroundColor = DefaultControlBackColor
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Try
                    ' Each column is stretched to nearly the full grid width; any error while
                    ' setting widths is ignored so layout carries on.
                    For g = 0 To .ColumnCount - 1
                        .Columns(g).Width = dgv.Width - 3
                    Next
                Catch ex As Exception
                End Try
                .MultiSelect = False
                .RowTemplate.Height = 17
                .Height = .RowTemplate.Height * .RowCount + 3
                ' An empty grid is hidden, but its group box keeps its 48-pixel height and so
                ' still takes space in the stack.
                .Visible = .RowCount > 0
                If dgv.Name = DataGrid_banned.Name Then
                    GroupBox_banned.Height = 40 + .Height + 8
                    ' The first box is shifted up by the panel's scroll offset, so a new layout
                    ' starts at the visible top; each later box sits one pixel below the one
                    ' before it, so this order must be kept.
                    GroupBox_banned.Location = New Point(3, 4 - Panel_legality_back.VerticalScroll.Value)
                ElseIf dgv.Name = DataGrid_RestrictedOrGeneral.Name Then
                    GroupBox_RestrictedOrGeneral.Height = 40 + .Height + 8
                    GroupBox_RestrictedOrGeneral.Location = New Point(3, GroupBox_banned.Location.Y + GroupBox_banned.Height + 1)
                ElseIf dgv.Name = DataGrid_SetsInFormat.Name Then
                    ' Only the set display name is shown; the hidden language-independent name
                    ' stays in the bound table for Add_Entry to fill.
                    .Columns("set_name_gatherer").Visible = False
                    GroupBox_Sets.Height = 40 + .Height + 8
                    GroupBox_Sets.Location = New Point(3, GroupBox_RestrictedOrGeneral.Location.Y + GroupBox_RestrictedOrGeneral.Height + 1)
                End If

            End With
        Next

        Update_Legality_GroupBoxTitle()
    End Sub
    ''' <summary>
    ''' Before each row is painted, its style is reset to the shared default colours, so any colour
    ''' set elsewhere on a row does not last. A RowIndex of -1 is skipped so that only real rows are
    ''' styled.
    ''' </summary>
    Private Sub DataGrid_banned_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_banned.RowPrePaint
        Dim i As Integer = e.RowIndex
        If (i > -1) Then
            With DataGrid_banned.Rows(i).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
            End With
        End If
    End Sub
    ''' <summary>
    ''' Resets row colours on the restricted-or-commander grid the same way, skipping the -1 row
    ''' index.
    ''' </summary>
    Private Sub DataGrid_restricted_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_RestrictedOrGeneral.RowPrePaint
        Dim i As Integer = e.RowIndex

        If (i > -1) Then
            With DataGrid_RestrictedOrGeneral.Rows(i).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
            End With
        End If
    End Sub
    ''' <summary>
    ''' Resets row colours on the sets grid the same way, skipping the -1 row index.
    ''' </summary>
    Private Sub DataGrid_SetsInFormat_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_SetsInFormat.RowPrePaint
        Dim i As Integer = e.RowIndex
        If (i > -1) Then
            With DataGrid_SetsInFormat.Rows(i).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
            End With
        End If
    End Sub
    ''' <summary>
    ''' Resets row colours on the flip replacement grid the same way, skipping the -1 row index.
    ''' </summary>
    Private Sub DataGrid_flip_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridViewFlip.RowPrePaint
        Dim i As Integer = e.RowIndex
        If (i > -1) Then
            With DataGridViewFlip.Rows(i).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
            End With
        End If
    End Sub
    ''' <summary>
    ''' Resets row colours on the split replacement grid the same way, skipping the -1 row index.
    ''' </summary>
    Private Sub DataGrid_split_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridViewSplit.RowPrePaint
        Dim i As Integer = e.RowIndex
        If (i > -1) Then
            With DataGridViewSplit.Rows(i).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
            End With
        End If
    End Sub
    ''' <summary>
    ''' Resets row colours on the transform replacement grid the same way, skipping the -1 row
    ''' index.
    ''' </summary>
    Private Sub DataGrid_transform_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridViewTransform.RowPrePaint
        Dim i As Integer = e.RowIndex
        If (i > -1) Then
            With DataGridViewTransform.Rows(i).DefaultCellStyle
                .ForeColor = DefaultControlForeColor
                .BackColor = DefaultControlBackColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
            End With
        End If
    End Sub
    Private Sub ToolStripButton_banned_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_banned_Delete.Click
        Remove_Entry(DataGrid_banned)
    End Sub
    Private Sub ToolStripButton_RestrictedOrGeneral_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RestrictedOrGeneral_Delete.Click
        Remove_Entry(DataGrid_RestrictedOrGeneral)
    End Sub
    Private Sub ToolStripButton_Sets_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Sets_Delete.Click
        Remove_Entry(DataGrid_SetsInFormat)
    End Sub

    ''' <summary>
    ''' Removes the entry behind the grid's current row from the DataTable bound to the grid. Grids
    ''' bound through a sorted view can show rows in a different order from the table, so the row is
    ''' found by the value of its first cell and not by the grid row index.
    ''' </summary>
    Private Sub Remove_Entry(ByVal dgv As DataGridView)
        Dim current_datatable As DataTable = dgv.DataSource
        Try
            ' The first column is read into an array with DataColumnToArray, and the selected
            ' key's position in that array is used as the table row position to delete.
            Dim aa = DataColumnToArray(current_datatable, current_datatable.Columns(0).ColumnName)
            Dim key As String = dgv(0, dgv.CurrentRow.Index).Value
            Dim index As String = Array.IndexOf(aa, key)
            current_datatable.Rows.RemoveAt(index)
            ' Only the three legality grids need to be laid out again; a removal from any other
            ' grid changes just the table.
            If dgv.Name = "DataGrid_banned" Or dgv.Name = "DataGrid_RestrictedOrGeneral" Or dgv.Name = "DataGrid_SetsInFormat" Then
                Mise_En_Forme_DataGrid_Legalite()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripButton_banned_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton_banned_Add.Click
        Add_Entry(DataGrid_banned)
    End Sub
    Private Sub ToolStripButton_RestrictedOrGeneral_Add_Click(sender As Object, e As EventArgs) Handles ToolStripButton_RestrictedOrGeneral_Add.Click
        Add_Entry(DataGrid_RestrictedOrGeneral)
    End Sub
    Private Sub ToolStripButton_sets_Add_Click(sender As Object, e As EventArgs) Handles ToolStripButton_sets_Add.Click
        Add_Entry(DataGrid_SetsInFormat)
    End Sub
    ''' <summary>
    ''' Opens SaisieNewEntry as a modal dialog, then adds each semicolon-separated value it returns
    ''' to the table behind the given grid. The grid's Name decides which table is written to.
    ''' </summary>
    Private Sub Add_Entry(ByVal dgv As DataGridView)
        'Display a new window, which will be your cards grid located at upperleft of your dgv
        With SaisieNewEntry
            ' The dialog is placed at screen coordinates taken from the legality panel's X plus
            ' the grid parent's X, at the parent's Y.
            .Location = Me.PointToScreen(New Point(Me.panel_legality.Location.X + dgv.Parent.Location.X, dgv.Parent.Location.Y))
        End With
        SaisieNewEntry.ShowDialog()

        While SaisieNewEntry.Visible
        End While
        ' Nothing is added if the dialog was cancelled or the text is empty or only whitespace.
        If SaisieNewEntry.WasClosedOK = False Then Exit Sub 'means Cancel was used
        If String.IsNullOrWhiteSpace(SaisieNewEntry.Entree) Then Exit Sub
        ' Example: "Fire // Ice ; Wear//Tear" splits into "Fire // Ice" and "Wear//Tear" once each
        ' part is trimmed.
        Dim valeur() As String = Split(SaisieNewEntry.Entree, ";")
        For nn = 0 To valeur.Length - 1
            valeur(nn) = Trim(valeur(nn))
        Next

        'Creation de la ligne
        If dgv.Name = "DataGridViewSplit" Then
            For g = 0 To valeur.Length - 1
                Dim r = Card_SplitReplacement.NewRow
                ' " // " is first turned into "//" so both spellings split alike: "Fire // Ice"
                ' gives front "Fire" and back "Ice". A value with no separator, or with more than
                ' one, gives other than two parts and is skipped without a message.
                Dim r_name() = Split(Replace(valeur(g), " // ", "//", 1, -1, CompareMethod.Binary), "//")
                If r_name.Length = 2 Then
                    r.Item("name_front") = Trim(r_name(0))
                    r.Item("name_back") = Trim(r_name(1))
                    Card_SplitReplacement.Rows.Add(r)
                End If
            Next
        End If
        If dgv.Name = "DataGridViewFlip" Then
            For g = 0 To valeur.Length - 1
                Dim r = Card_FlipReplacement.NewRow
                Dim r_name() = Split(Replace(valeur(g), " // ", "//", 1, -1, CompareMethod.Binary), "//")
                If r_name.Length = 2 Then
                    r.Item("name_front") = Trim(r_name(0))
                    r.Item("name_back") = Trim(r_name(1))
                    Card_FlipReplacement.Rows.Add(r)
                End If
            Next
        End If
        If dgv.Name = "DataGridViewTransform" Then
            For g = 0 To valeur.Length - 1
                Dim r = Card_BackReplacement.NewRow
                Dim r_name() = Split(Replace(valeur(g), " // ", "//", 1, -1, CompareMethod.Binary), "//")
                If r_name.Length = 2 Then
                    r.Item("name_front") = Trim(r_name(0))
                    r.Item("name_back") = Trim(r_name(1))
                    Card_BackReplacement.Rows.Add(r)
                End If
            Next
        End If

        If dgv.Name = "DataGrid_banned" Then
            For g = 0 To valeur.Length - 1
                ' If the banned table exists, each value is added to it, and a blank row is added
                ' whenever the table still has fewer than two rows afterwards.
                If Not IsNothing(FormatDataSet_Temp(i_format).Tables("banned_card")) Then
                    Dim NewRow = FormatDataSet_Temp(i_format).Tables("banned_card").NewRow
                    NewRow.Item("banned_card_Text") = valeur(g)
                    FormatDataSet_Temp(i_format).Tables("banned_card").Rows.Add(NewRow)
                    If FormatDataSet_Temp(i_format).Tables("banned_card").Rows.Count < 2 Then
                        Dim NewRow2 = FormatDataSet_Temp(i_format).Tables("banned_card").NewRow
                        NewRow2.Item("banned_card_Text") = ""
                        FormatDataSet_Temp(i_format).Tables("banned_card").Rows.Add(NewRow2)
                    End If
                Else
                    ' When the table is missing, the first value creates it with a single text
                    ' column, adds that value and a blank row, sorts the default view ascending
                    ' with a row filter on the text column, and binds the grid to it; later values
                    ' then take the branch above.
                    FormatDataSet_Temp(i_format).Tables.Add("banned_card")
                    FormatDataSet_Temp(i_format).Tables("banned_card").Columns.Add("banned_card_Text")
                    Dim NewRow = FormatDataSet_Temp(i_format).Tables("banned_card").NewRow
                    NewRow.Item("banned_card_Text") = valeur(g)
                    FormatDataSet_Temp(i_format).Tables("banned_card").Rows.Add(NewRow)
                    Dim NewRow2 = FormatDataSet_Temp(i_format).Tables("banned_card").NewRow
                    NewRow2.Item("banned_card_Text") = ""
                    FormatDataSet_Temp(i_format).Tables("banned_card").Rows.Add(NewRow2)
                    FormatDataSet_Temp(i_format).Tables("banned_card").DefaultView.Sort = "banned_card_Text ASC"
                    FormatDataSet_Temp(i_format).Tables("banned_card").DefaultView.RowFilter = "banned_card_Text <> ' '"
                    dgv.DataSource = FormatDataSet_Temp(i_format).Tables("banned_card")
                End If
            Next
        End If
        If dgv.Name = "DataGrid_RestrictedOrGeneral" Then
            Dim name_of_table As String
            ' The commander-style formats store their second list in "banned_commander", all
            ' others in "restricted_card"; the column name is the table name plus "_Text", for
            ' example "restricted_card_Text".
            If InStr(LCase(ComboBox_availableformat.SelectedItem), "commander") > 0 Or InStr(LCase(ComboBox_availableformat.SelectedItem), "elder dragon highlander") > 0 Then
                name_of_table = "banned_commander"
            Else
                name_of_table = "restricted_card"
            End If
            For g = 0 To valeur.Length - 1
                ' Follows the same add-or-create steps as the banned list, using the chosen table
                ' and column names.
                If Not IsNothing(FormatDataSet_Temp(i_format).Tables(name_of_table)) Then
                    Dim NewRow = FormatDataSet_Temp(i_format).Tables(name_of_table).NewRow
                    NewRow.Item(name_of_table & "_Text") = valeur(g)
                    FormatDataSet_Temp(i_format).Tables(name_of_table).Rows.Add(NewRow)
                    If FormatDataSet_Temp(i_format).Tables(name_of_table).Rows.Count < 2 Then
                        Dim NewRow2 = FormatDataSet_Temp(i_format).Tables(name_of_table).NewRow
                        NewRow2.Item(name_of_table & "_Text") = ""
                        FormatDataSet_Temp(i_format).Tables(name_of_table).Rows.Add(NewRow2)
                    End If
                Else
                    FormatDataSet_Temp(i_format).Tables.Add(name_of_table)
                    FormatDataSet_Temp(i_format).Tables(name_of_table).Columns.Add(name_of_table & "_Text")
                    Dim NewRow = FormatDataSet_Temp(i_format).Tables(name_of_table).NewRow
                    NewRow.Item(name_of_table & "_Text") = valeur(g)
                    FormatDataSet_Temp(i_format).Tables(name_of_table).Rows.Add(NewRow)
                    Dim NewRow2 = FormatDataSet_Temp(i_format).Tables(name_of_table).NewRow
                    NewRow2.Item(name_of_table & "_Text") = ""
                    FormatDataSet_Temp(i_format).Tables(name_of_table).Rows.Add(NewRow2)
                    FormatDataSet_Temp(i_format).Tables(name_of_table).DefaultView.Sort = name_of_table & "_Text ASC"
                    FormatDataSet_Temp(i_format).Tables(name_of_table).DefaultView.RowFilter = name_of_table & "_Text <> ' '"
                    dgv.DataSource = FormatDataSet_Temp(i_format).Tables(name_of_table)
                End If
            Next
        End If
        If dgv.Name = "DataGrid_SetsInFormat" Then
            ' Every value is checked against the master set table's "name" column before anything
            ' is added, so one unknown set shows a message and adds none of the values.
            Dim format_sets As String() = {}
            format_sets = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name")
            'vérifie si tous les sets existent
            For g = 0 To valeur.Length - 1
                Dim index As Integer = Array.IndexOf(format_sets, valeur(g))
                If index = -1 Then
                    MsgBox("The set '" & valeur(g) & "' cannot be found!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next

            For g = 0 To valeur.Length - 1

                ' Rows are added only when the setlist_in_format table already exists; unlike the
                ' two card lists, this table is not created here.
                If Not IsNothing(FormatDataSet_Temp(i_format).Tables("setlist_in_format")) Then
                    Dim NewRow = FormatDataSet_Temp(i_format).Tables("setlist_in_format").NewRow
                    Dim index As Integer = Array.IndexOf(format_sets, valeur(g))
                    'recherche le name_gatherer indépendant de la langue, à l'index trouvé
                    NewRow.Item("set_name") = valeur(g)
                    ' The position found in the name array is used as the row index in the master
                    ' set table, so the array and the table rows must be in the same order for the
                    ' right name_gatherer to be copied.
                    NewRow.Item("set_name_gatherer") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(index).Item("name_gatherer")
                    FormatDataSet_Temp(i_format).Tables("setlist_in_format").Rows.Add(NewRow)
                    ' As with the card lists, a blank row with both columns empty is added while
                    ' the table has fewer than two rows.
                    If FormatDataSet_Temp(i_format).Tables("setlist_in_format").Rows.Count < 2 Then
                        Dim NewRow2 = FormatDataSet_Temp(i_format).Tables("setlist_in_format").NewRow
                        NewRow2.Item("set_name") = ""
                        NewRow2.Item("set_name_gatherer") = ""
                        FormatDataSet_Temp(i_format).Tables("setlist_in_format").Rows.Add(NewRow2)
                    End If
                End If
            Next
        End If

        ' Layout runs after every add, including to the split, flip and transform grids, so the
        ' legality boxes and their titles are refreshed each time.
        Mise_En_Forme_DataGrid_Legalite()
    End Sub

    Private Sub Button_Legend_Click(sender As Object, e As EventArgs) Handles Button_Legend.Click
        LegalityCaption.ShowDialog()
    End Sub

    ''' <summary>
    ''' The chosen quantity, 0, 1 or 2, decides how many type selectors can be used; any other value
    ''' changes nothing. Setting a type combo back to index 0 raises its own handler, which clears
    ''' and disables its text box and updates the advice label.
    ''' </summary>
    Private Sub ComboBox_L_Qty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_L_Qty.SelectedIndexChanged
        If Val(Me.ComboBox_L_Qty.SelectedItem) = 0 Then
            Lbl_L_Type1.Enabled = False
            ComboBox_Type1.SelectedIndex = 0
            ComboBox_Type1.Enabled = False
            Lbl_L_Type2.Enabled = False
            ComboBox_Type2.SelectedIndex = 0
            ComboBox_Type2.Enabled = False
        ElseIf Val(Me.ComboBox_L_Qty.SelectedItem) = 1 Then
            Lbl_L_Type1.Enabled = True
            ComboBox_Type1.Enabled = True
            Lbl_L_Type2.Enabled = False
            ComboBox_Type2.SelectedIndex = 0
            ComboBox_Type2.Enabled = False
        ElseIf Val(Me.ComboBox_L_Qty.SelectedItem) = 2 Then
            Lbl_L_Type1.Enabled = True
            ComboBox_Type1.Enabled = True
            Lbl_L_Type2.Enabled = True
            ComboBox_Type2.Enabled = True
        End If
    End Sub

    Private Sub ComboBox_Type1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Type1.SelectedIndexChanged
        ' Index 1 or any index from 3 up enables the free-text box; for index 0 or 2 its text is
        ' cleared first so no stale value stays behind a disabled box.
        If ComboBox_Type1.SelectedIndex >= 3 Or ComboBox_Type1.SelectedIndex = 1 Then
            TextBox_Type1.Enabled = True
        Else
            TextBox_Type1.Clear()
            TextBox_Type1.Enabled = False
        End If

        ' The advice label shows when either type combo is at index 1 or at 3 or above.
        If ComboBox_Type1.SelectedIndex >= 3 Or ComboBox_Type1.SelectedIndex = 1 Or ComboBox_Type2.SelectedIndex >= 3 Or ComboBox_Type2.SelectedIndex = 1 Then
            Lbl_Advice1.Visible = True
        Else
            Lbl_Advice1.Visible = False
        End If
    End Sub

    Private Sub ComboBox_Type2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Type2.SelectedIndexChanged
        ' For this second type only index 3 and above enable the text box; index 1 leaves it
        ' cleared and disabled, though it still shows the advice label below.
        If ComboBox_Type2.SelectedIndex >= 3 Then
            TextBox_Type2.Enabled = True
        Else
            TextBox_Type2.Clear()
            TextBox_Type2.Enabled = False
        End If

        ' Same test as in the first type's handler, so the label does not depend on which combo
        ' changed last.
        If ComboBox_Type1.SelectedIndex >= 3 Or ComboBox_Type1.SelectedIndex = 1 Or ComboBox_Type2.SelectedIndex >= 3 Or ComboBox_Type2.SelectedIndex = 1 Then
            Lbl_Advice1.Visible = True
        Else
            Lbl_Advice1.Visible = False
        End If
    End Sub

End Class
