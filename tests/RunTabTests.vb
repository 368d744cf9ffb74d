Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices

''' <summary>The Run It All tab.</summary>
Public Class RunTabTests
    Inherits FormTest

    <Fact>
    Public Sub OpenAddsTheChosenFileUntickedAndCancelAddsNothing()
        ' With no lines, no OProcesi.ini exists and the run list starts empty.
        Dim form = Start()
        Dim chosen = Path.Combine(Scratch, "notes.txt")
        ' The chosen path names a file that exists before the dialog is answered.
        File.WriteAllText(chosen, "")

        Answer(Sub(dialog)
                   ' The file dialog's controls are found by their text: the file name box first
                   ' shows "*.*", and the full path typed there is what Open takes.
                   dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "*.*").Text = chosen
                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
               End Sub)
        form.cmdOpenRun.PerformClick()
        ' The second click is answered with Cancel, which must add no entry.
        Answer(Sub(dialog) dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick())
        form.cmdOpenRun.PerformClick()

        Assert.Equal({chosen}, form.chkRunList.Items.Cast(Of String)())
        Assert.Empty(Ticked(form.chkRunList))
    End Sub

    <Fact>
    Public Sub DroppedFilesJoinTheRunListAndOtherMessagesPassOn()
        Dim form = Start()
        ' A DROPFILES header (offset of the names, point, non-client flag, wide flag), then the
        ' names, each NUL-ended, and an empty name to end the list.
        Dim names = Text.Encoding.ASCII.GetBytes("/tmp/one.txt" & vbNullChar & "/tmp/two.txt" & vbNullChar & vbNullChar)
        ' A 20-byte header of five Int32 fields comes before the names, so the first field, the
        ' offset of the names, is 20.
        Dim drop = Marshal.AllocHGlobal(20 + names.Length)
        Marshal.WriteInt32(drop, 20)
        ' Offsets 4 to 16 zero the point, the non-client flag and the wide flag, so the names are
        ' read as one byte per character.
        For offset = 4 To 16 Step 4
            Marshal.WriteInt32(drop, offset, 0)
        Next
        Marshal.Copy(names, 0, drop + 20, names.Length)

        ' A message other than WM_DROPFILES returns False, so it passes on, and adds nothing to
        ' the list.
        Assert.False(form.PreFilterMessage(Message.Create(form.chkRunList.Handle, &H201, drop, IntPtr.Zero)))
        Assert.Empty(form.chkRunList.Items)
        ' WM_DROPFILES is taken (True) and each name up to the empty one is added in order.
        Assert.True(form.PreFilterMessage(Message.Create(form.chkRunList.Handle, Form1.WM_DROPFILES, drop, IntPtr.Zero)))
        Assert.Equal({"/tmp/one.txt", "/tmp/two.txt"}, form.chkRunList.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub AClickInTheLeftmost13PixelsFlipsTheTickOfEitherList()
        ' Run list a.txt and b.txt, then after the empty line the kill list a.exe and b.exe.
        Dim form = Start("a.txt", "b.txt", "", "a.exe", "b.exe")
        For Each list In {form.chkRunList, form.chkKillList}
            ' The list's tab is shown so its item rectangles are laid out.
            form.TabControl1.SelectedTab = CType(list.Parent, TabPage)
            Dim second = list.GetItemRectangle(1)

            ' x 13 is the rightmost column that still flips the tick.
            Click(list, 13, second.Y + 2)
            Assert.Equal({list.Items(1)}, Ticked(list))
            ' At x 14 the first item's tick does not change.
            Click(list, 14, list.GetItemRectangle(0).Y + 2)
            Assert.Equal({list.Items(1)}, Ticked(list))
            list.ClearSelected()
            ' Forty pixels below the last item there is no item, so even x 5 flips nothing.
            Click(list, 5, second.Bottom + 40)
            Assert.Equal({list.Items(1)}, Ticked(list))
        Next
    End Sub

    <Fact>
    Public Sub RemoveItemTakesTheSelectedEntryOrAsksForOne()
        Dim form = Start("a.txt", "b.txt", "c.txt")
        form.chkRunList.SelectedIndex = 1
        form.cmdRemoveRun.PerformClick()
        Assert.Equal({"a.txt", "c.txt"}, form.chkRunList.Items.Cast(Of String)())

        form.chkRunList.ClearSelected()
        Dim message = CloseNextDialog()
        form.cmdRemoveRun.PerformClick()
        Assert.Equal("Info", message())
        Assert.Equal({"a.txt", "c.txt"}, form.chkRunList.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub RunItAllOpensEveryTickedEntryThatExists()
        Dim programs = {"first", "second", "unticked"}.Select(Function(name) WriteScript(name)).ToArray()
        ' The fourth entry names a file that is never written.
        Dim form = Start(programs(0), programs(1), programs(2), Path.Combine(Scratch, "missing"))
        form.chkRunList.SetItemChecked(0, True)
        form.chkRunList.SetItemChecked(1, True)
        ' The missing entry is ticked too: Run must skip it and still start the others.
        form.chkRunList.SetItemChecked(3, True)

        form.cmdRun.PerformClick()

        ' The scripts run apart from the form, so their marks are polled for up to ten seconds.
        Assert.True(SpinWait.SpinUntil(Function() File.Exists(programs(0) & ".ran") AndAlso File.Exists(programs(1) & ".ran"), 10000))
        ' Checked only after the ticked scripts ran, so a run of the unticked one would have had
        ' the same time to show.
        Assert.False(File.Exists(programs(2) & ".ran"))
    End Sub

    <Fact>
    Public Sub SaveWritesTheTickedPathsUnderANewName()
        Dim form = Start("a.txt", "b.txt", "c.txt")
        form.chkRunList.SetItemChecked(0, True)
        form.chkRunList.SetItemChecked(2, True)

        AnswerSave("Work")
        form.cmdRunSave.PerformClick()
        Assert.Equal({"a.txt", "c.txt"}, File.ReadAllLines(Path.Combine(Folder, "Work.con")))
        Assert.Equal({"Work"}, form.cmbRunConfigurations.Items.Cast(Of String)())

        ' "work" differs from Work only in case, so it is refused with an Info message; the Cancel
        ' that follows adds nothing.
        AnswerSave("work")
        Dim message = CloseNextDialog()
        form.cmdRunSave.PerformClick()
        Assert.Equal("Info", message())
        AnswerSave()
        form.cmdRunSave.PerformClick()
        Assert.Equal({"Work"}, form.cmbRunConfigurations.Items.Cast(Of String)())
        Assert.Equal({Path.Combine(Folder, "Work.con")}, Directory.GetFiles(Folder, "*.con"))
    End Sub

    <Fact>
    Public Sub ChoosingARunConfigurationTicksExactlyItsEntries()
        ' Sections: run list a to c, empty kill list, no kill configurations, then run
        ' configuration Work.
        Dim form = Start("a.txt", "b.txt", "c.txt", "", "", "", "Work")
        File.WriteAllLines(Path.Combine(Folder, "Work.con"), {"a.txt", "c.txt"})
        form.chkRunList.SetItemChecked(1, True)

        form.cmbRunConfigurations.SelectedIndex = 0

        Assert.Equal({"a.txt", "c.txt"}, Ticked(form.chkRunList))
    End Sub

    <Fact>
    Public Sub RemoveConfigDropsTheNameAndItsFileAndClearsTheTicks()
        ' Run configurations are Workshop then Work; index 1 is Work, whose name is a prefix of
        ' Workshop's.
        Dim form = Start("a.txt", "b.txt", "", "", "", "Workshop", "Work")
        Dim saved = Path.Combine(Folder, "Work.con")
        File.WriteAllLines(saved, {"a.txt"})
        File.WriteAllLines(Path.Combine(Folder, "Workshop.con"), {"b.txt"})
        form.cmbRunConfigurations.SelectedIndex = 1
        form.chkRunList.SetItemChecked(1, True)

        form.cmdRemoveConfig.PerformClick()

        Assert.Equal({"Workshop"}, form.cmbRunConfigurations.Items.Cast(Of String)())
        Assert.Equal({Path.Combine(Folder, "Workshop.con")}, Directory.GetFiles(Folder, "*.con"))
        Assert.Empty(Ticked(form.chkRunList))
    End Sub

    ''' <summary>A program that leaves a mark beside itself when it runs.</summary>
    Private Function WriteScript(name As String) As String
        Dim script = Path.Combine(Scratch, name)
        ' The path is quoted in the script and ".ran" is added, so each script marks only itself.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & script & ".ran'" & vbLf)
        ' The wait makes the script executable before anything starts it.
        Process.Start("chmod", "+x " & script).WaitForExit()
        Return script
    End Function
End Class
