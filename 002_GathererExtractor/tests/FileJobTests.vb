''' <summary>
''' Save, Open and the five exports, run from the File menu as a user runs them: the menu is opened
''' (which sets its items), the item clicked, the export dialog and the file dialog answered.
''' </summary>
<Collection("program")>
Public Class FileJobTests
    Public Sub New(run As ProgramRun)
        Directory.CreateDirectory(Work)
    End Sub

    Private Shared ReadOnly Work As String = Path.Combine(ProgramRun.Dir, "filejobs")

    <Fact>
    Public Sub SaveWritesTheCardsAsATextDatabase()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim count = ProgramRun.OnUI(Function() ProgramRun.Form.MasterBaseDataSet.Tables("card").Rows.Count)
        Dim target = Path.Combine(Work, "saved.csv")
        File.WriteAllText(target, "an older database")
        Steps.MenuClick(ProgramRun.Form.SauvegarderToolStripMenuItem)
        Steps.ChooseFile(target)
        ProgramRun.AnswerMessageBox(DialogResult.Yes)
        Steps.WaitForFile(target, Function(t) t <> "an older database")
        Dim lines = Steps.Lines(target)
        Assert.Equal(4, lines(0).Split({"||"}, StringSplitOptions.None).Length)
        Assert.Contains("||id||", lines(1))
        Assert.Equal(count.ToString(), lines(2))
        Assert.Equal(count + 3, lines.Length)
        Assert.Contains(lines, Function(l) l.StartsWith("Tidecaller Adept||Azure Dawn||ADW||1001||"))
    End Sub

    <Fact>
    Public Sub OpenLoadsBackTheCardsOfTheTemporaryCopy()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim before = Steps.CardRows()
        Dim copy = Path.Combine(Work, "temp-copy.csv")
        File.Copy(Path.Combine(ProgramRun.Dir, "data", "~temp_BDD.csv"), copy, True)
        Steps.RemoveAll()
        Steps.OpenDatabase(copy)
        Assert.Equal(before, Steps.CardRows())
        Assert.True(ProgramRun.OnUI(Function() ProgramRun.Form.MasterBaseDataSet.Tables("set").Select("name_gatherer = 'Azure Dawn'")(0)("fully_handled")))
    End Sub

    <Fact>
    Public Sub OpenReadsADatabaseOfOneCard()
        Dim lines = Steps.SavedDatabase()
        Dim path = IO.Path.Combine(Work, "one.csv")
        Steps.WriteDatabase(path, lines, lines.Skip(3).Take(1))
        Try
            Steps.RemoveAll()
            Steps.OpenDatabase(path)
            Assert.Equal(1, ProgramRun.OnUI(Function() ProgramRun.Form.MasterBaseDataSet.Tables("card").Rows.Count))
        Finally
            Steps.RemoveAll()
        End Try
    End Sub

    <Fact>
    Public Sub XmlExportHoldsTheSetsAndTheCards()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim target = Path.Combine(Work, "cards.xml")
        File.Delete(target)
        Steps.MenuClick(ProgramRun.Form.XMLToolStripMenuItem)
        Steps.ChooseFile(target)
        Steps.WaitForFile(target)
        Dim xml = XDocument.Load(target)
        Assert.Contains("Azure Dawn", xml.Root.Element("sets").Elements("set").Select(Function(s) s.Element("name").Value))
        Assert.Contains("Tidecaller Adept", xml.Root.Element("cards").Elements("card").Select(Function(c) c.Element("name").Value))
    End Sub

    <Fact>
    Public Sub SqlExportInOneFileCreatesAndFillsBothTables()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim sql = Steps.ExportSql(Path.Combine(Work, "cards.sql"), False)
        For Each table In {"Nsets", "Ncards"}
            Dim columns = SqlScript.Columns(sql, table)
            Assert.All(SqlScript.Rows(sql, table), Sub(r) Assert.Equal(columns.Length, r.Count))
        Next
        Assert.Contains(SqlScript.Rows(sql, "Ncards"), Function(r) r(0) = "1001" AndAlso r(1) = "Tidecaller Adept")
        Assert.Contains(SqlScript.Rows(sql, "Nsets"), Function(r) r(0) = "Azure Dawn")
    End Sub

    <Fact>
    Public Sub SqlExportOneFilePerSetWritesTheSetFilesBesideTheChosenFile()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim folder = Path.Combine(Work, "per-set")
        Directory.CreateDirectory(folder)
        Dim setFile = Path.Combine(folder, "Azure Dawn.sql")
        File.WriteAllText(setFile, "an older export")
        Dim main = Steps.ExportSql(Path.Combine(folder, "cards.sql"), True)
        Assert.Contains("CREATE TABLE Ncards(", main)
        Assert.DoesNotContain("INSERT", main)
        Dim azure = File.ReadAllText(setFile)
        Assert.Equal({"Azure Dawn"}, SqlScript.Rows(azure, "Nsets").Select(Function(r) r(0)))
        Dim names = SqlScript.Rows(azure, "Ncards").Select(Function(r) r(1)).ToArray()
        Assert.Contains("Ashen Pact", names)
        Assert.DoesNotContain("Cinder Whelp", names)
        Assert.True(File.Exists(Path.Combine(folder, "Ember Tides.sql")))
    End Sub

    ''' <summary>Columns turned off in the SQL settings files: each CREATE TABLE stays valid and matches its rows.</summary>
    <Theory>
    <InlineData("Nflavor_", "Ndate")>
    <InlineData("Nlegality_", "Nboosterpack")>
    Public Sub SqlExportWithColumnsTurnedOffKeepsTheCommasRight(cardGroupOff As String, setColumnOff As String)
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim settings = Path.Combine(ProgramRun.Dir, "data", "settings")
        Dim setColumns = {"Nname", "Ncode", "Ndate", "Nis_promo", "Nboosterpack"}
        Using cardsCfg = Steps.SettingsFile(Path.Combine(settings, "SQL_export_cards2.cfg"), cardGroupOff & vbLf & cardGroupOff & vbLf & "False" & vbLf),
              setsCfg = Steps.SettingsFile(Path.Combine(settings, "SQL_export_sets.cfg"), String.Concat(setColumns.Select(Function(c) (c <> setColumnOff) & vbLf & vbLf)))
            Dim sql = Steps.ExportSql(Path.Combine(Work, "some-columns.sql"), False)
            For Each table In {"Nsets", "Ncards"}
                Dim lines = SqlScript.ColumnLines(sql, table)
                Assert.All(lines.Take(lines.Length - 1), Sub(l) Assert.EndsWith(",", l))
                Assert.EndsWith(" text", lines.Last())
                Assert.All(SqlScript.Rows(sql, table), Sub(r) Assert.Equal(lines.Length, r.Count))
            Next
            Assert.DoesNotContain(SqlScript.Columns(sql, "Ncards"), Function(c) c.StartsWith(cardGroupOff))
            Assert.DoesNotContain(SqlScript.Columns(sql, "Nsets"), Function(c) c.StartsWith(setColumnOff))
        End Using
    End Sub

    <Fact>
    Public Sub ExcelExportWritesTheCardTableWithABoldHeader()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim count = ProgramRun.OnUI(Function() ProgramRun.Form.MasterBaseDataSet.Tables("card").Rows.Count)
        Dim rows = Steps.ExportExcel(Path.Combine(Work, "cards.xls"))
        Assert.Equal(count + 1, rows.Length)
        Assert.All(Steps.Cells(rows(0)), Sub(c) Assert.Matches("^<b>.*</b>$", c))
        Assert.Contains(rows, Function(r) Steps.Cells(r).Take(2).SequenceEqual({"1001", "Tidecaller Adept"}))
    End Sub

    ''' <summary>The sheet is written in blocks of 127 rows: a card count that fills the last block keeps its last row.</summary>
    <Fact>
    Public Sub ExcelExportOfAFullBlockKeepsTheLastCard()
        Dim lines = Steps.SavedDatabase()
        Dim path = IO.Path.Combine(Work, "block.csv")
        Steps.WriteDatabase(path, lines, Enumerable.Range(1, 127).Select(Function(i) Steps.WithField(lines, lines(3), "id", (90000 + i).ToString())))
        Try
            Steps.RemoveAll()
            Steps.OpenDatabase(path)
            Dim rows = Steps.ExportExcel(IO.Path.Combine(Work, "block.xls"))
            Assert.Equal(128, rows.Length)
            Assert.Equal("90127", Steps.Cells(rows.Last())(0))
        Finally
            Steps.RemoveAll()
        End Try
    End Sub

    <Fact>
    Public Sub OctogonExportOfEverySetWritesEachSetAndItsRelations()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim files = Steps.ExportOctogon(True, Nothing, "Azure Dawn", "Ember Tides")
        Dim azure = XDocument.Load(files(0))
        Assert.Equal("Azure Dawn", azure.Root.Attribute("name").Value)
        Dim cards = azure.Root.Element("cards").Elements("card").ToArray()
        Assert.Contains("Ashen Pact", cards.Select(Function(c) c.Attribute("name").Value))
        Dim relations = XDocument.Load(files(0) & ".rels").Root.Elements().ToArray()
        Assert.Equal(cards.Length, relations.Length)
        Assert.Equal("C" & cards(0).Attribute("id").Value.Replace("-", ""), relations(0).Attribute("Id").Value)
        Assert.Equal("Ember Tides", XDocument.Load(files(1)).Root.Attribute("name").Value)
    End Sub

    <Fact>
    Public Sub MwsExportWritesTheSpoilerListOfTheChosenSet()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim text = Steps.ExportMws(Path.Combine(Work, "ADW.txt"), "Azure Dawn")
        Assert.Matches("^MWS ADW Spoiler List: \d+ cards", text)
        Assert.Contains("Card Name:" & vbTab & "Ashen Pact", text)
        Assert.DoesNotContain("Cinder Whelp", text)
    End Sub

    ''' <summary>One dialog serves the SQL export (no set list) and the MWS and Octogon exports: its set list shows again after an SQL export.</summary>
    <Fact>
    Public Sub ExportDialogShowsItsSetListAgainAfterAnSqlExport()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Steps.ExportSql(Path.Combine(Work, "before-mws.sql"), False)
        Assert.StartsWith("MWS EMT Spoiler List", Steps.ExportMws(Path.Combine(Work, "EMT-after-sql.txt"), "Ember Tides"))
    End Sub

    ''' <summary>
    ''' The MWS and Octogon dialog lists only complete sets: the set chosen there is the one exported,
    ''' also when an incomplete set comes first in the card table.
    ''' </summary>
    <Fact>
    Public Sub ExportsTakeTheChosenSetWhenAnIncompleteSetComesFirst()
        Dim lines = Steps.SavedDatabase()
        Dim setCol = Array.IndexOf(lines(1).Split({"||"}, StringSplitOptions.None), "set")
        Dim azureCards = lines.Skip(3).Where(Function(l) l.Split({"||"}, StringSplitOptions.None)(setCol) = "Azure Dawn")
        Dim azure = azureCards.Select(Function(l) Steps.WithField(lines, l, "fully_handled", "False"))
        Dim ember = lines.Skip(3).Where(Function(l) l.Split({"||"}, StringSplitOptions.None)(setCol) = "Ember Tides")
        Dim path = IO.Path.Combine(Work, "incomplete-first.csv")
        Steps.WriteDatabase(path, lines, azure.Concat(ember))
        Try
            Steps.RemoveAll()
            Steps.OpenDatabase(path)
            Dim text = Steps.ExportMws(IO.Path.Combine(Work, "EMT.txt"), "Ember Tides")
            Assert.StartsWith("MWS EMT Spoiler List: " & ember.Count & " cards", text)
            Dim octogon = File.ReadAllText(Steps.ExportOctogon(False, "Ember Tides", "Ember Tides")(0))
            Assert.Contains("name=""Cinder Whelp""", octogon)
            Assert.DoesNotContain("Ashen Pact", octogon)
        Finally
            Steps.RemoveAll()
        End Try
    End Sub
End Class

''' <summary>What a user does in these jobs, and the program's files read back.</summary>
Public Module Steps
    Private Function Main() As FenetrePrincipale
        Return ProgramRun.Form
    End Function

    ''' <summary>Opens the File menu (and its Export submenu) as a user does, which sets which items are on, then clicks the item.</summary>
    Public Sub MenuClick(item As ToolStripMenuItem)
        Dim f = Main()
        ProgramRun.OnUI(Sub()
                            f.FichierToolStripMenuItem.ShowDropDown()
                            If item.OwnerItem Is f.ExporterToolStripMenuItem Then f.ExporterToolStripMenuItem.ShowDropDown()
                            f.FichierToolStripMenuItem.HideDropDown()
                        End Sub)
        ProgramRun.Click(item)
    End Sub

    ''' <summary>Types the full path in the open file dialog's name box and presses its Save or Open button.</summary>
    Public Sub ChooseFile(path As String)
        ProgramRun.WaitUntil(Function()
                                 Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible AndAlso x.Created)
                                 If d Is Nothing Then Return False
                                 d.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                 Dim ok = d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open")
                                 d.BeginInvoke(New Action(AddressOf ok.PerformClick))
                                 Return True
                             End Function)
    End Sub

    ''' <summary>Answers the export dialog: one set chosen in its list (cancelled, and failing, when the list is not shown), or one file per set.</summary>
    Public Sub ChooseExport(onePerSet As Boolean, edition As String)
        Dim listShown = True
        ProgramRun.WaitUntil(Function()
                                 Dim d = Application.OpenForms.OfType(Of MWS_Export).FirstOrDefault(Function(x) x.Visible AndAlso x.Created)
                                 If d Is Nothing Then Return False
                                 If onePerSet Then d.RadioButton_OnePerSet.Checked = True Else d.RadioButton_SingleSet.Checked = True
                                 listShown = edition Is Nothing OrElse d.ComboBox_ChooseEd.Visible
                                 If edition IsNot Nothing Then d.ComboBox_ChooseEd.SelectedItem = edition
                                 d.BeginInvoke(New Action(AddressOf If(listShown, d.Button_OK, d.Button_Cancel).PerformClick))
                                 Return True
                             End Function)
        Assert.True(listShown, "the export dialog shows no set list")
    End Sub

    ''' <summary>Closes the message boxes the program shows (an error box, a warning) and returns their texts.</summary>
    Public Function CloseMessageBoxes() As String()
        Return ProgramRun.OnUI(Function()
                                   Dim boxes = Application.OpenForms.Cast(Of Form).Where(Function(x) IsBox(x)).ToArray()
                                   For Each b In boxes
                                       b.DialogResult = DialogResult.OK
                                   Next
                                   Return boxes.Select(Function(b) b.GetType().Name & ": " & b.Text).ToArray()
                               End Function)
    End Function

    ''' <summary>A message box, or the error dialog shown for an exception a handler let through.</summary>
    Private Function IsBox(f As Form) As Boolean
        Return f.GetType().Name.Contains("MessageBox") OrElse TypeOf f Is ThreadExceptionDialog
    End Function

    ''' <summary>Waits until the file is there (or a message box is), and fails on any message box.</summary>
    Public Sub WaitForFile(path As String, Optional written As Func(Of String, Boolean) = Nothing)
        ProgramRun.WaitUntil(Function() (File.Exists(path) AndAlso (written Is Nothing OrElse written(File.ReadAllText(path)))) OrElse Application.OpenForms.Cast(Of Form).Any(Function(x) IsBox(x)))
        Assert.Empty(CloseMessageBoxes())
    End Sub

    Public Sub RemoveAll()
        ProgramRun.OnUI(Sub() Main().ToolStripButton_Remove_All.PerformClick())
    End Sub

    ''' <summary>File > Open of the given database, until the load ends; fails on a message box.</summary>
    Public Sub OpenDatabase(path As String)
        Dim f = Main()
        ProgramRun.OnUI(Sub() f.LabelInfo.Text = "")
        MenuClick(f.OuvrirToolStripMenuItem)
        ChooseFile(path)
        ProgramRun.WaitUntil(Function() (f.LabelInfo.Text <> "" AndAlso Not f.BGW_OpenBDD.IsBusy AndAlso f.MenuStrip_FenetrePrincipale.Enabled) OrElse Application.OpenForms.Cast(Of Form).Any(Function(x) IsBox(x)))
        Assert.Empty(CloseMessageBoxes())
    End Sub

    ''' <summary>The lines of the database that toolbar Save writes for freshly downloaded cards.</summary>
    Public Function SavedDatabase() As String()
        ProgramRun.RunTask(Main().DownloadAllToolStripMenuItem)
        Dim path = IO.Path.Combine(ProgramRun.Dir, "filejobs", "downloaded.csv")
        File.Delete(path)
        ProgramRun.Click(Main().ToolStripButton_Save)
        ChooseFile(path)
        WaitForFile(path)
        Return Lines(path)
    End Function

    ''' <summary>A database file with the first two lines of a saved one, the card count, then the given cards.</summary>
    Public Sub WriteDatabase(path As String, saved As String(), cards As IEnumerable(Of String))
        File.WriteAllText(path, String.Join(vbCr, saved.Take(2).Concat({cards.Count().ToString()}).Concat(cards)) & vbCr, New UTF8Encoding(False))
    End Sub

    ''' <summary>A card line of a saved database with one field (named as in its second line) changed.</summary>
    Public Function WithField(saved As String(), card As String, column As String, value As String) As String
        Dim k = Array.IndexOf(saved(1).Split({"||"}, StringSplitOptions.None), column)
        Return String.Join("||", card.Split({"||"}, StringSplitOptions.None).Select(Function(v, i) If(i = k, value, v)))
    End Function

    ''' <summary>The lines of a file the program wrote (they end with CR).</summary>
    Public Function Lines(path As String) As String()
        Return File.ReadAllText(path).Split({vbCr}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Every card row as text (all columns but the status), sorted.</summary>
    Public Function CardRows() As String()
        Return ProgramRun.OnUI(Function()
                                   Dim t = Main().MasterBaseDataSet.Tables("card")
                                   Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", t.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName <> "status").Select(Function(c) r(c).ToString()))).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
                               End Function)
    End Function

    Public Function ExportSql(path As String, onePerSet As Boolean) As String
        File.Delete(path)
        MenuClick(Main().SQLToolStripMenuItem)
        ChooseExport(onePerSet, Nothing)
        ChooseFile(path)
        WaitForFile(path)
        Return File.ReadAllText(path)
    End Function

    ''' <summary>The rows of the HTML table in the exported .xls file.</summary>
    Public Function ExportExcel(path As String) As String()
        File.Delete(path)
        MenuClick(Main().MicrosoftExcelXLSToolStripMenuItem)
        ChooseFile(path)
        WaitForFile(path)
        Return Text.RegularExpressions.Regex.Matches(File.ReadAllText(path), "<tr>(.*?)</tr>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Public Function Cells(row As String) As String()
        Return Text.RegularExpressions.Regex.Matches(row, "<td>(.*?)</td>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>Octogon export (written beside the program, named after the set); returns the set files, older copies replaced.</summary>
    Public Function ExportOctogon(onePerSet As Boolean, edition As String, ParamArray sets As String()) As String()
        Dim files = sets.Select(Function(s) IO.Path.Combine(ProgramRun.Dir, s & ".xml")).ToArray()
        For Each f In files
            File.WriteAllText(f, "an older export")
            File.WriteAllText(f & ".rels", "an older export")
        Next
        MenuClick(Main().OctogonToolStripMenuItem)
        ChooseExport(onePerSet, edition)
        For Each f In files
            WaitForFile(f & ".rels", Function(t) t <> "an older export")
        Next
        Return files
    End Function

    Public Function ExportMws(path As String, edition As String) As String
        File.Delete(path)
        MenuClick(Main().MWSToolStripMenuItem)
        ChooseExport(False, edition)
        ChooseFile(path)
        WaitForFile(path)
        Return File.ReadAllText(path)
    End Function

    ''' <summary>Writes a settings file for the time of a test; the former file (or none) is put back on Dispose.</summary>
    Public Function SettingsFile(path As String, content As String) As IDisposable
        Dim former = If(File.Exists(path), File.ReadAllText(path), Nothing)
        File.WriteAllText(path, content, New UTF8Encoding(False))
        Return New Restore(Sub() If former Is Nothing Then File.Delete(path) Else File.WriteAllText(path, former, New UTF8Encoding(False)))
    End Function

    Private Class Restore
        Implements IDisposable
        Private ReadOnly _undo As Action
        Public Sub New(undo As Action)
            _undo = undo
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            _undo()
        End Sub
    End Class
End Module

''' <summary>Reads the SQL script the export writes: the columns of a CREATE TABLE and the value rows of an INSERT.</summary>
Public Module SqlScript
    ''' <summary>The column lines between "CREATE TABLE name(" and ");".</summary>
    Public Function ColumnLines(sql As String, table As String) As String()
        Dim start = sql.IndexOf("CREATE TABLE " & table & "(")
        Assert.True(start >= 0, "no CREATE TABLE " & table)
        Return sql.Substring(start).Split({vbCr}, StringSplitOptions.None).Skip(1).TakeWhile(Function(l) l <> ");").ToArray()
    End Function

    Public Function Columns(sql As String, table As String) As String()
        Return ColumnLines(sql, table).Select(Function(l) l.Split(" "c)(0)).ToArray()
    End Function

    ''' <summary>The value tuples after "INSERT INTO name VALUES" up to the closing ';' (NULL gives Nothing).</summary>
    Public Function Rows(sql As String, table As String) As List(Of List(Of String))
        Dim result As New List(Of List(Of String))
        Dim i = sql.IndexOf("INSERT INTO " & table & " VALUES")
        Assert.True(i >= 0, "no INSERT INTO " & table)
        i = sql.IndexOf(vbCr, i)
        Dim row As List(Of String) = Nothing
        Dim value As New StringBuilder
        Dim quoted = False, inString = False
        Do While i < sql.Length - 1
            i += 1
            Dim ch = sql(i)
            If inString Then
                If ch = "'"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                    value.Append("'"c) : i += 1
                ElseIf ch = "'"c Then
                    inString = False
                Else
                    value.Append(ch)
                End If
            ElseIf ch = "'"c Then
                inString = True : quoted = True
            ElseIf ch = "("c Then
                row = New List(Of String) : value.Clear() : quoted = False
            ElseIf ch = ","c OrElse ch = ")"c Then
                If row IsNot Nothing Then
                    row.Add(If(quoted, value.ToString(), If(value.ToString().Trim() = "NULL", Nothing, value.ToString().Trim())))
                    value.Clear() : quoted = False
                    If ch = ")"c Then result.Add(row) : row = Nothing
                End If
            ElseIf ch = ";"c AndAlso row Is Nothing Then
                Exit Do
            ElseIf row IsNot Nothing Then
                value.Append(ch)
            End If
        Loop
        Return result
    End Function
End Module
