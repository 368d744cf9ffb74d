Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''' <summary>
''' Each test starts Form1 as Main does, beside the program (the test executable's folder), with no
''' OProcesi.ini, configuration or mark left from another test, and answers the program's modal
''' dialogs from a timer, as a user would.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Application.StartupPath
    Protected ReadOnly Scratch As String = Path.Combine(Path.GetTempPath(), "runitall-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly forms As New List(Of Form)
    Private ReadOnly processes As New List(Of Process)
    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private answered As Form

    Protected Sub New()
        For Each pattern In {"OProcesi.ini", "*.con", "*.cok"}
            For Each leftover In Directory.GetFiles(Folder, pattern)
                File.Delete(leftover)
            Next
        Next
        Directory.CreateDirectory(Scratch)
        AddHandler timer.Tick, AddressOf AnswerOpenDialog
    End Sub

    ''' <summary>Writes OProcesi.ini from the lines given, if any, then opens a new Form1.</summary>
    Protected Function Start(ParamArray iniLines As String()) As Form1
        If iniLines.Length > 0 Then File.WriteAllLines(IniPath, iniLines)
        Dim form As New Form1()
        forms.Add(form)
        form.Show()
        Return form
    End Function

    Protected ReadOnly Property IniPath As String
        Get
            Return Path.Combine(Folder, "OProcesi.ini")
        End Get
    End Property

    ''' <summary>
    ''' The next dialog that opens over Form1 is handed to the action; answers given in a row go to
    ''' the dialogs that one click opens one after the other.
    ''' </summary>
    Protected Sub Answer(action As Action(Of Form))
        If answers.Count = 0 Then answered = Nothing
        answers.Enqueue(action)
        timer.Start()
    End Sub

    Private Sub AnswerOpenDialog(sender As Object, e As EventArgs)
        Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not TypeOf f Is Form1 AndAlso f.Visible AndAlso f IsNot answered)
        If dialog Is Nothing Then Exit Sub
        If answers.Count = 1 Then timer.Stop()
        answered = dialog
        answers.Dequeue()(dialog)
    End Sub

    ''' <summary>Answers the next dialog by closing it, and returns a function that tells its title.</summary>
    Protected Function CloseNextDialog() As Func(Of String)
        Dim title As String = Nothing
        Answer(Sub(dialog)
                   title = dialog.Text
                   dialog.Close()
               End Sub)
        Return Function() title
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as Windows Forms does.</summary>
    Protected Shared Sub Raise(control As Control, onEvent As String, args As EventArgs)
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {args})
    End Sub

    ''' <summary>A left click, pressed and released, at a point of the control.</summary>
    Protected Shared Sub Click(control As Control, x As Integer, y As Integer)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Raise(control, "OnMouseDown", args)
        Raise(control, "OnMouseUp", args)
    End Sub

    ''' <summary>Answers the next Save dialog with the name given, or with Cancel when there is none.</summary>
    Protected Sub AnswerSave(Optional name As String = Nothing)
        Answer(Sub(dialog)
                   Dim saveDialog = CType(dialog, frmSave)
                   If name Is Nothing Then
                       saveDialog.cmdCancel.PerformClick()
                   Else
                       saveDialog.txtName.Text = name
                       saveDialog.cmdSave.PerformClick()
                   End If
               End Sub)
    End Sub

    Protected Shared Function Ticked(list As CheckedListBox) As String()
        Return list.CheckedItems.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Starts a copy of sleep under a name of the test's own, so that only it answers to that name.</summary>
    Protected Function StartProcess(name As String) As Process
        Dim program = Path.Combine(Scratch, name)
        File.Copy("/bin/sleep", program)
        Dim proc = Process.Start(program, "300")
        processes.Add(proc)
        Return proc
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
        For Each form In forms
            form.Close()
        Next
        For Each proc In processes
            If Not proc.HasExited Then proc.Kill()
        Next
        Directory.Delete(Scratch, True)
    End Sub
End Class
