' Loads a separator-delimited card database file into the "card" table on a background worker,
' then, on completion, restores the interface, deletes the temporary copy when one was used, and
' recomputes each set's fully_handled flag from its cards. The file's first line gives the
' separator, italic-open, italic-close and optional flip markers used inside text fields, the
' second line the column names, and an optional numeric third line the expected card count used
' for progress. Toolbar handlers start BWkMAJ after Prepare_Traitement, filter or sort the card
' view, or clear cards. Etablir_Status builds the expected scan image path from the scan options
' and reports whether that file exists.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Threading.Thread
Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker thread, so every change to the form goes through Invoke. Both exits
    ''' return 1; a parsing failure is reported only through _bdd_had_bug, which the completion
    ''' handler reads.
    ''' </summary>
    Private Function Treatment_OpenBDD(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Long

        ' on boucle tant qu'on est pas en mesure d'ouvrir le fichier
        If _bdd_file_from_temp Then
            ' When reading from a temporary copy, the loop spins until _emergency_open becomes
            ' True before the file is touched.
            Do While _emergency_open = False
            Loop
        End If

        ' on change le culture de l'application pour etre en mesure de convertir les types numeric notament
        ChangeCultureToEN()
        Dim iLine As Integer, assembly_separator As String, assembly_ouvreitalique As String, assembly_fermeitalique As String, assembly_flip As String, assembly_setinfo As Integer
        Dim assemblytest As String(), encoder As Object, currentset As Integer = 0
        ' ADODB.Stream is late bound so the file can be decoded as UTF-8 and read one line at a
        ' time.
        encoder = CreateObject("ADODB.Stream")
        encoder.Open()
        encoder.Position = 0
        encoder.Charset = "UTF-8"
        ' 13 is adCR: each line ends at a carriage return.
        encoder.LineSeparator = 13
        ' Loading happens after Charset and LineSeparator are set, so the text is decoded and
        ' split with those settings.
        encoder.LoadFromFile(_bdd_filename)
        ' Both snapshots are taken once, before the loop. ArraySet positions are reused as row
        ' indices into the set table, so its order must match that table's row order.
        Dim ArrayCard() As String = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")
        Dim ArraySet() As String = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
        iLine = 0
        Do While Not encoder.EOS
            ' -2 reads a single line, up to the carriage return set as the separator.
            Dim strLine As String = encoder.ReadText(-2)
            iLine += 1
            If iLine = 1 Then
                ' on determine comment les nouveaux caracteres vont remplacer les anciens suivant 3 caracteres : le separateur, les balises italiques de debut et de fin (le flip est un peu a part)
                assemblytest = Split(strLine, Options_CSVSeparator.Value, , CompareMethod.Binary)
                ' For example, with ";" as the CSV separator and a first line "#;<i>;</i>", "#"
                ' becomes the source line-break marker and "<i>" and "</i>" the source italic
                ' markers.
                assembly_separator = assemblytest(0)
                assembly_ouvreitalique = assemblytest(1)
                assembly_fermeitalique = assemblytest(2)
                ' Without a fourth field the source flip marker equals Options_Flip, so the flip
                ' replacement leaves ability text unchanged.
                If assemblytest.Length = 4 Then assembly_flip = assemblytest(3) Else assembly_flip = Options_Flip.Value
            End If
            If iLine = 2 Then
                ' on lit la 2eme ligne pour connaitre le nom des colonnes presentes dans cette BDD
                assemblytest = Split(strLine, Options_CSVSeparator.Value, , CompareMethod.Binary)
            End If
            If iLine = 3 Then
                ' on lit la 3eme ligne pour connaitre le nombre d'editions / exemplaires de cartes presents dans cette BDD
                If IsNumeric(strLine) Then assembly_setinfo = CInt(strLine) Else assembly_setinfo = 1
            End If
            If iLine > 3 Or (iLine = 3 And Not IsNumeric(strLine)) Then
                '(if iline = 3 = nombre de ligne)
                Try
                    Dim rowCard As DataRow = MasterBaseDataSet.Tables("card").NewRow()
                    Dim lineSplit = Split(strLine, Options_CSVSeparator.Value, , CompareMethod.Binary)
                    For cpt = 0 To MasterBaseDataSet.Tables("card").Columns.Count - 1
                        ' Columns are matched by exact name against the header; table columns
                        ' missing from the header stay DBNull. A line with fewer fields than the
                        ' header makes the indexing throw, and the Catch ends the whole load.
                        Dim colNum = Array.IndexOf(assemblytest, MasterBaseDataSet.Tables("card").Columns(cpt).ColumnName)
                        If colNum > -1 Then
                            ' Blank fields become "" in string columns and stay DBNull in every
                            ' other column.
                            If Not String.IsNullOrWhiteSpace(lineSplit(colNum)) Then
                                Dim varValue As Object = lineSplit(colNum)
                                If MasterBaseDataSet.Tables("card").Columns(cpt).DataType Is GetType(String) Then
                                    rowCard(cpt) = varValue.ToString()
                                ElseIf MasterBaseDataSet.Tables("card").Columns(cpt).DataType Is GetType(Boolean) Then
                                    ' CBool accepts "True"/"False" or numeric text; any other text
                                    ' throws and ends the load.
                                    rowCard(cpt) = CBool(varValue)
                                Else
                                    ' Val reads the leading number and ignores the rest, for
                                    ' example "12abc" gives 12 and "abc" gives 0.
                                    rowCard(cpt) = Val(varValue)
                                End If
                            Else
                                If MasterBaseDataSet.Tables("card").Columns(cpt).DataType Is GetType(String) Then
                                    rowCard(cpt) = ""
                                End If
                            End If
                        End If
                    Next

                    Dim assembly_setIsKnown As Boolean = True, assembly_setIsKnownIndex As Integer
                    ' The card's set text is matched against the name_gatherer column of the set
                    ' table.
                    assembly_setIsKnownIndex = Array.IndexOf(ArraySet, rowCard("set"))
                    If assembly_setIsKnownIndex > -1 Then
                        If Options_SetCodeDispOfficial.Value = True Then
                            rowCard.Item("set_code") = MasterBaseDataSet.Tables("set").Rows(assembly_setIsKnownIndex).Item("code_official")
                        Else
                            rowCard.Item("set_code") = MasterBaseDataSet.Tables("set").Rows(assembly_setIsKnownIndex).Item("code")
                        End If
                    Else
                        ' A card of an unknown set is still converted below but is never added.
                        assembly_setIsKnown = False
                    End If
                    ' Order matters: line-break markers are replaced first, then the italic
                    ' markers, then the flip marker (ability only). For example, with the markers
                    ' above, "Flying#<i>note</i>" becomes Flying, Options_SautLigne,
                    ' Options_OuvreItalique, note and Options_FermeItalique joined.
                    If Not IsDBNull(rowCard.Item("ability")) Then rowCard.Item("ability") = Replace(Replace(Replace(Replace(rowCard.Item("ability"), assembly_separator, Options_SautLigne.Value), assembly_ouvreitalique, Options_OuvreItalique.Value), assembly_fermeitalique, Options_FermeItalique.Value), assembly_flip, Options_Flip.Value)
                    If Not IsDBNull(rowCard.Item("flavor")) Then rowCard.Item("flavor") = Replace(Replace(Replace(rowCard.Item("flavor"), assembly_separator, Options_SautLigne.Value), assembly_ouvreitalique, Options_OuvreItalique.Value), assembly_fermeitalique, Options_FermeItalique.Value)
                    If Not IsDBNull(rowCard.Item("ruling")) Then rowCard.Item("ruling") = Replace(Replace(Replace(rowCard.Item("ruling"), assembly_separator, Options_SautLigne.Value), assembly_ouvreitalique, Options_OuvreItalique.Value), assembly_fermeitalique, Options_FermeItalique.Value)
                    ' The status is "3" or "2" from the scan-file check, or "-1" when status
                    ' display is off.
                    If Options_Scan_ShowStatus.Value = True Then rowCard.Item("status") = Etablir_Status(rowCard) Else rowCard.Item("status") = "-1"
                    If Not IsDBNull(rowCard.Item("number")) Then
                        rowCard.Item("number_int") = MTG_Functions.numberToInteger(rowCard.Item("number"))
                    End If
                    If assembly_setIsKnown = True Then
                        If Not IsDBNull(rowCard.Item("id")) Then
                            Dim index As Integer = -1
                            ' Only ids absent from the table at the start of the load are added;
                            ' ids found in the snapshot are skipped.
                            index = Array.IndexOf(ArrayCard, rowCard.Item("id"))
                            If index = -1 Then
                                ' si le multiverseid n'a jamais ete rencontre auparavant, on l'ajoute alors
                                currentset += 1
                                Invoke(New deleg4(AddressOf Add_Card), New Object() {rowCard})
                                Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), New Object() {currentset})
                                ' Progress is 100 times cards added divided by the expected count,
                                ' for example 50 of 200 gives 25.
                                Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * (currentset / assembly_setinfo))
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' The stream is closed and the flag set before leaving; cards already added
                    ' stay in the table.
                    encoder.Close()
                    _bdd_had_bug = True
                    Return 1
                End Try
            End If
        Loop
        encoder.Close()
        Return 1
    End Function

#Region "Comportement du BGW"

    ''' <summary>
    ''' Runs on the interface thread once the worker ends. Controls and the menu are re-enabled
    ''' first, then the temporary copy is deleted and any corruption reported, and only then are
    ''' labels, progress and set flags refreshed.
    ''' </summary>
    Private Sub BGW_OpenBDD_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGW_OpenBDD.RunWorkerCompleted
        ' Cette commande permet d'effacer les Labels lorsque le thread est acheve. 
        Lock_Unlock_Control(True)
        Update_NbreEdition()
        MenuStrip_FenetrePrincipale.Enabled = True

        ' Si la BDD a ete sauvee
        If _bdd_file_from_temp = True Then My.Computer.FileSystem.DeleteFile(_temporary_path)

        ' Le fichier est lourdement corrompu
        If _bdd_had_bug Then MsgBox(Lbl_LT(6, 6), MsgBoxStyle.Exclamation)

        Reset_Lbl_Data()
        LabelInfo.Text = Lbl_LT(4, 4)
        Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 0)
        ' Must run after all cards are added, because it scans the whole card table.
        Perform_Test_Fully_Handled_Sets()
        Invoke(New deleg6(AddressOf SuspendLayoutDataGrid_Base), False)
        Invoke(New deleg5(AddressOf Update_GroupBox_Base))

    End Sub

