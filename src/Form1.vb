' Keeps two checked lists and lets the user act on the checked entries: the run list holds file
' paths that are opened through their shell association, and the kill list holds process image
' names that are ended with taskkill. Both lists and their two configuration combos are read from
' OProcesi.ini in the startup folder on load and written back on closing, as four sections
' separated by blank lines. A named configuration is a .con or .cok file in the same folder
' listing the checked entries; choosing it in a combo re-checks the matching items. Every file
' method shares file number 1, opening and closing it within a single call. Files dropped onto the
' run list arrive as WM_DROPFILES through the message filter this form installs on itself.
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    Public Sub New()
        MyBase.New()


        InitializeComponent()

        ' The filter must be installed before drops are enabled, so that no WM_DROPFILES reaches
        ' the list unhandled; only the run list's window is registered, so drops anywhere else are
        ' refused by the shell.
        Application.AddMessageFilter(Me)
        DragAcceptFiles(Me.chkRunList.Handle, True)

    End Sub


    ''' <summary>
    ''' Window message the shell posts to a registered window when files are dropped on it; WParam
    ''' carries the drop handle.
    ''' </summary>
    Public Const WM_DROPFILES = &H233

    Private Declare Function DragAcceptFiles Lib "shell32.dll" (ByVal hwnd As IntPtr, ByVal accept As Boolean) As Long
    ''' <summary>
    ''' With index -1 this returns the number of dropped files; with a buffer it copies one name of
    ''' at most fnsize characters and returns its length.
    ''' </summary>
    Private Declare Function DragQueryFile Lib "shell32.dll" (ByVal hdrop As IntPtr, ByVal ifile As Int32, ByVal fname As System.Text.StringBuilder, ByVal fnsize As Int32) As Int32
    Private Declare Sub DragFinish Lib "shell32.dll" (ByVal hdrop As IntPtr)

    ''' <summary>
    ''' Both dialogs are created once and reused, because a form closed after ShowDialog is hidden,
    ''' not disposed.
    ''' </summary>
    Dim FormSave As New frmSave
    Dim FormProcesi As New Procesi


    ' The main entry point for the application.
    <STAThread()> Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    ''' <summary>
    ''' Toggles an item's check only when the click lands between x=1 and x=13, the check box
    ''' column. If nothing is selected, index -1 makes GetItemCheckState throw and On Error jumps to
    ''' the end, so the click does nothing.
    ''' </summary>
    Private Sub chkRunList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkRunList.MouseDown
        On Error GoTo A
        Dim Chk As Boolean
        Dim Index As Integer
        Index = chkRunList.SelectedIndex
        ' CheckState converts to Boolean as zero or non-zero, so both Checked and Indeterminate
        ' count as checked here.
        Chk = chkRunList.GetItemCheckState(Index)
        If e.X < 14 And e.X > 0 Then
            chkRunList.ClearSelected()
            If Chk Then
                chkRunList.SetItemChecked(Index, False)
            Else
                chkRunList.SetItemChecked(Index, True)
            End If
        End If
A:
    End Sub

    Private Sub cmdOpenRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenRun.Click

        Dim tmp As String
        With OpenFD
            .InitialDirectory = "C:\"
            .FileName = "*.*"
            .CheckPathExists = True
            .Filter = "Svi (*.*) | *.*"
            If .ShowDialog() = DialogResult.OK Then
                tmp = .FileName
            End If
        End With

        ' Cancelling the dialog leaves tmp unassigned; Nothing compares equal to "" in VB, so
        ' nothing is added.
        If tmp = "" Then Exit Sub

        chkRunList.Items.Add(tmp, False)
    End Sub

    ''' <summary>
    ''' Runs for every message posted to this application's thread. Returning True swallows the drop
    ''' message after its names have been read; every other message returns False and is dispatched
    ''' normally.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        If (m.Msg = WM_DROPFILES) Then
            Dim ifile, nFilesDropped As Int32
            ' retrieve the number of files dropped. 
            nFilesDropped = DragQueryFile(m.WParam, &HFFFFFFFF, Nothing, 0)

            ' retrieve the file names. 
            For ifile = 0 To nFilesDropped
                Dim sb As New System.Text.StringBuilder(256)
                ' Each name is read into a fresh 256-character buffer, so longer paths are
                ' truncated to fit.
                DragQueryFile(m.WParam, ifile, sb, 256)

                ' handle the dropped file 
                HandleDroppedFiles(sb.ToString())

            Next ifile

            ' free the memory block containing the dropped-file information 
            DragFinish(m.WParam)
            ' DragFinish has already released the drop handle, so the message must not be passed
            ' on.
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Empty names are dropped here, so an index that yields no name adds nothing to the list.
    ''' </summary>
    Public Sub HandleDroppedFiles(ByVal file As String)
        ' Handle dropped files,  one at a time 
        If Len(file) > 0 Then
            AddToRunList(file)
        End If
    End Sub

    ''' <summary>
    ''' Returns True after adding; an empty name falls through and returns the Boolean default,
    ''' False.
    ''' </summary>
    Public Function AddToRunList(ByVal File As String) As Boolean
        If Len(File) > 0 Then
            chkRunList.Items.Add(File, False)
            Return True
        End If
    End Function

    Private Sub cmdRemoveRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveRun.Click
        If chkRunList.SelectedIndex > -1 Then
            chkRunList.Items.RemoveAt(chkRunList.SelectedIndex)
        Else
            MsgBox("First select program then remove it.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Info")
        End If
    End Sub


    ''' <summary>
    ''' Reads OProcesi.ini as four sections, each ending at a blank line or end of file. For example
    ''' the lines "a.exe", "", "notepad.exe", "", "K1", "", "R1" fill the run list with a.exe, the
    ''' kill list with notepad.exe, the kill combo with K1 and the run combo with R1. An empty
    ''' section is just a blank line, which ends its loop at once and passes on to the next. A
    ''' missing file throws and the form opens with empty lists.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim line As String
        Dim intFile As Integer
        'first read data from file(Run it all)
        Try

            FileOpen(1, Application.StartupPath & "\OProcesi.ini", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

            Do While Not EOF(1)
                line = LineInput(1)
                If line = "" Then
                    Exit Do
                End If
                chkRunList.Items.Add(line, False)

            Loop

            'second read data kill it all
            Do While Not EOF(1)
                line = LineInput(1)
                If line = "" Then
                    Exit Do
                End If
                chkKillList.Items.Add(line, False)
            Loop
            'third read data for combo (Kill it all)
            Do While Not EOF(1)
                line = LineInput(1)
                If line = "" Then
                    Exit Do
                End If
                cmbKillConfiguration.Items.Add(line)

            Loop
            'fourth read data for combo(Run it all )
            Do While Not EOF(1)
                line = LineInput(1)
                cmbRunConfigurations.Items.Add(line)
            Loop


        Catch ex As Exception
            FileClose(1)
            Exit Sub
        End Try

        FileClose(1)
    End Sub


    ''' <summary>
    ''' Output mode truncates the file and rewrites all four sections in the order Form1_Load reads
    ''' them; check states are not stored, only the item texts. An error reports its message but
    ''' does not cancel closing.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i As Integer
        Try
            FileOpen(1, Application.StartupPath & "\OProcesi.ini", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

            For i = 0 To chkRunList.Items.Count - 1
                PrintLine(1, chkRunList.Items(i))
            Next i
            'Next one is because next list contains data for kill list
            PrintLine(1, "")
            For i = 0 To chkKillList.Items.Count - 1
                PrintLine(1, chkKillList.Items(i))
            Next i
            'Next one is because next list contains data for kill config list
            PrintLine(1, "")
            For i = 0 To cmbKillConfiguration.Items.Count - 1
                PrintLine(1, cmbKillConfiguration.Items(i))
            Next i
            'Next one is because next list contains data for run config list
            PrintLine(1, "")
            For i = 0 To cmbRunConfigurations.Items.Count - 1
                PrintLine(1, cmbRunConfigurations.Items(i))
            Next i
        Catch ex As Exception
            FileClose(1)
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End Try
        FileClose(1)
    End Sub

    Private Sub cmdRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        Dim i As Integer
        For i = 0 To chkRunList.Items.Count - 1
            ' Non-zero CheckState counts as True, so Indeterminate items are opened as well as
            ' Checked ones.
            If chkRunList.GetItemCheckState(i) Then
                OpenAFile(chkRunList.Items(i))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Dir returns "" when the path names no existing file, so missing entries are skipped
    ''' silently; an existing one is handed to Process.Start, which opens it with its associated
    ''' program.
    ''' </summary>
    Private Sub OpenAFile(ByVal strFileLocation As String)


        'If file doesn't exists  
        If Dir(strFileLocation) = "" Then

        Else

            'If the file exists open it witd running program

            'Now here it will find the associated program and run it 
            Call Process.Start(strFileLocation)
        End If
    End Sub

    ''' <summary>
    ''' Saves the checked run items under a name typed into the save dialog. The form's position and
    ''' size are stored in Vrh, Lijevo, Sirina and Visina before the dialog opens. An empty name
    ''' after the dialog means nothing was entered and nothing is saved.
    ''' </summary>
    Private Sub cmdRunSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRunSave.Click
        Dim i As Integer
        Vrh = Me.Top
        Lijevo = Me.Left
        Sirina = Me.Width
        Visina = Me.Height

        FormSave.ShowDialog(Me)
        If frmSave.txtShared.Text = "" Then
            Exit Sub
        End If

        ' FindStringExact ignores case, so "Work" is refused when "work" already exists.
        i = cmbRunConfigurations.FindStringExact(frmSave.txtShared.Text)

        If i > -1 Then
            MsgBox("Configuratuon already exist.Chose another name.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Info")
        Else
            ' The name is added to the combo before the file is written and removed again if
            ' writing fails, so the combo lists only names whose .con file was written.
            cmbRunConfigurations.Items.Add(frmSave.txtShared.Text)
            'Now save all items that are checked
            Try

                FileOpen(1, Application.StartupPath & "\" & frmSave.txtShared.Text & ".con", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

                For i = 0 To chkRunList.Items.Count - 1
                    ' Only Checked items are written; Indeterminate ones are left out, unlike
                    ' cmdRun_Click.
                    If chkRunList.GetItemCheckState(i) = CheckState.Checked Then
                        PrintLine(1, chkRunList.Items(i))
                    End If
                Next i
            Catch ex As Exception
                FileClose(1)
                cmbRunConfigurations.Items.Remove(frmSave.txtShared.Text)
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End Try
            FileClose(1)

            'Set file Save textbox to nothing (empty)
            frmSave.txtShared.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Clears every check first, then checks each run item whose text matches a line of the chosen
    ''' .con file. Matching ignores case, lines with no matching item are skipped, and a missing
    ''' file leaves all items unchecked.
    ''' </summary>
    Private Sub cmbRunConfigurations_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRunConfigurations.SelectedValueChanged
        Dim i As Integer
        Dim idx As Integer
        For i = 0 To chkRunList.Items.Count - 1
            chkRunList.SetItemCheckState(i, CheckState.Unchecked)
        Next i
        Dim line As String
        Try

            FileOpen(1, Application.StartupPath & "\" & cmbRunConfigurations.Text & ".con", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

            Do While Not EOF(1)
                line = LineInput(1)
                idx = chkRunList.FindStringExact(line)
                If idx > -1 Then
                    chkRunList.SetItemChecked(idx, True)
                End If
            Loop

        Catch ex As Exception
            FileClose(1)
            Exit Sub
        End Try

        FileClose(1)
    End Sub

    Private Sub cmdRemoveConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveConfig.Click
        Dim i As Integer
        Dim str As String
        If cmbRunConfigurations.Text = "Saved configurations" Then
            Exit Sub
        End If
        ' FindStringExact ignores case but not the rest of the name, so removing "Work" leaves
        ' "Workshop" alone.
        i = cmbRunConfigurations.FindStringExact(cmbRunConfigurations.Text)
        If i = -1 Then
        Else
            ' The stored item, not the typed text, names the file, so the deleted .con file uses
            ' the saved spelling of the name.
            str = cmbRunConfigurations.Items(i)
            cmbRunConfigurations.Items.RemoveAt(i)
            'Now remove file
            Try
                Kill(Application.StartupPath & "\" & str & ".con")
            Catch
                'If there is no file on the disk. That's the problem to.
                'So just ignore it.HA HA
            End Try
            'Now uncheck all the items
            For i = 0 To chkRunList.Items.Count - 1
                chkRunList.SetItemCheckState(i, CheckState.Unchecked)
            Next i
        End If
        'set combo to firs value
        cmbRunConfigurations.Text = "Saved Configurations"
    End Sub

    ''' <summary>
    ''' Stores the form geometry as cmdRunSave_Click does, then appends ".exe" to the process name
    ''' from the dialog, so kill entries are image names such as notepad.exe, the form taskkill /IM
    ''' expects.
    ''' </summary>
    Private Sub cmdOpenKill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenKill.Click
        Vrh = Me.Top
        Lijevo = Me.Left
        Sirina = Me.Width
        Visina = Me.Height
        FormProcesi.ShowDialog(Me)
        If Procesi.txtProcesShared.Text <> "" Then
            chkKillList.Items.Add(Procesi.txtProcesShared.Text & ".exe", False)
        End If
    End Sub

    Private Sub cmdRemoveKill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveKill.Click
        If chkKillList.SelectedIndex > -1 Then
            chkKillList.Items.RemoveAt(chkKillList.SelectedIndex)
        Else
            MsgBox("First select program then remove it.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Info")
        End If
    End Sub

    ''' <summary>
    ''' Same save sequence as cmdRunSave_Click, applied to the kill list and written to a .cok file.
    ''' </summary>
    Private Sub cmdKillSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKillSave.Click
        Dim i As Integer
        Vrh = Me.Top
        Lijevo = Me.Left
        Sirina = Me.Width
        Visina = Me.Height

        FormSave.ShowDialog(Me)
        If frmSave.txtShared.Text = "" Then
            Exit Sub
        End If

        ' A name already in the kill combo is refused, ignoring case, so two configurations never
        ' share one .cok file.
        i = cmbKillConfiguration.FindStringExact(frmSave.txtShared.Text)

        If i > -1 Then
            MsgBox("Configuratuon already exist.Chose another name.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Info")
        Else
            cmbKillConfiguration.Items.Add(frmSave.txtShared.Text)
            'Now save all items that are checked
            Try

                FileOpen(1, Application.StartupPath & "\" & frmSave.txtShared.Text & ".cok", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

                For i = 0 To chkKillList.Items.Count - 1
                    If chkKillList.GetItemCheckState(i) = CheckState.Checked Then
                        PrintLine(1, chkKillList.Items(i))
                    End If
                Next i
            Catch ex As Exception
                FileClose(1)
                cmbKillConfiguration.Items.Remove(frmSave.txtShared.Text)
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End Try
            FileClose(1)

            'Set file Save textbox to nothing (empty)
            frmSave.txtShared.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Mirrors cmdRemoveConfig_Click for the kill combo: removes the entry, deletes its .cok file,
    ''' ignoring failure, and clears all kill checks.
    ''' </summary>
    Private Sub cmdRemoveKillConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveKillConfig.Click
        Dim i As Integer
        Dim str As String
        If cmbKillConfiguration.Text = "Saved configurations" Then
            Exit Sub
        End If
        i = cmbKillConfiguration.FindStringExact(cmbKillConfiguration.Text)
        If i = -1 Then
        Else
            str = cmbKillConfiguration.Items(i)
            cmbKillConfiguration.Items.RemoveAt(i)
            'Now remove file
            Try
                Kill(Application.StartupPath & "\" & str & ".cok")
            Catch
                'If there is no file on the disk. That's the problem to.
                'So just ignore it.HA HA
            End Try
            'Now uncheck all the items
            For i = 0 To chkKillList.Items.Count - 1
                chkKillList.SetItemCheckState(i, CheckState.Unchecked)
            Next i
        End If
        'set combo to firs value
        cmbKillConfiguration.Text = "Saved Configurations"
    End Sub

    ''' <summary>
    ''' Same toggle as chkRunList_MouseDown, but on MouseUp, for the kill list.
    ''' </summary>
    Private Sub chkKillList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkKillList.MouseUp
        On Error GoTo A
        Dim Chk As Boolean
        Dim Index As Integer
        Index = chkKillList.SelectedIndex
        Chk = chkKillList.GetItemCheckState(Index)
        If e.X < 14 And e.X > 0 Then
            chkKillList.ClearSelected()
            If Chk Then
                chkKillList.SetItemChecked(Index, False)
            Else
                chkKillList.SetItemChecked(Index, True)
            End If
        End If
A:
    End Sub

    ''' <summary>
    ''' Same loading rule as cmbRunConfigurations_SelectedValueChanged, reading the chosen .cok file
    ''' into the kill list's checks.
    ''' </summary>
    Private Sub cmbKillConfiguration_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKillConfiguration.SelectedValueChanged
        Dim i As Integer
        Dim idx As Integer
        For i = 0 To chkKillList.Items.Count - 1
            chkKillList.SetItemCheckState(i, CheckState.Unchecked)
        Next i
        Dim line As String
        Try

            FileOpen(1, Application.StartupPath & "\" & cmbKillConfiguration.Text & ".cok", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

            Do While Not EOF(1)
                line = LineInput(1)
                idx = chkKillList.FindStringExact(line)
                If idx > -1 Then
                    chkKillList.SetItemChecked(idx, True)
                End If
            Loop

        Catch ex As Exception
            FileClose(1)
            Exit Sub
        End Try

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Ends every process whose image name matches a Checked entry, by force (/F). Quotes are
    ''' stripped from the name so it cannot close the quoted argument early. Each taskkill runs
    ''' hidden, and the loop waits up to 2000 ms for it before moving to the next entry.
    ''' </summary>
    Private Sub cmdKillItAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKillItAll.Click
        Dim i As Integer
        For i = 0 To chkKillList.Items.Count - 1
            If chkKillList.GetItemCheckState(i) = CheckState.Checked Then
                Shell("taskkill /F /IM """ + Replace(CStr(chkKillList.Items(i)), """", "") + """", AppWinStyle.Hide, True, 2000)

            End If
        Next i

    End Sub

    Private Sub RunItAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunItAll.Click

    End Sub
End Class
