Imports System.IO

''' <summary>The Kill It All tab.</summary>
Public Class KillTabTests
    Inherits FormTest

    ''' <summary>Opens Form1 on its Kill It All tab, as a user picks it before its buttons.</summary>
    Private Function StartOnKillTab(ParamArray iniLines As String()) As Form1
        ' Start writes OProcesi.ini only when lines are given, so a call with none opens Form1 on
        ' the empty folder the constructor of FormTest left.
        Dim form = Start(iniLines)
        ' PerformClick does nothing for a button that cannot be selected, and buttons on a tab
        ' page that is not shown are not visible, so the tab must be picked first.
        form.TabControl1.SelectedTab = form.KillItAll
        Return form
    End Function

    <Fact>
    Public Sub OpenListsTheRunningProcessesAndADoubleClickAddsOne()
        ' The process starts before the form, so it is already running when the Open dialog lists
        ' processes; its own name means only it can match.
        StartProcess("riapicked")
        Dim form = StartOnKillTab()

        Answer(Sub(dialog)
                   Dim list = CType(dialog, Procesi).lstProcesi
                   list.SelectedIndex = list.Items.IndexOf("riapicked")
                   Raise(list, "OnDoubleClick", EventArgs.Empty)
                   ' If the double-click did not close the dialog, the modal ShowDialog would
                   ' never return.
                   If dialog.Visible Then dialog.Close() ' not listed: the test fails, but does not hang
               End Sub)
        ' The first click opens the list that the queued answer double-clicks; the second opens it
        ' again and CloseNextDialog shuts it with no choice, so the single entry below shows that
        ' only a double-click adds one.
        form.cmdOpenKill.PerformClick()
        CloseNextDialog()
        form.cmdOpenKill.PerformClick()

        ' The process name is listed with ".exe" added.
        Assert.Equal({"riapicked.exe"}, form.chkKillList.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub RemoveItemTakesTheSelectedEntryOrAsksForOne()
        ' The empty first line ends an empty run section, so a.exe and b.exe form the kill list.
        Dim form = StartOnKillTab("", "a.exe", "b.exe")
        form.chkKillList.SelectedIndex = 0
        form.cmdRemoveKill.PerformClick()
        Assert.Equal({"b.exe"}, form.chkKillList.Items.Cast(Of String)())

        form.chkKillList.ClearSelected()
        ' With nothing selected, the button shows a message titled Info and removes nothing.
        Dim message = CloseNextDialog()
        form.cmdRemoveKill.PerformClick()
        Assert.Equal("Info", message())
        Assert.Equal({"b.exe"}, form.chkKillList.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub SaveWritesTheTickedNamesUnderANewName()
        Dim form = StartOnKillTab("", "a.exe", "b.exe", "c.exe")
        form.chkKillList.SetItemChecked(1, True)

        AnswerSave("Games")
        form.cmdKillSave.PerformClick()
        Assert.Equal({"b.exe"}, File.ReadAllLines(Path.Combine(Folder, "Games.cok")))
        Assert.Equal({"Games"}, form.cmbKillConfiguration.Items.Cast(Of String)())

        ' "GAMES" differs from the saved name only in case, so the save is refused with an Info
        ' message; the two answers go to the Save dialog and then to that message, in that order.
        AnswerSave("GAMES")
        Dim message = CloseNextDialog()
        form.cmdKillSave.PerformClick()
        Assert.Equal("Info", message())
        Assert.Equal({"Games"}, form.cmbKillConfiguration.Items.Cast(Of String)())
        Assert.Equal({Path.Combine(Folder, "Games.cok")}, Directory.GetFiles(Folder, "*.cok"))
    End Sub

    <Fact>
    Public Sub ChoosingAKillConfigurationTicksExactlyItsEntries()
        ' The sections here are an empty run list, kills a.exe to c.exe, and the kill
        ' configuration Games.
        Dim form = StartOnKillTab("", "a.exe", "b.exe", "c.exe", "", "Games")
        ' The file is written after Form1 opens, so its entries are read when the configuration is
        ' chosen.
        File.WriteAllLines(Path.Combine(Folder, "Games.cok"), {"b.exe", "c.exe"})
        ' a.exe is ticked beforehand so the assert shows choosing a configuration also clears
        ' ticks it does not name.
        form.chkKillList.SetItemChecked(0, True)

        form.cmbKillConfiguration.SelectedIndex = 0

        Assert.Equal({"b.exe", "c.exe"}, Ticked(form.chkKillList))
    End Sub

    <Fact>
    Public Sub RemoveConfigDropsTheNameAndItsFileAndClearsTheTicks()
        Dim form = StartOnKillTab("", "a.exe", "b.exe", "", "Games2", "Games")
        File.WriteAllLines(Path.Combine(Folder, "Games2.cok"), {"b.exe"})
        File.WriteAllLines(Path.Combine(Folder, "Games.cok"), {"a.exe"})
        ' Index 1 is Games; Games2 must survive although its name begins with the removed one.
        form.cmbKillConfiguration.SelectedIndex = 1
        form.chkKillList.SetItemChecked(1, True)

        form.cmdRemoveKillConfig.PerformClick()

        Assert.Equal({"Games2"}, form.cmbKillConfiguration.Items.Cast(Of String)())
        Assert.Equal({Path.Combine(Folder, "Games2.cok")}, Directory.GetFiles(Folder, "*.cok"))
        Assert.Empty(Ticked(form.chkKillList))
    End Sub

    <Fact>
    Public Sub KillItAllEndsTheProcessesOfTickedNamesOnly()
        Dim ticked = StartProcess("riaticked")
        Dim unticked = StartProcess("riaunticked")
        Dim form = StartOnKillTab("", "riaticked.exe", "riaunticked.exe")
        form.chkKillList.SetItemChecked(0, True)

        form.cmdKillItAll.PerformClick()

        ' The kill does not end the process at once, so the wait gives it up to five seconds.
        Assert.True(ticked.WaitForExit(5000))
        Assert.False(unticked.HasExited)
    End Sub
End Class