#End Region

    Private Sub FichierToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichierToolStripMenuItem.DropDownOpening
        ' Saving is offered only when at least one card is loaded.
        If MasterBaseDataSet.Tables("card").Rows.Count <= 0 Then
            SauvegarderToolStripMenuItem.Enabled = False
        Else
            SauvegarderToolStripMenuItem.Enabled = True
        End If
    End Sub


    Private Sub Perform_Test_Fully_Handled_Sets()
        ' assembly_array and assembly_arrayNbrHandled are parallel: each distinct set name and
        ' whether all of its cards are fully handled.
        Dim assembly_colnum As Integer, cpt = 0, assembly_array() As String = {}, assembly_arrayNbrHandled() As Boolean = {}, fully_handled_array() As String
        For cpt = 0 To MasterBaseDataSet.Tables("card").Rows.Count - 1
            assembly_colnum = Array.IndexOf(assembly_array, MasterBaseDataSet.Tables("card").Rows(cpt).Item("set"))
            If assembly_colnum = -1 Then
                ' Each new set grows both arrays by one and starts as True.
                ReDim Preserve assembly_array(assembly_array.Length)
                ReDim Preserve assembly_arrayNbrHandled(assembly_arrayNbrHandled.Length)
                assembly_array(assembly_array.Length - 1) = MasterBaseDataSet.Tables("card").Rows(cpt).Item("set")
                assembly_arrayNbrHandled(assembly_arrayNbrHandled.Length - 1) = True
            End If
            ' The lookup is repeated because the first one returned -1 for a set that was just
            ' added.
            assembly_colnum = Array.IndexOf(assembly_array, MasterBaseDataSet.Tables("card").Rows(cpt).Item("set"))
            ' One card not fully handled makes its whole set False, for example cards True, False,
            ' True give False.
            If MasterBaseDataSet.Tables("card").Rows(cpt).Item("fully_handled") = False Then assembly_arrayNbrHandled(assembly_colnum) = False
        Next
        fully_handled_array = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
        For cpt = 0 To assembly_array.Length - 1
            assembly_colnum = Array.IndexOf(fully_handled_array, assembly_array(cpt))
            ' Only sets that still have cards are updated; the others keep their previous flag.
            If assembly_colnum > -1 Then MasterBaseDataSet.Tables("set").Rows(assembly_colnum).Item("fully_handled") = assembly_arrayNbrHandled(cpt)
        Next
        DataGridView_Editions.Invalidate()
    End Sub

