' Keeps the booster pack exception table of the Options form: each row of DataSet_Exceptions table
' "list" holds per-set slot counts, probabilities, extra-slot list settings, and foil and
' masterpiece settings. Populate_DataSet_Exceptions builds the table, puts a "Default" row from
' the Options_OCTGN_* controls first and appends rows read from data\BoosterPacks.cfg. It then
' refreshes the set combo box and the info label; Button_AddException_Click appends one row from
' the exception panel and does the same two refreshes. Rows are keyed through the master "set"
' table of FenetrePrincipale, using name_gatherer for stored names and name for display names. The
' flip, split and back replacement lists are read into shared DataTables and written from three
' grids as "left // right" lines, all through file number 1, which each method closes before the
' next FileOpen.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Gatherer_Extractor.Global_Variables
Imports Gatherer_Extractor.Global_Functions

Partial Public Class Options
    Inherits System.Windows.Forms.Form

#Region "Exceptions"
    ''' <summary>
    ''' Creates the "list" table with its eighteen columns; counts are Integer columns, while
    ''' probabilities, types, lists and flags are String columns, so Boolean flags written later are
    ''' kept as text such as "True".
    ''' </summary>
    Private Sub DefineDataSetExceptions()
        ' Adding a second table named "list" raises a DuplicateNameException; swallowing it lets
        ' Populate_DataSet_Exceptions call this on every refresh and keep the existing table and
        ' columns.
        Try
            DataSet_Exceptions.Tables.Add("list")
            With DataSet_Exceptions.Tables("list")
                .Columns.Add("set_name", GetType(String))
                .Columns.Add("set_name_user", GetType(String))
                .Columns.Add("nbre_M", GetType(Integer))
                .Columns.Add("prob_M", GetType(String))
                .Columns.Add("nbre_R", GetType(Integer))
                .Columns.Add("prob_R", GetType(String))
                .Columns.Add("nbre_U", GetType(Integer))
                .Columns.Add("nbre_C", GetType(Integer))
                .Columns.Add("nbre_L", GetType(Integer))
                .Columns.Add("type_L1", GetType(String))
                .Columns.Add("list_L1", GetType(String))
                .Columns.Add("type_L2", GetType(String))
                .Columns.Add("list_L2", GetType(String))
                .Columns.Add("has_foil", GetType(String))
                .Columns.Add("prob_F", GetType(String))
                .Columns.Add("has_MP", GetType(String))
                .Columns.Add("prob_MP", GetType(String))
                .Columns.Add("list_MP_id", GetType(String))
            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the whole exception table: clears it, inserts exactly one "Default" row first, then
    ''' the file rows; Update_ExceptionsInfo relies on that single Default row by subtracting 1 from
    ''' the row count.
    ''' </summary>
    Public Sub Populate_DataSet_Exceptions()
        DefineDataSetExceptions()
        ' Clear any data 
        DataSet_Exceptions.Tables("list").Rows.Clear()

        ' The Default row takes its values from the Value of the Options_OCTGN_* controls; its
        ' three list columns start empty because it carries no set or id lists.
        Dim newrow As DataRow = DataSet_Exceptions.Tables("list").NewRow
        newrow.Item("set_name") = "Default"
        newrow.Item("set_name_user") = "Default"
        newrow.Item("nbre_M") = Options_OCTGN_M_qty.Value
        newrow.Item("prob_M") = Options_OCTGN_M_proba.Value
        newrow.Item("nbre_R") = Options_OCTGN_R_qty.Value
        newrow.Item("prob_R") = Options_OCTGN_R_proba.Value
        newrow.Item("nbre_U") = Options_OCTGN_U_qty.Value
        newrow.Item("nbre_C") = Options_OCTGN_C_qty.Value
        newrow.Item("nbre_L") = Options_OCTGN_L_qty.Value
        newrow.Item("type_L1") = Options_OCTGN_L_type1.Value
        newrow.Item("list_L1") = ""
        newrow.Item("type_L2") = Options_OCTGN_L_type2.Value
        newrow.Item("list_L2") = ""
        newrow.Item("has_foil") = Options_OCTGN_F_boo.Value
        newrow.Item("prob_F") = Options_OCTGN_F_proba.Value
        newrow.Item("has_MP") = Options_OCTGN_MP_boo.Value
        newrow.Item("prob_MP") = Options_OCTGN_MP_proba.Value
        newrow.Item("list_MP_id") = ""
        DataSet_Exceptions.Tables("list").Rows.Add(newrow)

        ' Check if list of exceptions exist
        LoadBoosterPack()


        ' rebuild combobox
        Rebuild_ComboboxSetExceptions()

        ' update info
        Update_ExceptionsInfo()

    End Sub
    ''' <summary>
    ''' Saves the three replacement grids to text files under SoftwareDirectory\data, one "column0
    ''' // column1" line per grid row, replacing each file's content (OpenMode.Output);
    ''' Load_SpecialReplacement reads the same format back.
    ''' </summary>
    Public Sub Write_SpecialReplacement()

        ' DGV and File are paired by index, so the Transform grid is saved to
        ' Card_BackReplacement, the file Load_SpecialReplacement reads into Card_BackReplacement.
        Dim DGV() As DataGridView = {DataGridViewFlip, DataGridViewSplit, DataGridViewTransform}
        Dim File() As String = {"Card_FlipReplacement", _
                                "Card_SplitReplacement", _
                                "Card_BackReplacement"}

        For i = 0 To DGV.Length - 1
            'open file
            FileOpen(1, SoftwareDirectory & "/data/" & File(i) & ".cfg", OpenMode.Output)
            ' Each row counted by RowCount becomes one line, with both cells converted through
            ' ToString.
            For j = 0 To DGV(i).RowCount - 1
                ' Print writes no line end, so the WriteLine(1) call with no values ends the line;
                ' cells "Alpha" and "Beta" give the line "Alpha // Beta".
                Print(1, DGV(i)(0, j).Value.ToString & " // " & DGV(i)(1, j).Value.ToString)
                WriteLine(1)
            Next


            ' Closing file number 1 inside the loop frees it for the next grid's FileOpen.
            FileClose(1)
        Next

    End Sub
    ''' <summary>
    ''' Replaces Card_BackReplacement, Card_SplitReplacement and Card_FlipReplacement with fresh
    ''' tables read from their .cfg files; the three blocks differ only in table and file name, and
    ''' the files are expected to exist because FileOpen in Input mode raises an error otherwise.
    ''' </summary>
    Public Sub Load_SpecialReplacement()


        ' variables 
        Dim lng_ As String

        ' Load Back Replacement
        Card_BackReplacement = New DataTable
        ' Columns added without a type default to String.
        Card_BackReplacement.Columns.Add("name_front")
        Card_BackReplacement.Columns.Add("name_back")
        ' The sort applies to DefaultView only; Rows keep the order of the file.
        Card_BackReplacement.DefaultView.Sort = "name_front ASC"

        FileOpen(1, SoftwareDirectory & "/data/Card_BackReplacement.cfg", OpenMode.Input)
        While Not EOF(1)
            lng_ = LineInput(1)
            ' CompareMethod.Binary matches the separator exactly, including its two spaces.
            Dim txt() As String = Split(lng_, " // ", , CompareMethod.Binary)
            ' Only lines with exactly one separator are kept: "A // B" gives two parts and is
            ' added, while blank lines, lines without a separator, or "A // B // C" with three
            ' parts are skipped.
            If txt.Length = 2 Then
                Dim NewRow As DataRow = Card_BackReplacement.NewRow
                NewRow("name_front") = txt(0)
                NewRow("name_back") = txt(1)
                Card_BackReplacement.Rows.Add(NewRow)
            End If
        End While
        ' File number 1 must be closed before the next block reopens it.
        FileClose(1)

        ' Load Split Replacement
        Card_SplitReplacement = New DataTable
        Card_SplitReplacement.Columns.Add("name_front")
        Card_SplitReplacement.Columns.Add("name_back")
        Card_SplitReplacement.DefaultView.Sort = "name_front ASC"

        FileOpen(1, SoftwareDirectory & "/data/Card_SplitReplacement.cfg", OpenMode.Input)
        While Not EOF(1)
            lng_ = LineInput(1)
            Dim txt() As String = Split(lng_, " // ", , CompareMethod.Binary)
            If txt.Length = 2 Then
                Dim NewRow As DataRow = Card_SplitReplacement.NewRow
                NewRow("name_front") = txt(0)
                NewRow("name_back") = txt(1)
                Card_SplitReplacement.Rows.Add(NewRow)
            End If
        End While
        FileClose(1)

        ' Load Flip Replacement
        Card_FlipReplacement = New DataTable
        Card_FlipReplacement.Columns.Add("name_front")
        Card_FlipReplacement.Columns.Add("name_back")
        Card_FlipReplacement.DefaultView.Sort = "name_front ASC"

        FileOpen(1, SoftwareDirectory & "/data/Card_FlipReplacement.cfg", OpenMode.Input)
        While Not EOF(1)
            lng_ = LineInput(1)
            Dim txt() As String = Split(lng_, " // ", , CompareMethod.Binary)
            If txt.Length = 2 Then
                Dim NewRow As DataRow = Card_FlipReplacement.NewRow
                NewRow("name_front") = txt(0)
                NewRow("name_back") = txt(1)
                Card_FlipReplacement.Rows.Add(NewRow)
            End If
        End While
        FileClose(1)


    End Sub
    ''' <summary>
    ''' Appends one exception row per line of data\BoosterPacks.cfg after the Default row; each line
    ''' holds at least 18 " // "-separated fields, where field 0 is the stored set name, field 1 is
    ''' not read, and fields 2 to 17 fill nbre_M through list_MP_id in column order.
    ''' </summary>
    Private Sub LoadBoosterPack()

        ' get list of available set _ ordered like the drop down menu
        Dim tableRefSetName() = New String() {}
        ' Holds name_gatherer values; the position found in this array is used as a row index into
        ' the "set" table, which assumes the array follows that table's row order.
        tableRefSetName = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")

        ' With no file present, only the Default row remains in the table.
        If IO.File.Exists(SoftwareDirectory & "\data\BoosterPacks.cfg") Then

            ' Open File
            FileOpen(1, SoftwareDirectory & "\data\BoosterPacks.cfg", OpenMode.Input)
            ' Finally closes file number 1 even when a line fails to convert; the error itself
            ' still reaches the caller after the file is closed.
            Try

            While Not EOF(1)

                ' Read 1 line 
                Dim text As String = LineInput(1)
                Dim pack_data() As String = Split(text, " // ")

                Dim newrow As DataRow = DataSet_Exceptions.Tables("list").NewRow
                newrow.Item("set_name") = pack_data(0)
                ' Gives -1 when the stored set name is not in the master set table.
                Dim index_ = System.Array.IndexOf(tableRefSetName, newrow.Item("set_name"))
                ' set_name_user is not important so avoid bug by using the set name
                Try
                    ' Takes the display name from the same master row; when index_ is -1, Rows(-1)
                    ' raises an error and the fallback below is used.
                    newrow.Item("set_name_user") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(index_).Item("name")
                Catch ex As Exception
                    newrow.Item("set_name_user") = pack_data(0)
                End Try
                ' CInt raises an error on non-numeric text, and a line with fewer than 18 fields
                ' raises an index error at its first missing field; either one ends loading
                ' through the Finally block.
                newrow.Item("nbre_M") = CInt(pack_data(2))
                newrow.Item("prob_M") = CStr(pack_data(3))
                newrow.Item("nbre_R") = CInt(pack_data(4))
                newrow.Item("prob_R") = CStr(pack_data(5))
                newrow.Item("nbre_U") = CInt(pack_data(6))
                newrow.Item("nbre_C") = CInt(pack_data(7))
                newrow.Item("nbre_L") = CInt(pack_data(8))
                newrow.Item("type_L1") = CStr(pack_data(9))
                newrow.Item("list_L1") = CStr(pack_data(10))
                newrow.Item("type_L2") = CStr(pack_data(11))
                newrow.Item("list_L2") = CStr(pack_data(12))
                ' CBool turns text such as "True" into a Boolean, which the String column then
                ' stores as text again.
                newrow.Item("has_foil") = CBool(pack_data(13))
                newrow.Item("prob_F") = CStr(pack_data(14))
                newrow.Item("has_MP") = CBool(pack_data(15))
                newrow.Item("prob_MP") = CStr(pack_data(16))
                newrow.Item("list_MP_id") = CStr(pack_data(17))
                ' Rows whose set is not in the master table are not added, so only known sets get
                ' exceptions.
                If index_ > -1 Then DataSet_Exceptions.Tables("list").Rows.Add(newrow)

            End While

            Finally
                FileClose(1)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Shows the master set count and the number of exceptions; with 300 sets and 4 rows in "list"
    ''' (Default plus 3) the label reads "&lt;text&gt;: 300 &lt;separator&gt; &lt;text&gt;: 3".
    ''' </summary>
    Private Sub Update_ExceptionsInfo()
        ' Colons are removed from Lbl_LT(1, 1) and it is trimmed before ": " is appended, so a
        ' trailing colon in that text is not doubled.
        Lbl_Exceptions_Info.Text = Trim(Replace(Lbl_LT(1, 1), ":", "")) & ": " & FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count.ToString + "  " + Chr(151) + _
                                   "  " + Lbl_LT(14, 45) + ": " & (DataSet_Exceptions.Tables("list").Rows.Count - 1).ToString
    End Sub
    ''' <summary>
    ''' Fills ComboBox_ExceptionSet with the display names of master sets that have no row in "list"
    ''' yet, which keeps Button_AddException_Click from adding a second exception for the same set.
    ''' </summary>
    Private Sub Rebuild_ComboboxSetExceptions()

        ComboBox_ExceptionSet.Items.Clear()

        ' Holds set_name values in name_gatherer form, compared below with each master set's
        ' name_gatherer.
        Dim list() = DataColumnToArray(DataSet_Exceptions.Tables("list"), "set_name")

        ' Items follow the row order of the master set table.
        For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows.Count - 1

            Dim setname As String = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(i).Item("name_gatherer")
            Dim index As Integer = Array.IndexOf(list, setname)

            If index = -1 Then

                ComboBox_ExceptionSet.Items.Add(FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(i).Item("name"))

            End If

        Next
        ' Selecting item 0 fails when every set already has an exception and the list is empty;
        ' the error is ignored, nothing is selected, and Button_AddException_Click then exits
        ' early.
        Try
            ComboBox_ExceptionSet.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Styles a grid showing the "list" table and sets each column's display order, width,
    ''' alignment and header; each column is looked up by name, so the grid must already hold a
    ''' column for every one of these names or the property access on Nothing raises an error.
    ''' </summary>
    Private Sub FormatDGV_Exceptions(ByVal dgv As DataGridView)
        ' apply to a given datagridview
        ' general 
        Dim this_column_name As String ' for column
        Dim this_column As DataGridViewColumn ' for column
        With dgv
            ' format general grid-view
            .BackgroundColor = DefaultControlWindowColor
            .GridColor = DefaultGridColor
            .AlternatingRowsDefaultCellStyle.BackColor = DefaultAlternativeRowColor
            ' Left True: Mono drops the bound columns when the table is reset or the grid rebound, and makes none while False.

            ' format general dfv cell
            With .DefaultCellStyle
                .ForeColor = DefaultForeColor
                .BackColor = DefaultControlWindowColor
                .SelectionForeColor = DefaultSelectedForeColor
                .SelectionBackColor = DefaultSelectedBackColor
                .Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            .MultiSelect = False 'cannot select multiple cells simultaneously
            ' Cells change only from code, so exceptions are entered through the panel rather than
            ' typed into the grid.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            ' Row height is in pixels.
            .RowTemplate.Height = 17

            this_column_name = "set_name"

            ' Column: set_name ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 0 ' Index of the column as it's display on the screen
            this_column.Width = 145
            ' set_name stays hidden and its display name in set_name_user is shown; both get
            ' DisplayIndex 0, and set_name_user, set later, ends up first.
            this_column.Visible = False '  column visibility
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.HeaderText = Lbl_LT(5, 1) ' column header text: Expansion
            this_column = Nothing

            this_column_name = "set_name_user"

            ' Column: set_name_user ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 0 ' Index of the column as it's display on the screen
            this_column.Width = 145
            this_column.Visible = True '  column visibility
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.HeaderText = Lbl_LT(5, 1) ' column header text: Expansion
            this_column = Nothing


            this_column_name = "nbre_M"

            ' Column: nbre_M ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            ' DisplayIndex 1 to 16 lay out the visible columns in this order, independent of their
            ' order in the table.
            this_column.DisplayIndex = 1 ' Index of the column as it's display on the screen
            this_column.Width = 25
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "M"
            this_column = Nothing

            this_column_name = "nbre_R"

            ' Column: nbre_R ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 2
            this_column.Width = 25
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "R"
            this_column = Nothing

            this_column_name = "nbre_U"

            ' Column: nbre_U ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 3 ' Index of the column as it's display on the screen
            this_column.Width = 25
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "U"
            this_column = Nothing

            this_column_name = "nbre_C"

            ' Column: nbre_C ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 4
            this_column.Width = 25
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "C"
            this_column = Nothing

            this_column_name = "nbre_L"

            ' Column: nbre_L ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 5 ' Index of the column as it's display on the screen
            this_column.Width = 25
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            ' nbre_L is headed "E", the same letter used in the list type and list headers below.
            this_column.HeaderText = "E"
            this_column = Nothing

            this_column_name = "prob_M"

            ' Column: prob_M ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 6 ' Index of the column as it's display on the screen
            this_column.Width = 40
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "p(M)"
            this_column = Nothing

            this_column_name = "prob_R"

            ' Column: prob_R ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 7 ' Index of the column as it's display on the screen
            this_column.Width = 40
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "p(R)"
            this_column = Nothing


            this_column_name = "type_L1"

            ' Column: type_L1 ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 8  ' Index of the column as it's display on the screen
            this_column.Width = 110
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            ' Header text is Lbl_LT(14, 44) followed by the list number.
            this_column.HeaderText = Lbl_LT(14, 44) + "1 (E)"
            this_column = Nothing

            this_column_name = "list_L1"

            ' Column: list_L1 ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 9
            this_column.Width = 180
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "List #1 (E)"
            this_column = Nothing

            this_column_name = "type_L2"

            ' Column: type_L2 ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 10  ' Index of the column as it's display on the screen
            this_column.Width = 110
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = Lbl_LT(14, 44) + "2 (E)"
            this_column = Nothing

            this_column_name = "list_L2"

            ' Column: list_L2 ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 11
            this_column.Width = 180
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "List #2 (E)"
            this_column = Nothing

            this_column_name = "has_foil"

            ' Column: has_foil
            this_column = .Columns.Item(this_column_name)
            ' has_foil and has_MP are String columns, so the grid shows text such as "True" here
            ' rather than check boxes.
            this_column.DisplayIndex = 12
            this_column.Width = 50
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "Foil?"
            this_column = Nothing

            this_column_name = "prob_F"

            ' Column: prob_F
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 13
            this_column.Width = 40
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "p(F)"
            this_column = Nothing

            this_column_name = "has_MP"

            ' Column: has_MP
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 14
            this_column.Width = 75
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "Masterpiece?"
            this_column = Nothing

            this_column_name = "prob_MP"

            ' Column: prob_MP
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 15
            this_column.Width = 60
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "p(MP)"
            this_column = Nothing


            this_column_name = "list_MP_id"

            ' Column: list_MP_id ----------------------------------------------------------------------------
            this_column = .Columns.Item(this_column_name)
            this_column.DisplayIndex = 16
            this_column.Width = 180
            this_column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft ' text aligment
            this_column.Visible = True '  column visibility
            this_column.HeaderText = "List id (MP)"
            this_column = Nothing

            ' Sorting by set_name_user places the Default row alphabetically among the sets, not
            ' necessarily first.
            .Sort(.Columns("set_name_user"), System.ComponentModel.ListSortDirection.Ascending)
        End With
    End Sub

