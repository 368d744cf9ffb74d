Imports System.IO

''' <summary>The start reads OProcesi.ini, closing the window writes it.</summary>
Public Class StartAndCloseTests
    Inherits FormTest

    <Fact>
    Public Sub StartShowsBothTabsAndFillsEachListFromItsSection()
        ' The sections follow in this order, each ended by an empty line: run list, kill list,
        ' kill configurations, run configurations.
        Dim form = Start("a.txt", "b.txt", "", "sleep.exe", "", "KillConfig", "", "RunConfig1", "RunConfig2")

        Assert.Equal({"Run It All", "Kill It All"}, form.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        Assert.Equal({"a.txt", "b.txt"}, form.chkRunList.Items.Cast(Of String)())
        ' Entries read at start are not ticked.
        Assert.Empty(Ticked(form.chkRunList))
        Assert.Equal({"sleep.exe"}, form.chkKillList.Items.Cast(Of String)())
        Assert.Equal({"KillConfig"}, form.cmbKillConfiguration.Items.Cast(Of String)())
        Assert.Equal({"RunConfig1", "RunConfig2"}, form.cmbRunConfigurations.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub StartWithoutTheFileLeavesEveryListEmpty()
        ' With no OProcesi.ini, start raises nothing and all four lists are empty.
        Dim form = Start()

        Assert.Empty(form.chkRunList.Items)
        Assert.Empty(form.chkKillList.Items)
        Assert.Empty(form.cmbKillConfiguration.Items)
        Assert.Empty(form.cmbRunConfigurations.Items)
    End Sub

    <Fact>
    Public Sub ClosingWritesTheFourSectionsThatTheNextStartShows()
        Dim form = Start("a.txt", "", "sleep.exe", "", "KillConfig", "", "RunConfig")
        ' The entry is added after start, so only the file written on Close can carry it.
        form.AddToRunList("b.txt")
        form.Close()

        ' Close writes the four sections with one empty line between each and none after the last.
        Assert.Equal({"a.txt", "b.txt", "", "sleep.exe", "", "KillConfig", "", "RunConfig"}, File.ReadAllLines(IniPath))
        ' Start with no lines keeps the file just written, so the new form reads it.
        Dim again = Start()
        Assert.Equal({"a.txt", "b.txt"}, again.chkRunList.Items.Cast(Of String)())
        Assert.Equal({"sleep.exe"}, again.chkKillList.Items.Cast(Of String)())
        Assert.Equal({"KillConfig"}, again.cmbKillConfiguration.Items.Cast(Of String)())
        Assert.Equal({"RunConfig"}, again.cmbRunConfigurations.Items.Cast(Of String)())
    End Sub
End Class
