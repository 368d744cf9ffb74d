'----------------------------------------------------------------------------------------------------------
' Procesi.vb
'
' This form lists the currently running processes on the machine. When a process is double
' clicked in the list, its name is handed back and the form closes.
'
'----------------------------------------------------------------------------------------------------------

Option Strict On
Option Explicit On 

Partial Public Class Procesi

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private mcolProcesses As New Collection
    Private Const PID_NA As String = "N/A"
    Private Const PROCESS_NAME_TOTAL As String = "_Total (0x0)"
    Private Const PROCESS_IDLE As String = "Idle"
    Private Const PROCESS_SYSTEM As String = "System"
    Private mits As ListView.ListViewItemCollection
    Public Shared txtProcesShared As TextBox

    Private Sub Procesi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnumProcesses()
        Me.Top = CInt(Vrh + (Visina / 2 - Me.Height / 2))
        Me.Left = CInt(Lijevo + (Sirina / 2 - Me.Width / 2))
        txtProces.Text = ""
    End Sub


    Private Sub EnumProcesses()
        Dim sIdleTime As String
        Dim sProcTime As String
        Dim sUserTime As String
        Dim sIdlePercent As String
        Dim sProcPercent As String
        Dim sUserPercent As String
        Dim tsIdle As New TimeSpan
        Dim tsProc As New TimeSpan
        Dim tsUser As New TimeSpan
        Dim tsTotal As New TimeSpan
        Dim proc As Diagnostics.Process
        Dim procs As Diagnostics.Process()

        Try

            ' Clear collection and list box of processes
            If Not (mcolProcesses Is Nothing) Then
                mcolProcesses = New Collection
            End If

            If (lstProcesi.Items.Count > 0) Then
                lstProcesi.Items.Clear()
            End If

            ' Now populate the collection and the list box
            procs = Diagnostics.Process.GetProcesses

            For Each proc In procs

                ' Each process is keyed by its Id string. A repeated key throws, and the outer
                ' Catch then ends the whole listing with a message box.
                mcolProcesses.Add(proc, proc.Id.ToString, Nothing, Nothing)

                ' The inner Try means a process whose times cannot be read is still added to the
                ' list below.
                Try
                    ' get the process times
                    tsIdle = proc.PrivilegedProcessorTime 'each process knows its kernel time
                    tsUser = proc.UserProcessorTime       'each process knows its user time
                    tsProc = proc.TotalProcessorTime      'each process knows its total processor time
                    ' tsTotal is a running sum over the processes seen so far, so each percentage
                    ' is taken against a partial total.
                    tsTotal = tsTotal.Add(tsProc)         'actually, we're interested in this value on the
                    '_Total instance, but this will do
                    tsProc = tsIdle.Add(tsUser)
                    ' Idle here is the running total minus this process's kernel plus user time.
                    tsIdle = tsTotal.Subtract(tsProc)     'calculate idle time

                    'user percentage is easy 
                    sUserPercent = (tsUser.Ticks / tsTotal.Ticks).ToString("#0%")

                    ' Long / Long gives a Double, so a zero total yields NaN or Infinity, not an
                    ' exception. With 30 of 120 ticks the result is "25%".
                    sIdlePercent = (tsIdle.Ticks / tsTotal.Ticks).ToString("#0%")

                    'process time is essentually just user time + kernel time 
                    sProcPercent = (tsProc.Ticks / tsTotal.Ticks).ToString("#0%")

                    ' format the timespan objects for text 
                    sIdleTime = tsIdle.Days.ToString("00") & "." & tsIdle.Hours.ToString("00") & ":" & tsIdle.Minutes.ToString("00") & ":" & tsIdle.Seconds.ToString("00")
                    sProcTime = tsProc.Days.ToString("00") & "." & tsProc.Hours.ToString("00") & ":" & tsProc.Minutes.ToString("00") & ":" & tsProc.Seconds.ToString("00")
                    sUserTime = tsUser.Days.ToString("00") & "." & tsUser.Hours.ToString("00") & ":" & tsUser.Minutes.ToString("00") & ":" & tsUser.Seconds.ToString("00")
                Catch
                    ' times of protected or exited processes can't be read
                End Try

                ' Only the name is listed, so the list index has no link to the Id keys in
                ' mcolProcesses.
                lstProcesi.Items.Add(proc.ProcessName)


            Next proc

            sUserPercent = (tsUser.Ticks / tsTotal.Ticks).ToString("#0%")
            sIdlePercent = (tsIdle.Ticks / tsTotal.Ticks).ToString("#0%")

            ' format the timespan objects for text 
            sIdleTime = tsIdle.Days.ToString("00") & "." & tsIdle.Hours.ToString("00") & ":" & tsIdle.Minutes.ToString("00") & ":" & tsIdle.Seconds.ToString("00")
            sProcTime = tsProc.Days.ToString("00") & "." & tsProc.Hours.ToString("00") & ":" & tsProc.Minutes.ToString("00") & ":" & tsProc.Seconds.ToString("00")
            sUserTime = tsUser.Days.ToString("00") & "." & tsUser.Hours.ToString("00") & ":" & tsUser.Minutes.ToString("00") & ":" & tsUser.Seconds.ToString("00")

        Catch ex As Exception

            MessageBox.Show(ex.Message, ex.Source, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub lstProcesi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProcesi.DoubleClick
        ' A double-click on empty space leaves SelectedIndex at -1.
        If lstProcesi.SelectedIndex < 0 Then Exit Sub
        ' Only the name is handed back, and several running processes can share one name.
        txtProces.Text = CStr(lstProcesi.Items.Item(lstProcesi.SelectedIndex))
        txtProcesShared = txtProces
        Me.Close()
    End Sub

    Private Sub Procesi_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close assigns txtProcesShared. Without a pick, its Text is the "" set in Load.
        txtProcesShared = txtProces
    End Sub

End Class