#Region "ToolStrip"

    Private Sub ToolStripButton_GetScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_GetScan.Click
        ' InStr also matches "IDNameNumber", so both number-based naming schemes refuse to start
        ' while any card has an empty number.
        If InStr(Options_Scan_Nomenclature.Value, "Number") > 0 Then
            Dim assembly_col As String() = DataColumnToArray(MasterBaseDataSet.Tables("card"), "number")
            Dim assembly_index As Integer = Array.IndexOf(assembly_col, "")
            If assembly_index > -1 Then
                MsgBox(Lbl_LT(6, 12) & vbLf & vbLf & Lbl_LT(6, 13), 48, SoftwareNameShort & " " & Chr(151) & " " & Lbl_LT(3, 13))
                Exit Sub
            End If
        End If
        ' Prepare_Traitement runs before the worker starts; cancellation is enabled on each start,
        ' and each button passes its own argument (5 here, 6 to 9 for the others).
        Prepare_Traitement()
        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(5)
    End Sub

    Private Sub ToolStripButton_GetPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_GetPrice.Click
        Prepare_Traitement()
        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(6)
    End Sub

    Private Sub ToolStripButton_GetLegality_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_GetLegality.Click
        ' Only Cancel aborts; any other answer starts the job.
        Select Case MsgBox(Lbl_LT(3, 19), MsgBoxStyle.OkCancel, SoftwareNameShort & " " & Chr(151) & " " & Lbl_LT(3, 18))
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        Prepare_Traitement()
        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(7)
    End Sub

    Private Sub ToolStripButton_GetReprintOriginal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_GetReprintOriginal.Click
        Select Case MsgBox(Lbl_LT(3, 28), MsgBoxStyle.OkCancel, SoftwareNameShort & " " & Chr(151) & " " & Lbl_LT(3, 18))
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        Prepare_Traitement()
        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(8)
    End Sub

    Private Sub ToolStripButton_HarmonizeBDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Harmonize_BDD.Click
        Select Case MsgBox(Lbl_LT(3, 34), MsgBoxStyle.OkCancel, SoftwareNameShort & " " & Chr(151) & " " & Lbl_LT(3, 33))
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        Prepare_Traitement()
        BWkMAJ.WorkerSupportsCancellation = True
        BWkMAJ.RunWorkerAsync(9)
    End Sub

    Private Sub ToolStripButton_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Save.Click
        ' Reuses the menu save handler with Nothing for both arguments, so that handler must not
        ' depend on sender or e.
        SauvegarderToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton_RestoreSorting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RestoreSorting.Click
        ' Resets the view to sort by set, then name, then variation, all ascending.
        MasterBaseDataSet.Tables("card").DefaultView.Sort = "set ASC, name ASC, variation ASC"
    End Sub

    Private Sub ToolStripButton_Remove_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Remove_All.Click
        ' With no cards left, every set is marked not fully handled directly instead of being
        ' recomputed.
        MasterBaseDataSet.Tables("card").Rows.Clear()
        For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1
            MasterBaseDataSet.Tables("set").Rows(i).Item("fully_handled") = False
        Next
        DataGridView_Editions.Invalidate()
        Update_GroupBox_Base()
    End Sub

    Private Sub ToolStripButton_Remove_Set_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Remove_Set.Click
        ' Opens the set deletion dialog modally.
        SetToDelete.ShowDialog()
    End Sub

