' Lets the user edit the set table stored in data\Abreviations.cfg, where each line holds one
' set's fields joined by " // " and the seventh field is its Gatherer name. On load, the file is
' read into parallel arrays. One grid row is then built for each row of the main window's edition
' grid, matched by Gatherer name, and the loaded names are kept for later renaming. Rows with an
' empty required cell are tinted after every fill, add, delete or cell edit. Saving handles empty
' names and duplicate second-column values, rewrites the file from the grid, then refreshes the
' booster pack file, format legality and each format's set names.
Imports Microsoft.VisualBasic.FileIO.FileSystem

Public Class Edition
    ''' <summary>
    ''' Display names as loaded from the file, index-aligned with EditionNameGathererOld;
    ''' Update_BoosterPackFile uses the pair to turn a name saved before this edit back into its
    ''' Gatherer name.
    ''' </summary>
    Dim EditionNameOld As String() = {}
    Dim EditionNameGathererOld As String() = {}

    Private Sub Edition_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Icon = SoftwareIcon
        Text = SoftwareName & " " & Chr(151) & " " & Lbl_LT(3, 5)
        ClientSize = New Size((712) - BorderWidth, (746) - BorderHeight)
        BackColor = DefaultControlBackColor

        '*************** SETUP DES PARAMETRES GENERAUX DU DATAGRIDVIEW_EDITIONS ***************
        DataGridEdition.ColumnCount = DataGridEditionColumnCount - 2
        DataGridEdition.Columns(0).Name = Lbl_LT(5, 1)
        DataGridEdition.Columns(1).Name = Lbl_LT(5, 2)
        DataGridEdition.Columns(2).Name = Lbl_LT(5, 8)
        DataGridEdition.Columns(3).Name = "magiccards.info"
        DataGridEdition.Columns(4).Name = Lbl_LT(5, 3)

        ' The checkbox is added between the two ColumnCount settings so it becomes column 5, and
        ' raising ColumnCount afterwards appends the text column at index 6 that holds the
        ' Gatherer name, matching field 6 of the file.
        Dim CBox_Promo = New DataGridViewCheckBoxColumn
        CBox_Promo.Name = "Promo?"
        DataGridEdition.Columns.Add(CBox_Promo)

        DataGridEdition.ColumnCount = DataGridEditionColumnCount
        DataGridEdition.Columns(6).Name = Lbl_LT(5, 1) & " Gatherer"

        Button_AddRow.Text = Lbl_LT(5, 4)
        Button_DelRow.Text = Lbl_LT(5, 5)

        Button_Save.Text = Lbl_LT(5, 6)
        Button_Save.TextAlign = ContentAlignment.MiddleCenter

        ' Column 6 is the key used to match file lines to sets, so users cannot edit it; it only
        ' shows up inside the save prompts.
        DataGridEdition.Columns(6).ReadOnly = True
        DataGridEdition.Columns(6).Visible = False

        With DataGridEdition
            .Columns(5).Width = 45
            .Columns(4).Width = 104
            .Columns(3).Width = 85
            .Columns(2).Width = 85
            .Columns(1).Width = 85
            .Columns(0).Width = 345
            .Columns(6).Width = 260

            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .RowTemplate.Height = 18

            ' Column 3 stays hidden: testrougerow ignores it and saving always writes it empty.
            .Columns(3).Visible = False
        End With

        ' With every column not sortable, clicking a header does not reorder rows.
        For i = 0 To DataGridEdition.ColumnCount - 1
            DataGridEdition.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Remplissage()

        ' Rows are filled first and then ordered by display name.
        DataGridEdition.Sort(DataGridEdition.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub Remplissage()
        ' Reused for every row; every branch resets fields 1 to 5, but field 0 is assigned only
        ' when the file had entries.
        Dim EditionDefinition(DataGridEditionColumnCount - 1) As String
        Dim AbreviationToArray1 As String() = {}
        Dim AbreviationToArray2 As String() = {}
        Dim AbreviationToArray3 As String() = {}
        Dim AbreviationToArray4 As String() = {}
        Dim AbreviationToArray5 As String() = {}
        Dim AbreviationToArray6 As String() = {}
        Dim AbreviationToArray7 As Boolean() = {}

        If IO.File.Exists(SoftwareDirectory & "\data\Abreviations.cfg") Then
            FileOpen(1, SoftwareDirectory & "\data\Abreviations.cfg", OpenMode.Input)
            Try
            Do Until EOF(1)
                Dim line = LineInput(1)
                Dim linesplit As String() = Split(line, " // ")
                ReDim Preserve AbreviationToArray1(AbreviationToArray1.Length), AbreviationToArray2(AbreviationToArray2.Length), AbreviationToArray3(AbreviationToArray3.Length), AbreviationToArray4(AbreviationToArray4.Length), AbreviationToArray5(AbreviationToArray5.Length), AbreviationToArray6(AbreviationToArray6.Length), AbreviationToArray7(AbreviationToArray7.Length)

                ' Field 6 is read outside any Try; once it exists, fields 0 to 5 exist too.
                AbreviationToArray2(AbreviationToArray2.Length - 1) = linesplit(6)
                Try
                    AbreviationToArray1(AbreviationToArray1.Length - 1) = linesplit(0)
                Catch ex As Exception
                End Try
                Try
                    AbreviationToArray3(AbreviationToArray3.Length - 1) = linesplit(1)
                Catch ex As Exception
                End Try
                Try
                    AbreviationToArray4(AbreviationToArray4.Length - 1) = linesplit(2)
                Catch ex As Exception
                End Try
                Try
                    AbreviationToArray5(AbreviationToArray5.Length - 1) = linesplit(3)
                Catch ex As Exception
                End Try
                Try
                    AbreviationToArray6(AbreviationToArray6.Length - 1) = linesplit(4)
                Catch ex As Exception
                End Try
                ' Field 5 is converted to Boolean; text that does not convert, such as an empty
                ' field, is caught and leaves the slot False.
                Try
                    AbreviationToArray7(AbreviationToArray7.Length - 1) = linesplit(5)
                Catch ex As Exception
                End Try
            Loop
            Finally
                ' File number 1 is closed even when a line throws out of the loop.
                FileClose(1)
            End Try
        End If

        For i = 0 To FenetrePrincipale.DataGridView_Editions.Rows.Count - 1
            EditionDefinition(6) = FenetrePrincipale.DataGridView_Editions(FenetrePrincipale.DataGridView_Editions.Columns("name_gatherer").Index, i).Value
            ' With no file entries, field 0 is never set and stays Nothing, so every name cell is
            ' empty, every row turns red and saving offers to copy the Gatherer names.
            If AbreviationToArray1.Length > 0 Then
                Dim k As Integer = Array.IndexOf(AbreviationToArray2, EditionDefinition(6))
                ' Example: a main-grid Gatherer name found at file index 3 takes all its cells
                ' from index 3; an unknown one shows its Gatherer name as display name, blank
                ' cells and an unticked checkbox.
                If k > -1 Then
                    EditionDefinition(0) = AbreviationToArray1(k)
                    EditionDefinition(1) = AbreviationToArray3(k)
                    EditionDefinition(2) = AbreviationToArray4(k)
                    EditionDefinition(3) = AbreviationToArray5(k)
                    EditionDefinition(4) = AbreviationToArray6(k)
                    EditionDefinition(5) = AbreviationToArray7(k)
                Else
                    EditionDefinition(0) = EditionDefinition(6)
                    EditionDefinition(1) = ""
                    EditionDefinition(2) = ""
                    EditionDefinition(3) = ""
                    EditionDefinition(4) = ""
                    ' False goes into a String array, so the cell receives the text "False".
                    EditionDefinition(5) = False
                End If
            Else
                EditionDefinition(1) = ""
                EditionDefinition(2) = ""
                EditionDefinition(3) = ""
                EditionDefinition(4) = ""
                EditionDefinition(5) = False
            End If

            DataGridEdition.Rows.Add(EditionDefinition)
        Next

        ' Kept before any user edit so the booster pack update can still find the old names.
        EditionNameOld = AbreviationToArray1
        EditionNameGathererOld = AbreviationToArray2

        testrougerow()
    End Sub

    Private Sub ButtonAddLine_Click(sender As System.Object, e As System.EventArgs) Handles Button_AddRow.Click
        Dim EditionDefinition(DataGridEdition.ColumnCount - 1) As String
        For I = 0 To EditionDefinition.Length - 1
            EditionDefinition(I) = ""
        Next
        DataGridEdition.Rows.Add(EditionDefinition)
        testrougerow()
    End Sub

    Private Sub ButtonDelRow_Click(sender As System.Object, e As System.EventArgs) Handles Button_DelRow.Click
        DataGridEdition.Rows.RemoveAt(DataGridEdition.CurrentRow.Index)
        testrougerow()
    End Sub

    ''' <summary>
    ''' A row is tinted LightRouge when any of columns 0, 1, 2 or 4 is empty. VB's = treats Nothing
    ''' as equal to "", so unset cells count as empty; for example, a row with a name and column 1
    ''' but a blank column 2 turns red.
    ''' </summary>
    Private Sub testrougerow()
        Dim i As Integer = 0
        For k = 0 To DataGridEdition.RowCount - 1
            Dim bool = True
            For j = 0 To 4
                ' And does not short-circuit, so column 3 is still read, but its result never
                ' affects the row.
                If j <> 3 And DataGridEdition(j, k).Value = "" Then
                    bool = False
                End If
            Next
            If bool Then
                DataGridEdition.Rows(k).DefaultCellStyle.BackColor = DefaultControlWindowColor
                i += 1
            Else
                DataGridEdition.Rows(k).DefaultCellStyle.BackColor = LightRouge
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on every committed cell change so the tint follows the edits.
    ''' </summary>
    Private Sub DataGridEdition_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridEdition.CellValueChanged
        testrougerow()
    End Sub

#Region " Saving code "
    ''' <summary>
    ''' Save proceeds in order: empty names, duplicate check, file rewrite, then refresh of
    ''' dependent data; each prompt can stop it before anything is written.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As System.Object, e As System.EventArgs) Handles Button_Save.Click
        Dim sans_nom As String = ""
        For i = 0 To DataGridEdition.RowCount - 1
            Dim temp As String = DataGridEdition.Item(Lbl_LT(5, 1), i).Value
            If String.IsNullOrEmpty(temp) Then
                ' Each row whose name cell is empty is listed by its Gatherer name.
                sans_nom = sans_nom + vbCr + "Gatherer name: " + DataGridEdition.Item(Lbl_LT(5, 1) & " Gatherer", i).Value
            End If
        Next

        If Not String.IsNullOrEmpty(sans_nom) Then
            Dim bouton_reponse = MsgBox(Lbl_LT(6, 10) & sans_nom & vbCr & vbCr & Lbl_LT(6, 11), MsgBoxStyle.OkCancel)
            ' OK copies the Gatherer name into each empty name; Cancel leaves without writing.
            If bouton_reponse = MsgBoxResult.Ok Then
                For i = 0 To DataGridEdition.RowCount - 1
                    Dim Temp As String = DataGridEdition.Item(Lbl_LT(5, 1), i).Value
                    If String.IsNullOrEmpty(Temp) Then
                        DataGridEdition.Item(Lbl_LT(5, 1), i).Value = DataGridEdition.Item(Lbl_LT(5, 1) & " Gatherer", i).Value
                    End If
                Next
            ElseIf bouton_reponse = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        ' Trimmed second-column values, skipping cells that hold Nothing.
        Dim EditionGathererName_Old_To_Check As String() = {}
        For i = 0 To DataGridEdition.RowCount - 1
            If Not IsNothing(DataGridEdition.Item(Lbl_LT(5, 2), i).Value) Then
                ReDim Preserve EditionGathererName_Old_To_Check(EditionGathererName_Old_To_Check.Length)
                EditionGathererName_Old_To_Check(EditionGathererName_Old_To_Check.Length - 1) = Trim(DataGridEdition.Item(Lbl_LT(5, 2), i).Value)
            End If
        Next
        ' Keeps each value that occurs more than once; for example, {"A","B","A"} gives {"A"}.
        Dim DoublonGathererName = (From x In EditionGathererName_Old_To_Check _
             Group x By x Into Group _
             Where Group.Count > 1 _
             Select x)

        Dim DoublonText As String = ""

        If DoublonGathererName.Count > 0 Then
            For j = 0 To DoublonGathererName.Count - 1
                Dim k As Integer = -1
                Do
                    ' Searching from k+1 walks every occurrence, and k is then read as a grid row
                    ' index; "A" at indexes 0 and 2 adds "[A] name0" and "[A] name2".
                    k = Array.IndexOf(EditionGathererName_Old_To_Check, DoublonGathererName(j), k + 1)
                    If k = -1 Then
                        Exit Do
                    End If
                    DoublonText = DoublonText + "[" + DoublonGathererName(j) + "] " + DataGridEdition(0, k).Value + vbCr
                Loop
            Next
            Dim rep = MsgBox(Lbl_LT(5, 10) & vbCr & DoublonText & vbCr & Lbl_LT(10, 17), MsgBoxStyle.OkCancel)
            ' OK saves despite the duplicates.
            If rep = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        Try
            ' Output mode truncates the file. Each row becomes one line with all columns in grid
            ' order joined by " // ", so positions match what Remplissage reads: name at 0,
            ' checkbox at 5, Gatherer name at 6.
            FileOpen(1, SoftwareDirectory & "\data\Abreviations.cfg", OpenMode.Output)
            For K = 0 To DataGridEdition.RowCount - 1
                Dim Text As String = ""
                For J = 0 To DataGridEdition.ColumnCount - 1
                    Dim Text2 As String
                    If Not IsNothing(DataGridEdition.Item(J, K).Value) Then
                        ' Column 3 is written as an empty field, so any value typed there is
                        ' dropped.
                        If J <> 3 Then
                            Text2 = Trim(DataGridEdition.Item(J, K).Value.ToString)
                        Else
                            Text2 = ""
                        End If
                    Else
                        Text2 = ""
                    End If
                    If J < DataGridEdition.ColumnCount - 1 Then
                        Text = Text & Text2 & " // "
                    Else
                        Text = Text & Text2
                    End If
                Next
                Print(1, Text)
                ' Print writes the text; WriteLine then ends the line.
                WriteLine(1)
            Next
            FileClose(1)
        Catch ex As Exception
            ' After this message the method stops and the form stays open with its edits.
            MsgBox("You have no permission to write files. " & vbCr & "Please make sure you run " & SoftwareName & " as administrator.")
            FileClose(1)
            Exit Sub
        End Try

        ' These updates run only after the file has been written successfully.
        FenetrePrincipale.Check_fully_info()

        Options.Update_BDD_Setcode()
        Update_BoosterPackFile()
        'DONNE PLUS D'INFORMATION SUR LES SETS QUAND ON FAIT LE SAVE DE L'EDITION SET MAIS N'AUGMENTE PAS VRAIMENT LE TEMPS DE TRAITEMENT
        For i = 0 To FormatDataSet.Length - 1
            ' LegalitySave is called once for each format data set.
            Options.LegalitySave(i, "name")
        Next

        ' Each format's set-list row that has a Gatherer name gets its set_name replaced by the
        ' name in the same row of the set table as that Gatherer name.
        Dim Edition_gatherer_list = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")
        For c = 0 To AvailableFormatCode.Length - 1
            For l = 0 To FormatDataSet(c).Tables("setlist_in_format").Rows.Count - 1
                If Not String.IsNullOrEmpty(FormatDataSet(c).Tables("setlist_in_format").Rows(l)("set_name_gatherer")) Then
                    Dim j As Integer = Array.IndexOf(Edition_gatherer_list, FormatDataSet(c).Tables("setlist_in_format").Rows(l)("set_name_gatherer"))
                    FormatDataSet(c).Tables("setlist_in_format").Rows(l)("set_name") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(j)("name")
                End If
            Next
        Next

        ' Closing raises FormClosed, which disposes the form.
        Close()
    End Sub

    ''' <summary>
    ''' Rewrites BoosterPacks.cfg through a temporary file. Fields 10 and 12 of each line hold set
    ''' names: each is looked up in EditionNameOld, taken to its Gatherer name, then to the current
    ''' name in the set table. Names not found in either step are written unchanged.
    ''' </summary>
    Private Sub Update_BoosterPackFile()
        Dim Edition_gatherer_list = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")

        If IO.File.Exists(SoftwareDirectory & "\data\BoosterPacks.cfg") Then
            FileOpen(1, SoftwareDirectory & "\data\BoosterPacks.cfg", OpenMode.Input)
            FileOpen(2, SoftwareDirectory & "\data\BoosterPacks.cfg_tmp", OpenMode.Output)
            Try
            Do Until EOF(1)
                Dim line = LineInput(1)
                Dim linesplit As String() = Split(line, " // ")
                ' Example: if field 10 holds an old name at index 2, EditionNameGathererOld(2)
                ' gives its Gatherer name, and the set-table row with that Gatherer name supplies
                ' the new text.
                For Each k In {10, 12}
                    Dim i As Integer = Array.IndexOf(EditionNameOld, linesplit(k))
                    If i > -1 Then
                        Dim edition_name_in_gatherer = EditionNameGathererOld(i)
                        Dim j As Integer = Array.IndexOf(Edition_gatherer_list, edition_name_in_gatherer)
                        ' Only field k changes; the line is rebuilt from its fields.
                        If j > -1 Then
                            linesplit(k) = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(j)("name")
                            line = Join(linesplit, " // ")
                        End If
                    End If
                Next
                Print(2, line)
                WriteLine(2)
            Loop
            Finally
                FileClose(1)
                FileClose(2)
            End Try

            ' The original is deleted only after both files are closed; the temporary file then
            ' takes its name.
            My.Computer.FileSystem.DeleteFile(SoftwareDirectory & "\data\BoosterPacks.cfg")
            My.Computer.FileSystem.RenameFile(SoftwareDirectory & "\data\BoosterPacks.cfg_tmp", "BoosterPacks.cfg")
        End If
    End Sub

#End Region

    Private Sub Edition_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close frees the form and its grid once the window is gone.
        Dispose()
    End Sub
End Class
