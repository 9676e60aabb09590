Imports Gatherer_Extractor

<Collection("program")>
Public Class WebJobTests
    Public Sub New(run As ProgramRun)
    End Sub

    <Fact>
    Public Sub ConnectFillsTheSetGridFromBothSources()
        ProgramRun.Connect()
        Dim f = ProgramRun.Form
        Dim names = ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("set").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name_gatherer"))).ToArray())
        Assert.Contains("Azure Dawn", names)
        Assert.Contains("Promo Sparks", names)
        Assert.Equal(2, ProgramRun.OnUI(Function() f.Lbl_OnlineStatus_gatherer.Status))
        Assert.Equal(2, ProgramRun.OnUI(Function() f.Lbl_OnlineStatus_scryfall.Status))
    End Sub

    <Fact>
    Public Sub FullDownloadFillsEveryCardField()
        ProgramRun.RunTask(ProgramRun.Form.DownloadAllToolStripMenuItem)
        Dim f = ProgramRun.Form
        Dim rows = ProgramRun.OnUI(Function() f.MasterBaseDataSet.Tables("card").Rows.Cast(Of DataRow).ToArray())
        Dim adept = rows.First(Function(r) r("id") = "1001")
        Assert.Equal("Creature — Merfolk Wizard", adept("type"))
        Assert.Equal("{1}{U}", adept("manacost"))
        Assert.Contains("The first ability can target", adept("ruling"))
        Assert.Equal("1004", rows.First(Function(r) r("id") = "1003")("back_id"))
        Assert.True(rows.All(Function(r) r("fully_handled")))
    End Sub
End Class