#End Region

    Private Sub ToolStripSplitButton_Delete_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton_Delete.DropDownOpening
        ' Removing a set is offered only when cards are loaded.
        If MasterBaseDataSet.Tables("card").Rows.Count <= 0 Then
            ToolStripButton_Remove_Set.Enabled = False
        Else
            ToolStripButton_Remove_Set.Enabled = True
        End If
    End Sub


    Private Sub ToolStripComboBox_Filter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox_Filter.SelectedIndexChanged
        ' Index 0, or any index not listed, clears the filter. Status values are compared as text
        ' because they are stored as strings; index 8 shows statuses 3 and 4 together.
        Dim assemblystring As String = ""
        If ToolStripComboBox_Filter.SelectedIndex = 0 Then
            assemblystring = ""
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 1 Then
            assemblystring = "(fully_handled = False)"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 2 Then
            assemblystring = "(fully_handled = True)"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 3 Then
            assemblystring = "(status = '2')"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 4 Then
            assemblystring = "(status = '4')"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 5 Then
            assemblystring = "(status = '1')"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 6 Then
            assemblystring = "(status = '0')"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 7 Then
            assemblystring = "(status = '3')"
        ElseIf ToolStripComboBox_Filter.SelectedIndex = 8 Then
            assemblystring = "(status = '3') OR (status = '4')"
        End If
        ' The filter applies to the shared DefaultView, then the group box is refreshed and
        ' receives focus.
        MasterBaseDataSet.Tables("card").DefaultView.RowFilter = assemblystring
        Update_GroupBox_Base()
        GroupBox_Base.Select()
    End Sub


    ''' <summary>
    ''' Permet de savoir si, en fonction des options de scan, si une carte est presente ou non dans les scans
    ''' </summary>
    ''' <returns>2 = le scan de la carte n'est pas present, 3 = le scan de la carte est present</returns>
    Public Function Etablir_Status(ByVal TempRow As System.Data.DataRow) As String

        ' The checked path is the scan directory, then the edition subfolder or "\", then the card
        ' name, the variation and the format; for example directory "Scans", name "Elf", separator
        ' "_", variation "2" and format ".jpg" give "Scans\Elf_2.jpg".
        Dim assembly_nomDossierEdition As String = ""
        If Options_Scan_CreateSubDir.Value = True Then
            assembly_nomDossierEdition = GetEditionDir(TempRow, False)
        Else
            assembly_nomDossierEdition = "\"
        End If

        Dim assembly_nomCarte As String, assembly_nomVariation As String = ""

        ' The variation suffix is added only with the "Name" naming scheme.
        If Not IsDBNull(TempRow.Item("variation")) And Options_Scan_Nomenclature.Value = "Name" Then
            If Not String.IsNullOrEmpty(TempRow.Item("variation")) Then
                assembly_nomVariation = Options_Alt_Separator.Value + TempRow.Item("variation")
            End If
        End If
        If (Options_Scan_Nomenclature.Value = "Name" Or Options_Scan_Nomenclature.Value = "Number" Or Options_Scan_Nomenclature.Value = "ID") Then
            ' LCase turns the option into the column name, for example "Number" reads the number
            ' column.
            If Not IsDBNull(TempRow.Item(LCase(Options_Scan_Nomenclature.Value))) Then
                assembly_nomCarte = RemoveForbiddenChar(NoAccent((TempRow.Item(LCase(Options_Scan_Nomenclature.Value)))))
            Else
                assembly_nomCarte = ""
            End If
        ElseIf Options_Scan_Nomenclature.Value = "IDNameNumber" Then
            If Not IsDBNull(TempRow.Item("id")) And Not IsDBNull(TempRow.Item("name")) And Not IsDBNull(TempRow.Item("number")) Then
                ' Produces "id - name - number" with the number zero-padded; only the name has
                ' accents and forbidden characters removed.
                assembly_nomCarte = TempRow.Item("id") + " - " + RemoveForbiddenChar(NoAccent((TempRow.Item("name")))) + " - " + Add0ToNumber(TempRow.Item("number"))
            Else
                assembly_nomCarte = ""
            End If
        End If

        ' With any other naming value the card name stays Nothing, which string concatenation
        ' treats as empty.
        If Options_Scan_Nomenclature.Value = "Number" Then assembly_nomCarte = Add0ToNumber(assembly_nomCarte)

        ' The two codes are returned as strings, the same form the status filters compare against.
        If System.IO.File.Exists(Options_Scan_Directory.Value + assembly_nomDossierEdition + assembly_nomCarte + assembly_nomVariation + Options_Scan_Format.Value) Then
            Return "3"
        Else
            Return "2"
        End If

    End Function

    ''' <summary>
    ''' Returns the first installed encoder whose MIME type equals the given text exactly, such as
    ''' "image/jpeg", or Nothing when none matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function

End Class