#End Region

#Region "Change value when checked"

    ''' <summary>
    ''' Checking the no-booster box greys out the parameter panel, matching
    ''' Button_AddException_Click, which ignores those controls and writes an all-zero row while the
    ''' box is checked.
    ''' </summary>
    Private Sub CheckBox_NoBooster_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_NoBooster.CheckedChanged
        If CheckBox_NoBooster.Checked Then
            Panel_ExceptionParameters.Enabled = False
        Else
            Panel_ExceptionParameters.Enabled = True
        End If

    End Sub

#End Region

#Region "Button: Add / Remove"


    ''' <summary>
    ''' Builds one exception row for the set chosen in ComboBox_ExceptionSet, either from the panel
    ''' or as an all-zero row, appends it to "list", then refreshes the combo box and the info
    ''' label.
    ''' </summary>
    Private Sub Button_AddException_Click(sender As System.Object, e As System.EventArgs) Handles Button_AddException.Click


        ' Check if setname type = alternative set _ in order for that set to be available in my data

        Dim tableRefSetName() = New String() {}
        ' Unlike LoadBoosterPack, this array holds display names from column name, because both
        ' the combo box and the list text boxes use them.
        tableRefSetName = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name")

        ' For list types 1 and 4, a non-empty text box must match a master set display name
        ' exactly and case-sensitively, or a warning is shown and no row is added; an empty text
        ' box passes, and the check runs even when the no-booster box is checked.
        If (ComboBox_Type1.SelectedIndex = 1 Or ComboBox_Type1.SelectedIndex = 4) Then
            If Not String.IsNullOrEmpty(TextBox_Type1.Text) Then
                Dim index As Integer = Array.IndexOf(tableRefSetName, TextBox_Type1.Text)
                If index = -1 Then
                    MsgBox("The set '" + TextBox_Type1.Text + "' cannot be found!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' Same check for the second list's type and text box.
        If (ComboBox_Type2.SelectedIndex = 1 Or ComboBox_Type2.SelectedIndex = 4) Then
            If Not String.IsNullOrEmpty(TextBox_Type2.Text) Then
                Dim index As Integer = Array.IndexOf(tableRefSetName, TextBox_Type2.Text)
                If index = -1 Then
                    MsgBox("The set '" + TextBox_Type2.Text + "' cannot be found!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' With no set selected, for example when the combo box is empty, nothing is added.
        If ComboBox_ExceptionSet.SelectedIndex = -1 Then Exit Sub
        Dim newrow As DataRow = DataSet_Exceptions.Tables("list").NewRow
        If CheckBox_NoBooster.Checked = False Then

            newrow.Item("set_name_user") = ComboBox_ExceptionSet.SelectedItem
            Dim index_ = Array.IndexOf(tableRefSetName, newrow.Item("set_name_user"))
            ' Converts the display name back to its name_gatherer form through the row index, the
            ' same key LoadBoosterPack matches against.
            newrow.Item("set_name") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(index_).Item("name_gatherer")
            ' Quantities are stored from the combo boxes' SelectedItem; probabilities are stored
            ' as the text typed.
            newrow.Item("nbre_M") = ComboBox_M_Qty.SelectedItem
            newrow.Item("prob_M") = TextBox_M_Proba.Text
            newrow.Item("nbre_R") = ComboBox_R_Qty.SelectedItem
            newrow.Item("prob_R") = TextBox_R_Proba.Text
            newrow.Item("nbre_U") = ComboBox_U_Qty.SelectedItem
            newrow.Item("nbre_C") = ComboBox_C_Qty.SelectedItem
            newrow.Item("nbre_L") = ComboBox_L_Qty.SelectedItem

            ' nbre_L decides how many list settings are kept: with 1, only type_L1 takes the combo
            ' value and type_L2 is reset to 0; with 2 or more, both are kept.
            If ComboBox_L_Qty.SelectedItem > 0 Then
                newrow.Item("type_L1") = ComboBox_Type1.SelectedIndex

                ' The text box is stored for types 1, 3 and higher, while types 0 and 2 store an
                ' empty list; type 2 with text "abc" stores "".
                If ComboBox_Type1.SelectedIndex >= 3 Or ComboBox_Type1.SelectedIndex = 1 Then
                    newrow.Item("list_L1") = TextBox_Type1.Text
                Else
                    newrow.Item("list_L1") = ""
                End If
            Else
                newrow.Item("type_L1") = 0
                newrow.Item("list_L1") = ""
            End If

            If ComboBox_L_Qty.SelectedItem > 1 Then

                newrow.Item("type_L2") = ComboBox_Type2.SelectedIndex

                If ComboBox_Type2.SelectedIndex >= 3 Or ComboBox_Type2.SelectedIndex = 1 Then
                    newrow.Item("list_L2") = TextBox_Type2.Text
                Else
                    newrow.Item("list_L2") = ""
                End If
            Else
                newrow.Item("type_L2") = 0
                newrow.Item("list_L2") = ""
            End If

            ' A cleared foil box stores False with an empty probability.
            If CheckBox_HasFoil.Checked Then
                newrow.Item("has_foil") = True
                newrow.Item("prob_F") = TextBox_F_Proba.Text
            Else
                newrow.Item("has_foil") = False
                newrow.Item("prob_F") = ""
            End If

            ' Without a masterpiece, prob_MP still takes the default from Options_OCTGN_MP_proba
            ' and the id list stays empty.
            If CheckBox_HasMasterPiece.Checked Then
                newrow.Item("has_MP") = True
                newrow.Item("prob_MP") = TextBox_MP_Proba.Text
                newrow.Item("list_MP_id") = TextBox_id_MP.Text
            Else
                newrow.Item("has_MP") = False
                newrow.Item("prob_MP") = Options_OCTGN_MP_proba.Value
                newrow.Item("list_MP_id") = ""
            End If

        Else
            ' No-booster row: same set name lookup, every count and the M and R probabilities set
            ' to 0, lists empty, foil off, and masterpiece off with the default probability.
            newrow.Item("set_name_user") = ComboBox_ExceptionSet.SelectedItem
            Dim index_ = Array.IndexOf(tableRefSetName, newrow.Item("set_name_user"))
            newrow.Item("set_name") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(index_).Item("name_gatherer")
            newrow.Item("nbre_M") = 0
            newrow.Item("prob_M") = CStr(0)
            newrow.Item("nbre_R") = 0
            newrow.Item("prob_R") = CStr(0)
            newrow.Item("nbre_U") = 0
            newrow.Item("nbre_C") = 0
            newrow.Item("nbre_L") = 0
            newrow.Item("type_L1") = 0
            newrow.Item("list_L1") = ""
            newrow.Item("type_L2") = 0
            newrow.Item("list_L2") = ""

            newrow.Item("has_foil") = False
            newrow.Item("prob_F") = ""

            newrow.Item("has_MP") = False
            newrow.Item("prob_MP") = Options_OCTGN_MP_proba.Value
            newrow.Item("list_MP_id") = ""
        End If
        ' The two refreshes must follow the Add so the combo box drops this set and the info label
        ' counts the new row.
        DataSet_Exceptions.Tables("list").Rows.Add(newrow)

        ' rebuild combobox
        Rebuild_ComboboxSetExceptions()

        ' update info
        Update_ExceptionsInfo()

    End Sub


#End Region


End Class
