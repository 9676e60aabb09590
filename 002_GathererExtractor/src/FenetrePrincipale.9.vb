' Exports the card database as SQL text: it takes options from the export dialog, reads the saved
' column settings, then writes CREATE TABLE statements for a sets table and a cards table,
' followed by INSERT rows. Column names and on/off flags come from two settings files and fall
' back to DefaultValue_SQLSets and DefaultValue_SQLCards. Sets are read from Abreviations.cfg and
' kept only when the card table has cards for them. Each set row is filled from the exceptions
' table, or from its "Default" row when the set has no entry of its own. Output is either one
' UTF-8 file holding everything or, in per-set mode, one file per set named after the set, with
' the chosen file holding only the table definitions.
Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All SQL text is built in memory ADODB streams and is written to disk only at the very end.
    ''' An exception at any step therefore leaves no partial output file, although it also leaves
    ''' the wait cursor showing.
    ''' </summary>
    Private Sub SQLToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SQLToolStripMenuItem.Click
        MWS_Export.Sender = "SQL"
        MWS_Export.ShowDialog()

        Do While MWS_Export.Visible
        Loop

        ' The empty branch is the cancel path: when the dialog was cancelled, the handler writes
        ' nothing and returns.
        If MWS_Export.HasBeenCancelled Then
        Else
            'Create backup file
            Dim BackupFile As New SaveFileDialog
            'Customize SaveFileDialog
            BackupFile.DefaultExt = ".sql"
            BackupFile.Filter = "SQL Database (UTF-8) (*.sql)|*.sql"
            BackupFile.OverwritePrompt = True
            BackupFile.InitialDirectory = SoftwareDirectory
            BackupFile.FileName = Lbl_LT(11, 1)
            BackupFile.RestoreDirectory = True

            If BackupFile.ShowDialog() = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor

                Dim OnCardToAll As Boolean
                ' OnCardToAll switches on per-set mode. In that mode every set gets its own stream
                ' holding its set row and its card rows.
                If MWS_Export.RadioButton_OnePerSet.Checked Then OnCardToAll = True Else OnCardToAll = False

                ' The four arrays are sized from the default lists, so index i refers to the same
                ' column in the names, the flags and the defaults.
                Dim ColumnNames_Sets(DefaultValue_SQLSets.Length - 1) As String
                Dim ColumnEnabled_Sets(DefaultValue_SQLSets.Length - 1) As Boolean
                Dim ColumnNames_Cards(DefaultValue_SQLCards.Length - 1) As String
                Dim ColumnEnabled_Cards(DefaultValue_SQLCards.Length - 1) As Boolean

                ' SQL_export_sets.cfg is read by position as pairs of lines: an enabled flag, then
                ' a column name. If the file runs short, LineInput throws at EOF and the catch
                ' fills the remaining indices with defaults. For example, a file with 3 pairs and
                ' 5 defaults leaves indices 3 and 4 enabled under their default names.
                If IO.File.Exists(SoftwareDirectory & "\data\settings\SQL_export_sets.cfg") Then
                    FileOpen(1, SoftwareDirectory & "\data\settings\SQL_export_sets.cfg", OpenMode.Input)
                    For i As Integer = 0 To ColumnNames_Sets.Length - 1
                        Try
                            ' The line text is converted implicitly to Boolean, so "True" or
                            ' "False" is expected. Text that cannot be converted throws and falls
                            ' into the same default branch.
                            ColumnEnabled_Sets(i) = LineInput(1)
                            ColumnNames_Sets(i) = LineInput(1)
                            ' A blank configured name also falls back to the default name, but it
                            ' keeps the flag that was read.
                            If ColumnNames_Sets(i) = "" Then ColumnNames_Sets(i) = DefaultValue_SQLSets(i)
                        Catch ex As Exception
                            ColumnEnabled_Sets(i) = True
                            ColumnNames_Sets(i) = DefaultValue_SQLSets(i)
                        End Try
                    Next i

                    FileClose(1)
                Else
                    ' Without a settings file, every set column is enabled under its default name.
                    For i As Integer = 0 To ColumnNames_Sets.Length - 1
                        ColumnEnabled_Sets(i) = True
                        ColumnNames_Sets(i) = DefaultValue_SQLSets(i)
                    Next i
                End If

                ' SQL_export_cards2.cfg is read as triples of lines until EOF: a default column
                ' name, the configured name, then the enabled flag. The three arrays grow
                ' together, so index k describes one entry.
                Dim ColumnNames_Cards2(-1) As String
                Dim LanguagesCodes2(-1) As String
                Dim LanguagesOK2(-1) As Boolean

                If IO.File.Exists(SoftwareDirectory & "\data\settings\SQL_export_cards2.cfg") Then
                    FileOpen(1, SoftwareDirectory & "\data\settings\SQL_export_cards2.cfg", OpenMode.Input)
                    Do Until EOF(1)
                        ReDim Preserve ColumnNames_Cards2(ColumnNames_Cards2.Length)
                        ColumnNames_Cards2(ColumnNames_Cards2.Length - 1) = LineInput(1)

                        ReDim Preserve LanguagesCodes2(LanguagesCodes2.Length)
                        LanguagesCodes2(LanguagesCodes2.Length - 1) = LineInput(1)

                        ReDim Preserve LanguagesOK2(LanguagesOK2.Length)
                        LanguagesOK2(LanguagesOK2.Length - 1) = LineInput(1)
                    Loop

                    FileClose(1)

                    Dim TempLoc As Integer

                    ' Entries are matched by default name, not by position, so their order in the
                    ' file does not matter and names not in DefaultValue_SQLCards are ignored.
                    For i As Integer = 0 To ColumnNames_Cards.Length - 1
                        ' Array.IndexOf takes the first exact match, so a duplicated entry only
                        ' counts once. A default with no entry is enabled under its own name.
                        TempLoc = Array.IndexOf(ColumnNames_Cards2, DefaultValue_SQLCards(i))

                        If TempLoc > -1 Then
                            ColumnEnabled_Cards(i) = LanguagesOK2(TempLoc)
                            ColumnNames_Cards(i) = LanguagesCodes2(TempLoc)
                        Else
                            ColumnEnabled_Cards(i) = True
                            ColumnNames_Cards(i) = DefaultValue_SQLCards(i)
                        End If
                    Next i
                Else
                    ' Without a settings file, every card column is enabled under its default
                    ' name.
                    For i As Integer = 0 To ColumnNames_Cards.Length - 1
                        ColumnEnabled_Cards(i) = True
                        ColumnNames_Cards(i) = DefaultValue_SQLCards(i)
                    Next i
                End If

                'Create backup file
                Dim backup As Object
                ' The stream is late-bound COM and holds all text until SaveToFile. Charset makes
                ' WriteText encode as UTF-8.
                backup = CreateObject("ADODB.Stream")
                backup.Open()
                ' ADODB only accepts a Charset change while Position is 0, which is why Position
                ' is set before Charset.
                backup.Position = 0
                backup.Charset = "UTF-8"

                ' Lines are separated with vbCr only, and every column is declared as text.
                Dim Txte = "CREATE TABLE " & Options_Name_SQLSets.Value & "("
                backup.WriteText(Txte & vbCr)

                'For each column in the user options fields table
                For i As Integer = 0 To ColumnNames_Sets.Length - 1
                    ' Disabled columns are still built here but not written, and they never add a
                    ' comma to an earlier column.
                    Txte = ColumnNames_Sets(i) & " text"

                    ' Column 4 is expanded into sixteen columns, each named from the configured
                    ' name plus a suffix. The last one has no comma because the check below adds
                    ' it only when a later column is enabled.
                    If i = 4 Then
                        Txte = ColumnNames_Sets(i) & "_nM text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_nR text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_nU text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_nC text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_nE text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_pM text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_pR text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_typeExtra1 text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_typeExtra2 text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_listExtra1 text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_listExtra2 text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_has_foil text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_pF text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_hasmasterpiece text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_pPM text,"
                        Txte &= vbCr

                        Txte &= ColumnNames_Sets(i) & "_listPMid text"
                    End If

                    ' A comma is added only when some later column is enabled, so the last enabled
                    ' column ends without one. For example, flags T,F,T,F give column 0 a comma
                    ' (column 2 is enabled) and column 2 none.
                    For j As Integer = i + 1 To ColumnNames_Sets.Length - 1
                        If ColumnEnabled_Sets(j) = True Then
                            Txte &= ","
                            Exit For
                        End If
                    Next j

                    If ColumnEnabled_Sets(i) Then backup.WriteText(Txte & vbCr)
                Next i
                Txte = ");"
                backup.WriteText(Txte & vbCr & vbCr)

                Txte = "CREATE TABLE " & Options_Name_SQLCards.Value & "("
                backup.WriteText(Txte & vbCr)

                'For each column in the user options fields table
                For i As Integer = 0 To ColumnNames_Cards.Length - 2 - 4
                    Txte = ColumnNames_Cards(i) & " text"

                    ' The search runs to the end of the array, so a plain column before an enabled
                    ' group keeps its comma.
                    For j As Integer = i + 1 To ColumnNames_Cards.Length - 1
                        If ColumnEnabled_Cards(j) = True Then
                            Txte &= ","
                            Exit For
                        End If
                    Next j

                    If ColumnEnabled_Cards(i) Then backup.WriteText(Txte & vbCr)
                Next i
                ' The group at Length - 5 gets one column per language, named base name plus
                ' abbreviation. Index 0 of LangueDispo_Abr is skipped, here and in the rows.
                For i As Integer = 1 To LangueDispo_Abr.Length - 1
                    Txte = ColumnNames_Cards(ColumnEnabled_Cards.Length - 5) & LangueDispo_Abr(i) & " text"
                    ' The trailing comma after the last language depends on whether any later
                    ' group is enabled.
                    If i < LangueDispo_Abr.Length - 1 Or Array.IndexOf(ColumnEnabled_Cards, True, ColumnEnabled_Cards.Length - 4) > -1 Then Txte &= ","
                    ' A disabled group writes none of its language columns.
                    If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 5) Then backup.WriteText(Txte & vbCr)
                Next i
                ' The next three groups repeat the pattern. Each one checks for an enabled group
                ' from the following index onward to decide the comma on its last language.
                For i As Integer = 1 To LangueDispo_Abr.Length - 1
                    Txte = ColumnNames_Cards(ColumnEnabled_Cards.Length - 4) & LangueDispo_Abr(i) & " text"
                    If i < LangueDispo_Abr.Length - 1 Or Array.IndexOf(ColumnEnabled_Cards, True, ColumnEnabled_Cards.Length - 3) > -1 Then Txte &= ","
                    If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 4) Then backup.WriteText(Txte & vbCr)
                Next i
                For i As Integer = 1 To LangueDispo_Abr.Length - 1
                    Txte = ColumnNames_Cards(ColumnEnabled_Cards.Length - 3) & LangueDispo_Abr(i) & " text"
                    If i < LangueDispo_Abr.Length - 1 Or Array.IndexOf(ColumnEnabled_Cards, True, ColumnEnabled_Cards.Length - 2) > -1 Then Txte &= ","
                    If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 3) Then backup.WriteText(Txte & vbCr)
                Next i
                For i As Integer = 1 To LangueDispo_Abr.Length - 1
                    Txte = ColumnNames_Cards(ColumnEnabled_Cards.Length - 2) & LangueDispo_Abr(i) & " text"
                    If i < LangueDispo_Abr.Length - 1 Or Array.IndexOf(ColumnEnabled_Cards, True, ColumnEnabled_Cards.Length - 1) > -1 Then Txte &= ","
                    If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 2) Then backup.WriteText(Txte & vbCr)
                Next i
                ' The last group expands per format from index 0. Nothing follows it, so only its
                ' final format lacks a comma.
                For i As Integer = 0 To AvailableFormatName.Length - 1
                    Txte = ColumnNames_Cards(ColumnEnabled_Cards.Length - 1) & AvailableFormatName(i) & " text"
                    If i < AvailableFormatName.Length - 1 Then Txte &= ","
                    If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 1) Then backup.WriteText(Txte & vbCr)
                Next i
                Txte = ");"
                backup.WriteText(Txte & vbCr & vbCr)

                'Créer une table temp avec toutes les sets dans d'autres partie du programme
                Dim TempTabEx(-1) As String
                ' The six arrays grow in step, so index i holds one set in all of them. The same
                ' index is later used for backupX and TempPicNber.
                Dim TempTabSt(-1) As String
                Dim TempTabCo(-1) As String
                Dim TempTabKC(-1) As String
                Dim TempTabKeyLittle(-1) As String
                Dim TempTabKeyLarge(-1) As String
                'Remplir la table temp avec abreviation.cfg
                If IO.File.Exists(SoftwareDirectory & "\data\Abreviations.cfg") Then
                    ' Each line of Abreviations.cfg is split on " // " and needs at least seven
                    ' fields. Field 0 is the name, 1 or 2 the code, 3 to 5 further keys, and 6 the
                    ' key used for exceptions and card routing.
                    FileOpen(1, SoftwareDirectory & "\data\Abreviations.cfg", OpenMode.Input)
                    ' Finally releases file number 1 even when a short line makes indexing throw.
                    ' The exception still leaves the handler.
                    Try
                    Dim TemporaryNber As Integer
                    TemporaryNber = 1
                    ' TemporaryNber picks which code field, 1 or 2, is matched against the cards'
                    ' set_code, following the official-code option.
                    If Options_SetCodeDispOfficial.Value = True Then TemporaryNber = 2
                    Dim VarProcess As String
                    Dim StrTab() As String
                    Dim StrIns() As DataRow
                    Do Until EOF(1)
                        VarProcess = LineInput(1)
                        StrTab = Split(VarProcess, " // ")
                        ' A set is kept only if at least one card row has that set_code, so sets
                        ' with no cards produce no row.
                        StrIns = MasterBaseDataSet.Tables("card").Select("set_code='" & StrTab(TemporaryNber) & "'")
                        If StrIns.Length > 0 Then
                            ReDim Preserve TempTabEx(TempTabEx.Length)
                            ReDim Preserve TempTabSt(TempTabSt.Length)
                            ReDim Preserve TempTabCo(TempTabCo.Length)
                            ReDim Preserve TempTabKC(TempTabKC.Length)
                            ReDim Preserve TempTabKeyLittle(TempTabKeyLittle.Length)
                            ReDim Preserve TempTabKeyLarge(TempTabKeyLarge.Length)
                            TempTabEx(TempTabEx.Length - 1) = StrTab(0)
                            ' TempTabSt stores the same code field that was matched on the line
                            ' above.
                            If Options_SetCodeDispOfficial.Value = True Then TempTabSt(TempTabSt.Length - 1) = StrTab(2) Else TempTabSt(TempTabSt.Length - 1) = StrTab(1)
                            TempTabCo(TempTabCo.Length - 1) = StrTab(3)
                            TempTabKeyLittle(TempTabKeyLittle.Length - 1) = StrTab(4)
                            TempTabKeyLarge(TempTabKeyLarge.Length - 1) = StrTab(5)
                            ' TempTabKC feeds both the exceptions lookup and the routing of card
                            ' rows to per-set files.
                            TempTabKC(TempTabKC.Length - 1) = StrTab(6)
                        End If
                    Loop
                    Finally
                        FileClose(1)
                    End Try
                End If

                Dim backupX(TempTabEx.Length - 1) As Object
                Dim TempPicNber(TempTabEx.Length - 1) As Integer
                Txte = "INSERT INTO " & Options_Name_SQLSets.Value & " VALUES"
                ' In per-set mode each set gets its own stream, already started with the sets
                ' INSERT header.
                If OnCardToAll = True Then
                    For i As Integer = 0 To TempTabEx.Length - 1
                        'Create backup file
                        backupX(i) = CreateObject("ADODB.Stream")
                        backupX(i).Open()
                        backupX(i).Position = 0
                        backupX(i).Charset = "UTF-8"
                        backupX(i).WriteText(Txte & vbCr)

                        Dim StrIns2() As DataRow
                        StrIns2 = MasterBaseDataSet.Tables("card").Select("set_code='" & TempTabSt(i) & "'")
                        ' TempPicNber starts as the set's card count by set_code. It is counted
                        ' down later to find the card row that ends the statement.
                        TempPicNber(i) = StrIns2.Length
                    Next i
                Else
                    ' In single mode there is one INSERT header for all set rows.
                    backup.WriteText(Txte & vbCr)
                End If

                'On cherche les exceptions
                Options.Populate_DataSet_Exceptions()

                ' The exception rows are looked up by their set_name values, and the "Default" row
                ' is kept as the fallback index.
                Dim TempExceptionList() As String = DataColumnToArray(Options.DataSet_Exceptions.Tables("list"), "set_name")
                Dim DefaultValue As Integer = Array.IndexOf(TempExceptionList, "Default")

                'For each row in card file
                Dim TempPlace As Integer
                For i As Integer = 0 To TempTabEx.Length - 1
                    Txte = "("
                    ' addComma turns true after the first written value, so every later value is
                    ' preceded by a comma. Values must come in the same order as the header
                    ' columns.
                    Dim addComma As Boolean = False

                    'Name
                    If ColumnEnabled_Sets(0) = True Then
                        ' Only the set name has its single quotes doubled. The code and key values
                        ' are inserted as read.
                        Txte &= "'" & Replace(TempTabEx(i), "'", "''") & "'" 'Name
                        addComma = True
                    End If

                    'Code Set offifical
                    If ColumnEnabled_Sets(1) = True Then
                        If addComma = True Then Txte &= ","
                        Txte &= "'" & TempTabSt(i) & "'" 'official code set Code
                        addComma = True
                    End If

                    If ColumnEnabled_Sets(2) = True Then
                        If addComma = True Then Txte &= ","
                        Txte &= "'" & TempTabKeyLittle(i) & "'"
                        addComma = True
                    End If

                    If ColumnEnabled_Sets(3) = True Then
                        If addComma = True Then Txte &= ","
                        Txte &= "'" & TempTabKeyLarge(i) & "'"
                        addComma = True
                    End If

                    ' Column 4 writes 16 values in the same order as the 16 header columns from
                    ' the expansion above. Values one to five are always quoted, even when empty.
                    If ColumnEnabled_Sets(4) = True Then
                        If addComma = True Then Txte &= ","

                        ' A set with no exceptions row of its own uses the "Default" row's values.
                        TempPlace = Array.IndexOf(TempExceptionList, TempTabKC(i))
                        If TempPlace = -1 Then TempPlace = DefaultValue

                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("nbre_M").ToString & "',"

                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("nbre_R").ToString & "',"

                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("nbre_U").ToString & "',"

                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("nbre_C").ToString & "',"

                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("nbre_L").ToString & "',"

                        'prob_M
                        Dim StrTest As String = "prob_M"
                        ' A blank or whitespace value becomes SQL NULL rather than an empty quoted
                        ' string. Each optional column below follows this rule.
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'prob_R
                        StrTest = "prob_R"
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'type_L1
                        StrTest = "type_L1"
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'type_L2
                        StrTest = "type_L2"
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'list_L1
                        StrTest = "list_L1"
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'list_L2
                        StrTest = "list_L2"
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'has_foil
                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("has_foil").ToString & "',"

                        'prob_F
                        StrTest = "prob_F"
                        ' has_foil, just above, and has_MP, below, are always quoted, even when
                        ' empty, unlike the optional columns.
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'has_MP
                        Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item("has_MP").ToString & "',"

                        'prob_MP
                        StrTest = "prob_MP"
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "',"
                        Else
                            Txte &= "NULL,"
                        End If

                        'list_MP_id
                        StrTest = "list_MP_id"
                        ' The last value carries no trailing comma, because the row's closing
                        ' parenthesis follows.
                        If String.IsNullOrWhiteSpace(Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest)) = False Then
                            Txte &= "'" & Options.DataSet_Exceptions.Tables("list").Rows(TempPlace).Item(StrTest).ToString & "'"
                        Else
                            Txte &= "NULL"
                        End If

                        addComma = True
                    End If

                    Txte &= ")"

                    ' In single mode, set rows are joined by commas and the last one ends with
                    ' ";". In per-set mode, each file holds a single set row, so every row ends
                    ' with ";".
                    If i < TempTabEx.Length - 1 And OnCardToAll = False Then
                        Txte &= ","
                    Else
                        Txte &= ";"
                    End If

                    If OnCardToAll = True Then
                        backupX(i).WriteText(Txte & vbCr)
                    Else
                        backup.WriteText(Txte & vbCr)
                    End If
                Next i


                ' The cards INSERT header follows a blank line, in each per-set stream or in the
                ' single stream.
                Txte = "INSERT INTO " & Options_Name_SQLCards.Value & " VALUES"
                If OnCardToAll = True Then
                    'For each row in card file
                    For i As Integer = 0 To TempTabEx.Length - 1
                        backupX(i).WriteText(vbCr & Txte & vbCr)
                    Next i
                Else
                    backup.WriteText(vbCr & Txte & vbCr)
                End If

                'For each row in card file
                For i As Integer = 0 To MasterBaseDataSet.Tables("card").Rows.Count - 1
                    Txte = "("
                    Dim addComma As Boolean = False
                    ' This uses the same bound as the header loop, so the last five groups are
                    ' handled by the per-language and per-format loops after it.
                    For j As Integer = 0 To ColumnNames_Cards.Length - 2 - 4
                        ' The data column name comes from the default column name with every "N"
                        ' removed, and "set" maps to set_code. For example, a default of "Nset"
                        ' would read set_code.
                        Dim Temp1 As String = Replace(DefaultValue_SQLCards(j), "N", "")
                        If Temp1 = "set" Then
                            Temp1 = "set_code"
                        End If

                        ' For an enabled column, a DBNull value gives SQL NULL. A disabled column
                        ' writes nothing and leaves addComma unchanged.
                        If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item(Temp1)) = False Then
                            If Temp1 = "ability" Then
                                If ColumnEnabled_Cards(j) = True Then
                                    If addComma = True Then Txte &= ","
                                    ' Ability text goes through ItaliqCapa with the configured
                                    ' opening and closing italic markers before its quotes are
                                    ' doubled.
                                    Txte &= "'" & Replace(ItaliqCapa(MasterBaseDataSet.Tables("card").Rows(i).Item(Temp1), Options_OuvreItalique.Value, Options_FermeItalique.Value).ToString, "'", "''") & "'"
                                    addComma = True
                                End If
                            Else
                                If ColumnEnabled_Cards(j) = True Then
                                    If addComma = True Then Txte &= ","
                                    ' Other values have every "(*F)" removed and their single
                                    ' quotes doubled.
                                    Txte &= "'" & Replace(Replace(MasterBaseDataSet.Tables("card").Rows(i).Item(Temp1).ToString, "(*F)", ""), "'", "''") & "'"
                                    addComma = True
                                End If
                            End If
                        Else
                            If ColumnEnabled_Cards(j) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "NULL"
                                addComma = True
                            End If
                        End If
                    Next j

                    ' Localised names are read from name_ columns plus the language abbreviation,
                    ' skipping index 0 as the header does. Type, ability and flavor follow below
                    ' with their own prefixes.
                    For j As Integer = 1 To LangueDispo_Abr.Length - 1
                        If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item("name_" & LangueDispo_Abr(j))) = False Then
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 5) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "'" & Replace(MasterBaseDataSet.Tables("card").Rows(i).Item("name_" & LangueDispo_Abr(j)).ToString, "'", "''") & "'"
                                addComma = True
                            End If
                        Else
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 5) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "NULL"
                                addComma = True
                            End If
                        End If
                    Next j

                    For j As Integer = 1 To LangueDispo_Abr.Length - 1
                        If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item("type_" & LangueDispo_Abr(j))) = False Then
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 4) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "'" & Replace(MasterBaseDataSet.Tables("card").Rows(i).Item("type_" & LangueDispo_Abr(j)).ToString, "'", "''") & "'"
                                addComma = True
                            End If
                        Else
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 4) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "NULL"
                                addComma = True
                            End If
                        End If
                    Next j

                    For j As Integer = 1 To LangueDispo_Abr.Length - 1
                        If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item("ability_" & LangueDispo_Abr(j))) = False Then
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 3) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "'" & Replace(MasterBaseDataSet.Tables("card").Rows(i).Item("ability_" & LangueDispo_Abr(j)).ToString, "'", "''") & "'"
                                addComma = True
                            End If
                        Else
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 3) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "NULL"
                                addComma = True
                            End If
                        End If
                    Next j

                    For j As Integer = 1 To LangueDispo_Abr.Length - 1
                        If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item("flavor_" & LangueDispo_Abr(j))) = False Then
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 2) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "'" & Replace(MasterBaseDataSet.Tables("card").Rows(i).Item("flavor_" & LangueDispo_Abr(j)).ToString, "'", "''") & "'"
                                addComma = True
                            End If
                        Else
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 2) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "NULL"
                                addComma = True
                            End If
                        End If
                    Next j

                    ' Legality values come from legality_ columns plus the format name, from index
                    ' 0, matching the last header group.
                    For j As Integer = 0 To AvailableFormatName.Length - 1
                        If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item("legality_" & AvailableFormatName(j))) = False Then
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 1) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "'" & Replace(MasterBaseDataSet.Tables("card").Rows(i).Item("legality_" & AvailableFormatName(j)).ToString, "'", "''") & "'"
                                addComma = True
                            End If
                        Else
                            If ColumnEnabled_Cards(ColumnEnabled_Cards.Length - 1) = True Then
                                If addComma = True Then Txte &= ","
                                Txte &= "NULL"
                                addComma = True
                            End If
                        End If
                    Next j

                    Txte &= ")"

                    ' In per-set mode, a card goes to the set whose TempTabKC equals the card's
                    ' set value. The counter then decides the ending: with 3 cards, it falls to 2
                    ' and 1 for the first two (",") and to 0 for the third (";").
                    If OnCardToAll = True Then
                        Dim TempPos As Integer = Array.IndexOf(TempTabKC, MasterBaseDataSet.Tables("card").Rows(i).Item("set"))
                        If TempPos > -1 Then
                            TempPicNber(TempPos) -= 1
                            If TempPicNber(TempPos) > 0 Then
                                Txte &= ","
                            Else
                                Txte &= ";"
                            End If
                            backupX(TempPos).WriteText(Txte & vbCr)
                        End If
                    Else
                        ' In single mode, only the last card row of the table ends with ";".
                        If i < MasterBaseDataSet.Tables("card").Rows.Count - 1 Then
                            Txte &= ","
                        Else
                            Txte &= ";"
                        End If
                        backup.WriteText(Txte & vbCr)
                    End If
                Next i

                If OnCardToAll = True Then
                    Dim TempFile() As String
                    ' Per-set files go in the same folder as the chosen file, since DirLoc keeps a
                    ' trailing separator.
                    TempFile = Split(BackupFile.FileName, IO.Path.DirectorySeparatorChar)
                    Dim DirLoc As String = ""
                    ' Every path segment except the last is joined back, which leaves the chosen
                    ' folder with its separator.
                    For i As Integer = 0 To TempFile.Length - 2
                        DirLoc &= TempFile(i) & IO.Path.DirectorySeparatorChar
                    Next i

                    Dim CardID As String
                    For i As Integer = 0 To TempTabEx.Length - 1
                        ' The file name is the set name with "/" and "\" turned into "-" and ":"
                        ' and double quotes removed. For example, "A/B: C" becomes "A-B C.sql".
                        CardID = DirLoc & Replace(Replace(Replace(Replace(TempTabEx(i), "/", "-"), "\", "-"), ":", ""), """", "") & ".sql"
                        ' The existing file is deleted first because ADODB SaveToFile does not
                        ' overwrite by default.
                        If IO.File.Exists(CardID) Then My.Computer.FileSystem.DeleteFile(CardID)
                        backupX(i).SaveToFile(CardID)
                        backupX(i).Close()
                    Next i
                End If

                ' In per-set mode this file holds only the two CREATE TABLE statements. As before,
                ' the old file is deleted so SaveToFile can create it.
                If IO.File.Exists(BackupFile.FileName) Then My.Computer.FileSystem.DeleteFile(BackupFile.FileName)
                backup.SaveToFile(BackupFile.FileName)
                backup.Close()
                ' The normal cursor comes back only after a successful save.
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

End Class
