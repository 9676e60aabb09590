''' <summary>
''' Checks on the window's thread that the started program shows English menu and label texts and
''' that its data set has built the set and card tables with their expected columns.
''' </summary>
<Collection("program")>
Public Class StartTests
    Public Sub New(run As ProgramRun)
    End Sub

    <Fact>
    Public Sub MainWindowOpensWithEnglishTextsAndBuildsTheGrids()
        Dim f = ProgramRun.Form
        Assert.Equal("File", ProgramRun.OnUI(Function() f.FichierToolStripMenuItem.Text))
        Assert.StartsWith("Cards", ProgramRun.OnUI(Function() f.Lbl_GroupBox_Base.Text))
        Assert.Contains("name_gatherer", ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("set").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray()))
        Assert.Contains("flavor_FR", ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("card").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray()))
    End Sub
End Class
