' Handles menu actions on the main form: exporting one edition's cards to a tab-separated spoiler
' text file, opening the options dialog, saving the whole card table to a UTF-8 delimited file,
' and starting a background load of such a file. The export reads the shared "card" table of
' MasterBaseDataSet through a filtered, sorted copy bound to MWS_TempDGV, then writes a block of
' labelled lines for each grid row. Saving writes a line of option values, a line of column names,
' a row count, then one line per row. Opening stores the chosen path in _bdd_filename, locks the
' interface and runs BGW_OpenBDD, whose DoWork passes the work to Treatment_OpenBDD.
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sender is set to "MWS" before the dialog opens, and HasBeenCancelled, Edition_Code and
    ''' Edition are read from it after it closes.
    ''' </summary>
    Private Sub MWSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MWSToolStripMenuItem.Click
        MWS_Export.Sender = "MWS"
        MWS_Export.ShowDialog()
        While (MWS_Export.Visible)

        End While
        ' Edition_Code sets both the default file name and the row filter below.
        If Not (MWS_Export.HasBeenCancelled) Then
            Dim Ed_Code As String = MWS_Export.Edition_Code
            Dim Edition As String = MWS_Export.Edition
            Dim SaF As New SaveFileDialog()
            SaF.DefaultExt = ".txt"
            SaF.Filter = "MWS Spoiler List (*.txt)|*.txt"
            SaF.OverwritePrompt = True
            SaF.InitialDirectory = SoftwareDirectory
            SaF.FileName = Ed_Code
            SaF.RestoreDirectory = True
            ' The wait cursor is only set after this point, so cancelling here leaves the cursor
            ' unchanged.
            If Not (SaF.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then Return
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Filtering and sorting a copy leaves the DefaultView of the master table untouched.
            Dim tempbdd As DataTable = MasterBaseDataSet.Tables("card").Copy()
            tempbdd.DefaultView.RowFilter = "(set_code = '" & Ed_Code & "')"
            ' Value 0 sorts by name, 1 by number_int, and any other value keeps the table's own
            ' row order.
            If Options_MWS_Sorting.Value = 0 Then
                tempbdd.DefaultView.Sort = "name ASC" 'OK
            ElseIf Options_MWS_Sorting.Value = 1 Then
                tempbdd.DefaultView.Sort = "number_int ASC" 'OK
            End If
            ' Rows are read back through the grid, so RowCount is the filtered count used in the
            ' header and in each "Card #" line.
            MWS_TempDGV.DataSource = tempbdd.DefaultView
            ' File number 1 is used by every PrintLine and WriteLine below and is released by
            ' FileClose(1).
            FileOpen(1, SaF.FileName, OpenMode.Output)
            PrintLine(1, "MWS " & Ed_Code & " Spoiler List: " & MWS_TempDGV.RowCount.ToString & " cards")
            PrintLine(1, "Spoiler List created on " & Date.Today.ToShortDateString())
            PrintLine(1, "Spoiler List created with " & SoftwareName)
            PrintLine(1, "")
            With MWS_TempDGV
                ' Each row yields the same ten labelled lines, and an empty or null field still
                ' prints its label and tab, so every block has the same shape.
                For w = 0 To .RowCount - 1
                    ' A variation of "2" becomes " (2)" after the name; the variable is later
                    ' reused for the power/toughness and loyalty text once the name line is
                    ' written.
                    Dim Variation As String = ""
                    If Not IsDBNull(.Rows(w).Cells(.Columns("variation").Index).Value) Then
                        If Not String.IsNullOrWhiteSpace(.Rows(w).Cells(.Columns("variation").Index).Value) Then
                            Variation = " (" + .Rows(w).Cells(.Columns("variation").Index).Value + ")"
                        End If
                    End If
                    If Not IsDBNull(.Rows(w).Cells(MWS_TempDGV.Columns("name").Index).Value) Then
                        PrintLine(1, "Card Name:" & Chr(9) & NoAccent(.Rows(w).Cells(.Columns("name").Index).Value) & Variation)
                    Else
                        PrintLine(1, "Card Name:" & Chr(9))
                    End If

                    If Not IsDBNull(.Rows(w).Cells(.Columns("color").Index).Value) Then _
                    PrintLine(1, "Card Color:" & Chr(9) & GEtoMWSColor(.Rows(w).Cells(.Columns("color").Index).Value)) Else _
                    PrintLine(1, "Card Color:" & Chr(9))

                    If Not IsDBNull(.Rows(w).Cells(.Columns("manacost").Index).Value) Then _
                        PrintLine(1, "Mana Cost:" & Chr(9) & GEtoMWSManaCost(.Rows(w).Cells(.Columns("manacost").Index).Value)) Else _
                        PrintLine(1, "Mana Cost:" & Chr(9))

                    If Not IsDBNull(.Rows(w).Cells(.Columns("type").Index).Value) Then _
                    PrintLine(1, "Type & Class:" & Chr(9) & Replace(.Rows(w).Cells(.Columns("type").Index).Value, Chr(151), "-")) Else _
                    PrintLine(1, "Type & Class:" & Chr(9))

                    Dim PowTou As String = "Pow/Tou:" & Chr(9)
                    ' Both values must be non-null and non-empty; power "2" and toughness "3" give
                    ' "Pow/Tou:" followed by a tab and "2/3".
                    If Not IsDBNull(.Rows(w).Cells(.Columns("power").Index).Value) And Not IsDBNull(.Rows(w).Cells(.Columns("toughness").Index).Value) Then
                        If .Rows(w).Cells(.Columns("power").Index).Value <> "" And .Rows(w).Cells(.Columns("toughness").Index).Value <> "" Then
                            Variation = .Rows(w).Cells(.Columns("power").Index).Value + "/" + .Rows(w).Cells(.Columns("toughness").Index).Value
                            PowTou = "Pow/Tou:" & Chr(9) & Variation
                        End If
                    End If
                    ' Checked after power and toughness, so a loyalty value replaces them on the
                    ' same line: loyalty "4" gives "%4#".
                    If Not IsDBNull(.Rows(w).Cells(MWS_TempDGV.Columns("loyalty").Index).Value) Then
                        If (.Rows(w).Cells(.Columns("loyalty").Index).Value <> "") Then
                            Variation = "%"c + .Rows(w).Cells(.Columns("loyalty").Index).Value + "#"
                            PowTou = "Pow/Tou:" & Chr(9) & Variation
                        End If
                    End If
                    PrintLine(1, PowTou)

                    ' The ability text passes through GEtoMWSCapa, then NoAccent, then ItaliqCapa
                    ' with "#" as both markers.
                    If Not IsDBNull(.Rows(w).Cells(.Columns("ability").Index).Value) Then _
                            PrintLine(1, ("Card Text:" & Chr(9)) + ItaliqCapa(NoAccent(GEtoMWSCapa(.Rows(w).Cells(.Columns("ability").Index).Value)), "#", "#")) Else _
                    PrintLine(1, "Card Text:" & Chr(9))

                    ' With the flavour option off the label is still written empty, which keeps
                    ' the line count of each block fixed.
                    If Options_MWS_WithFlavour.Value Then
                        If Not IsDBNull(.Rows(w).Cells(.Columns("flavor").Index).Value) Then _
                        PrintLine(1, "Flavor Text:" & Chr(9) & NoAccent(GEtoMWSCapa(.Rows(w).Cells(.Columns("flavor").Index).Value))) Else _
                        PrintLine(1, "Flavor Text:" & Chr(9))
                    Else
                        PrintLine(1, "Flavor Text:" & Chr(9))
                    End If

                    If Not IsDBNull(.Rows(w).Cells(.Columns("artist").Index).Value) Then _
                    PrintLine(1, "Artist:" & Chr(9) & Chr(9) & NoAccent(.Rows(w).Cells(.Columns("artist").Index).Value)) Else _
                    PrintLine(1, "Artist:" & Chr(9) & Chr(9))

                    If Not IsDBNull(.Rows(w).Cells(.Columns("rarity").Index).Value) Then _
                    PrintLine(1, ("Rarity:" & Chr(9) & Chr(9)) + .Rows(w).Cells(.Columns("rarity").Index).Value) Else _
                    PrintLine(1, "Rarity:" & Chr(9) & Chr(9))

                    ' Shows the card number over the filtered row count, e.g. number 12 in a
                    ' 250-row edition gives "12/250".
                    If Not IsDBNull(.Rows(w).Cells(.Columns("number").Index).Value) Then _
                    PrintLine(1, "Card #:" & Chr(9) & Chr(9) & .Rows(w).Cells(.Columns("number").Index).Value.ToString() & "/" & .RowCount.ToString()) Else _
                    PrintLine(1, "Card #:" & Chr(9) & Chr(9))

                    ' A blank line separates blocks, and none is written after the last one.
                    If w < .RowCount - 1 Then WriteLine(1)
                Next
            End With

            FileClose(1)
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        Options.ShowDialog()
    End Sub
    Private Sub SauvegarderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SauvegarderToolStripMenuItem.Click

        Dim SaF As New SaveFileDialog()
        SaF.DefaultExt = ".mwd"
        SaF.Filter = "Gatherer Extractor Database (UTF-8) (*.csv)|*.csv"
        SaF.OverwritePrompt = True
        SaF.InitialDirectory = SoftwareDirectory
        SaF.FileName = Lbl_LT(11, 1)
        SaF.RestoreDirectory = True
        ' The database is written only when the dialog returns OK.
        If SaF.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Sauvegarde_BDD(SaF.FileName)
    End Sub

    ''' <summary>
    ''' Builds the whole text in an ADODB.Stream through late binding and writes it to disk only at
    ''' the end; Finally closes the stream even if a step throws.
    ''' </summary>
    Private Sub Sauvegarde_BDD(ByVal path As String)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim Row_Values As String
        Dim fm As Object = CreateObject("ADODB.Stream")
        fm.Open()
        Try

        fm.Position = 0
        ' The charset is set before any text is written, so every line is encoded as UTF-8.
        fm.Charset = "UTF-8"

        Row_Values = ""
        ' The first line holds the line-break, open-italic, close-italic and flip option values
        ' joined by the separator.
        Row_Values = Options_SautLigne.Value & Options_CSVSeparator.Value & Options_OuvreItalique.Value & Options_CSVSeparator.Value & Options_FermeItalique.Value & Options_CSVSeparator.Value & Options_Flip.Value
        ' Each line ends with a carriage return only.
        fm.WriteText(Row_Values & vbCr)
        Row_Values = ""

        ' Starts at index 1, so column 0 is neither named nor written; every name is followed by a
        ' separator, leaving one at the end of the line.
        For ib = 1 To MasterBaseDataSet.Tables("card").Columns.Count - 1
            Row_Values += MasterBaseDataSet.Tables("card").Columns(ib).ColumnName & Options_CSVSeparator.Value
        Next
        fm.WriteText(Row_Values & vbCr)
        Row_Values = ""

        ' The row count line gives the number of data lines that follow.
        Row_Values = MasterBaseDataSet.Tables("card").Rows.Count
        fm.WriteText(Row_Values & vbCr)
        For i = 0 To MasterBaseDataSet.Tables("card").Rows.Count - 1
            Row_Values = ""
            For j = 1 To MasterBaseDataSet.Tables("card").Columns.Count - 1
                ' Null cells give an empty field and other values are trimmed: with ";" as
                ' separator, "Bear", null and "2" give "Bear;;2;".
                If IsDBNull(MasterBaseDataSet.Tables("card").Rows(i).Item(j)) Then
                    Row_Values += Options_CSVSeparator.Value
                Else
                    Row_Values += Trim(MasterBaseDataSet.Tables("card").Rows(i).Item(j).ToString()) & Options_CSVSeparator.Value
                End If
            Next
            fm.WriteText(Row_Values & vbCr)
        Next
        ' Any existing file is deleted first, after the save dialog's overwrite prompt has already
        ' been answered.
        If System.IO.File.Exists(path) Then
            My.Computer.FileSystem.DeleteFile(path)
        End If
        fm.SaveToFile(path)
        Finally
            fm.Close()
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub OuvrirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OuvrirToolStripMenuItem.Click

        Dim OpF As New OpenFileDialog()
        OpF.DefaultExt = ".mwd"
        OpF.InitialDirectory = SoftwareDirectory
        OpF.Filter = "Gatherer Extractor Database (UTF-8) (*.csv)|*.csv"
        OpF.RestoreDirectory = True

        If OpF.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The background load reads _bdd_filename, and _bdd_file_from_temp is set False for a
            ' file picked by the user.
            _bdd_filename = OpF.FileName
            _bdd_file_from_temp = False
            ' Menu and controls stay disabled during the load; the abort button is turned off
            ' after Lock_Unlock_Control.
            MenuStrip_FenetrePrincipale.Enabled = False 'Verrouille uniquement la fenêtre principale le temps de la charge
            Lock_Unlock_Control(False)
            ToolStripButton_Abort.Enabled = False 'On force l'indisponibilité du bouton abort
            ' Only the last backslash-separated segment is shown, e.g. "C:\data\base.csv" shows
            ' "base.csv".
            Dim tempname() As String = Split(_bdd_filename, "\")
            LabelInfo.Text = Lbl_LT(6, 9) & " " & tempname(tempname.Length - 1)
            BGW_OpenBDD.RunWorkerAsync()
        End If
    End Sub

    Private Sub BGW_OpenBDD_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGW_OpenBDD.DoWork
        Dim Sender_BackgroundWorker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' The flag is reset before every load so a previous run's value does not carry over.
        _bdd_had_bug = False 'Pas de bug de comptage sur l'ajout dans la DB
        ' DoWork runs on a worker thread, so the call to SuspendLayoutDataGrid_Base is marshalled
        ' to the form's thread through Invoke.
        Me.Invoke(New deleg6(AddressOf Me.SuspendLayoutDataGrid_Base), True)
        ' The value from Treatment_OpenBDD becomes the result passed to the worker's completion
        ' event.
        e.Result = Treatment_OpenBDD(Sender_BackgroundWorker, e)
    End Sub

End Class 'End part for main class
