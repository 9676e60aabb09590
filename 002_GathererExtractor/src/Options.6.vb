' Builds three export-settings grids on the Options form: Excel card fields, SQL set fields and
' SQL card fields. Each grid has three columns: a read-only translated caption (0), a key or name
' column (1) and an export checkbox (2) that is shown first. Rows come from the DefaultValue_*
' arrays, and saved choices are read back from .cfg files under SoftwareDirectory\data\settings
' through VB file number 1. Each file is closed before the next one opens, so the number is never
' held twice. A missing file or an unmatched entry leaves the row checked with its default value.
Imports System.IO

Partial Public Class Options
    Inherits System.Windows.Forms.Form

#Region "Export Options"
#Region "Load"
    ''' <summary>
    ''' Sets up the Excel card grid and restores each row's checkbox by looking up its default key
    ''' in the saved file, so the file's record order does not matter and keys missing from it show
    ''' up checked.
    ''' </summary>
    Private Sub Load_XLSExplort()
        'Excel
        With DataGrid_XLSCards
            'general table options
            .BackgroundColor = DefaultControlBackColor
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditOnKeystroke
            ' RowTemplate applies only to rows created after it is set, so it has to come before
            ' RowCount.
            .RowTemplate.Height = 17

            'rows
            .RowCount = DefaultValue_ExcelCards.Length



            'columns
            .ColumnCount = 3

            'headers
            For c As Integer = 0 To .ColumnCount - 1 - 1
                ' The bound is ColumnCount - 2 = 1, so only columns 0 and 1 get headers, from
                ' Lbl_LT(18, 1) and Lbl_LT(18, 2); the checkbox column has none.
                .Columns(c).HeaderText = Lbl_LT(18, 1 + c)
            Next


            'exportcheckbox
            For i As Integer = 0 To .RowCount - 1
                ' ColumnCount creates plain text columns, so each cell in column 2 is swapped for
                ' a checkbox cell one row at a time.
                .Item(2, i) = New DataGridViewCheckBoxCell
                .Item(2, i).Value = True
            Next

            'properties
            .Columns(2).DisplayIndex = 0
            ' DisplayIndex only moves the column on screen; code still reaches the checkbox as
            ' column index 2.
            .Columns(2).Width = 21
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable


            .Columns(0).Width = 239
            .Columns(0).ReadOnly = True
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

            ' In the Excel grid, column 1 is hidden and only carries the key in its Tag.
            .Columns(1).Visible = False
            .Columns(1).Width = 85
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

            For i As Integer = 0 To .RowCount - 1
                ' Row i gets Lbl_LT(8, 2 + i) as its default caption, e.g. row 0 gets Lbl_LT(8,
                ' 2). The rows set below are overwritten. Because row 31 is addressed,
                ' DefaultValue_ExcelCards needs at least 32 entries.
                .Item(0, i).Value = Lbl_LT(8, 2 + i)
            Next
            'translate the languages into csv/excel
            .Item(0, 2).Value = Lbl_LT(5, 1)
            .Item(0, 4).Value = Lbl_LT(17, 5)
            .Item(0, 6).Value = Lbl_LT(17, 9)
            .Item(0, 7).Value = Lbl_LT(17, 6)
            .Item(0, 8).Value = Lbl_LT(17, 7)
            .Item(0, 9).Value = Lbl_LT(17, 8)
            .Item(0, 12).Value = Lbl_LT(17, 10)
            .Item(0, 22).Value = Lbl_LT(8, 24)
            .Item(0, 23).Value = Lbl_LT(8, 27)
            .Item(0, 24).Value = Lbl_LT(8, 28)
            .Item(0, 25).Value = Lbl_LT(8, 29)
            .Item(0, 19).Value = Lbl_LT(8, 21) & " (EUR)"
            .Item(0, 20).Value = Lbl_LT(8, 21) & " (USD)"
            .Item(0, 21).Value = Lbl_LT(8, 21) & " (TIX)"
            .Item(0, 26).Value = Lbl_LT(8, 30)
            .Item(0, 27).Value = Lbl_LT(17, 4)
            .Item(0, 28).Value = Lbl_LT(17, 11)
            .Item(0, 29).Value = Lbl_LT(17, 12)
            .Item(0, 30).Value = Lbl_LT(17, 13)
            .Item(0, 31).Value = Lbl_LT(8, 25)


            'load from file
            Dim lines(-1) As String
            Dim enabled(-1) As Boolean
            ' The file holds records of two lines each: a key, then its enabled flag as text.
            If File.Exists(SoftwareDirectory & "\data\settings\excel_export_cards2.cfg") Then
                FileOpen(1, SoftwareDirectory + "\data\settings\excel_export_cards2.cfg", OpenMode.Input)
                Do While Not EOF(1)
                    ' Each array grows by one per record, so lines and enabled keep the same
                    ' length and one index addresses the same record in both.
                    ReDim Preserve lines(lines.Length)
                    lines(lines.Length - 1) = LineInput(1)
                    ReDim Preserve enabled(enabled.Length)
                    ' The text line is converted implicitly to Boolean, so it has to read as True
                    ' or False.
                    enabled(enabled.Length - 1) = LineInput(1)
                Loop
                FileClose(1)
                For i As Integer = 0 To .RowCount - 1
                    ' IndexOf returns the first match, so if a key appears twice the earlier
                    ' record wins. Example: with saved keys {"A", "B"} and
                    ' DefaultValue_ExcelCards(i) = "B", index is 1 and enabled(1) sets the
                    ' checkbox.
                    Dim index As Integer = Array.IndexOf(lines, DefaultValue_ExcelCards(i))
                    If index > -1 Then
                        ' The Tag holds the key in every branch, including the no-file branch
                        ' below, so each row keeps its key.
                        .Item(1, i).Tag = DefaultValue_ExcelCards(i)
                        .Item(2, i).Value = enabled(index)
                    Else
                        .Item(1, i).Tag = DefaultValue_ExcelCards(i)
                        .Item(2, i).Value = True
                    End If
                Next
            Else
                For i As Integer = 0 To .RowCount - 1
                    .Item(2, i).Value = True
                    .Item(1, i).Tag = DefaultValue_ExcelCards(i)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sets up the SQL sets grid and the SQL cards grid. In both, column 1 stays visible and
    ''' editable and holds the output name for each field.
    ''' </summary>
    Private Sub Load_SQLExplort()
        With DataGrid_SQLSets
            'general table options
            .BackgroundColor = DefaultControlBackColor
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditOnKeystroke
            .RowTemplate.Height = 17

            'rows
            .RowCount = DefaultValue_SQLSets.Length

            'columns
            .ColumnCount = 3
            'headers
            For c As Integer = 0 To .ColumnCount - 1 - 1
                ' Both SQL grids take their headers from Lbl_LT(19, 1) and Lbl_LT(19, 2).
                .Columns(c).HeaderText = Lbl_LT(19, 1 + c)
            Next


            'exportcheckbox
            For i As Integer = 0 To .RowCount - 1
                .Item(2, i) = New DataGridViewCheckBoxCell
                .Item(2, i).Value = True
            Next

            'properties
            .Columns(2).DisplayIndex = 0
            .Columns(2).Width = 21
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable


            .Columns(0).Width = 154
            .Columns(0).ReadOnly = True
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns(1).Width = 85
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

            'translate the languages
            .Item(0, 0).Value = Lbl_LT(8, 3)
            .Item(0, 1).Value = Lbl_LT(5, 9)
            .Item(0, 2).Value = Lbl_LT(5, 3)
            .Item(0, 3).Value = Lbl_LT(5, 7)
            .Item(0, 4).Value = Lbl_LT(12, 5)


            'load from file
            If File.Exists(SoftwareDirectory & "\data\settings\SQL_export_sets.cfg") Then
                ' This file is positional, not keyed: for row i it holds an enabled line, then a
                ' name line, in the same order as DefaultValue_SQLSets.
                FileOpen(1, SoftwareDirectory + "\data\settings\SQL_export_sets.cfg", OpenMode.Input)
                For i As Integer = 0 To .RowCount - 1
                    Try
                        .Item(2, i).Value = LineInput(1)
                        .Item(1, i).Value = LineInput(1)
                        ' An empty saved name falls back to the row's default.
                        If .Item(1, i).Value = "" Then
                            .Item(1, i).Value = DefaultValue_SQLSets(i)
                        End If
                    Catch ex As Exception
                        .Item(2, i).Value = True
                        .Item(1, i).Value = DefaultValue_SQLSets(i)
                    End Try
                Next
                ' Closing after the loop frees file number 1 for the cards file read below.
                FileClose(1)
            Else
                For i As Integer = 0 To .RowCount - 1
                    .Item(2, i).Value = True
                    .Item(1, i).Value = DefaultValue_SQLSets(i)
                Next
            End If

        End With

        ' Uses the same captions as the Excel grid, but column 1 is visible and keeps an editable
        ' name next to the key held in its Tag.
        With DataGrid_SQLCards
            'general table options
            .BackgroundColor = DefaultControlBackColor
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditOnKeystroke
            .RowTemplate.Height = 17

            'rows
            .RowCount = DefaultValue_SQLCards.Length
            'columns
            .ColumnCount = 3

            'headers
            For c As Integer = 0 To .ColumnCount - 1 - 1
                .Columns(c).HeaderText = Lbl_LT(19, 1 + c)
            Next

            'exportcheckbox
            For i As Integer = 0 To .RowCount - 1
                .Item(2, i) = New DataGridViewCheckBoxCell
                .Item(2, i).Value = True
            Next


            'properties
            .Columns(2).DisplayIndex = 0
            .Columns(2).Width = 21
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable


            .Columns(0).Width = 154
            .Columns(0).ReadOnly = True
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns(1).Width = 85
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

            For i As Integer = 0 To .RowCount - 1
                .Item(0, i).Value = Lbl_LT(8, 2 + i)
            Next
            'translate the languages
            .Item(0, 2).Value = Lbl_LT(5, 1)
            .Item(0, 4).Value = Lbl_LT(17, 5)
            .Item(0, 6).Value = Lbl_LT(17, 9)
            .Item(0, 7).Value = Lbl_LT(17, 6)
            .Item(0, 8).Value = Lbl_LT(17, 7)
            .Item(0, 9).Value = Lbl_LT(17, 8)
            .Item(0, 12).Value = Lbl_LT(17, 10)
            .Item(0, 22).Value = Lbl_LT(8, 24)
            .Item(0, 23).Value = Lbl_LT(8, 27)
            .Item(0, 24).Value = Lbl_LT(8, 28)
            .Item(0, 25).Value = Lbl_LT(8, 29)
            .Item(0, 19).Value = Lbl_LT(8, 21) & " (EUR)"
            .Item(0, 20).Value = Lbl_LT(8, 21) & " (USD)"
            .Item(0, 21).Value = Lbl_LT(8, 21) & " (TIX)"
            .Item(0, 26).Value = Lbl_LT(8, 30)
            .Item(0, 27).Value = Lbl_LT(17, 4)
            .Item(0, 28).Value = Lbl_LT(17, 11)
            .Item(0, 29).Value = Lbl_LT(17, 12)
            .Item(0, 30).Value = Lbl_LT(17, 13)
            .Item(0, 31).Value = Lbl_LT(8, 25)


            'load from file
            Dim lines(-1) As String
            Dim enabled(-1) As Boolean
            Dim tagnames(-1) As String
            ' Each record here has three lines: key, name, enabled flag. The three arrays grow
            ' together so that one index addresses one record.
            If File.Exists(SoftwareDirectory & "\data\settings\SQL_export_cards2.cfg") Then
                FileOpen(1, SoftwareDirectory + "\data\settings\SQL_export_cards2.cfg", OpenMode.Input)
                Do While Not EOF(1)
                    ReDim Preserve tagnames(tagnames.Length)
                    tagnames(tagnames.Length - 1) = LineInput(1)
                    ReDim Preserve lines(lines.Length)
                    lines(lines.Length - 1) = LineInput(1)
                    ReDim Preserve enabled(enabled.Length)
                    enabled(enabled.Length - 1) = LineInput(1)
                Loop
                FileClose(1)
                For i As Integer = 0 To .RowCount - 1
                    ' Matching is done on the key, and the name comes from the same record.
                    ' Example: if the second record is "X", "colX", "False", the row whose default
                    ' is "X" gets index 1, the name "colX" and an unchecked box.
                    Dim index As Integer = Array.IndexOf(tagnames, DefaultValue_SQLCards(i))
                    If index > -1 Then
                        .Item(1, i).Tag = DefaultValue_SQLCards(i)
                        .Item(1, i).Value = lines(index)
                        .Item(2, i).Value = enabled(index)
                    Else
                        .Item(1, i).Tag = DefaultValue_SQLCards(i)
                        ' If no record matches, the key itself is used as the output name.
                        .Item(1, i).Value = DefaultValue_SQLCards(i)
                        .Item(2, i).Value = True
                    End If
                Next
            Else
                For i As Integer = 0 To .RowCount - 1
                    .Item(2, i).Value = True
                    .Item(1, i).Value = DefaultValue_SQLCards(i)
                    .Item(1, i).Tag = DefaultValue_SQLCards(i)
                Next
            End If

        End With
    End Sub
#End Region
#End Region
End Class
