Partial Public Class frmSave

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This holds the TextBox itself, not a copy of its text, so the caller reads Text from it
    ''' after the dialog closes.
    ''' </summary>
    Public Shared txtShared As TextBox

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        txtShared = txtName
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtName.Text = ""
        txtShared = txtName
        txtName.TabIndex = 0
        cmdSave.TabIndex = 1
        Me.Close()
    End Sub

    Private Sub frmSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Vrh and Visina centre the dialog vertically. With Vrh 100, Visina 400 and Height 120,
        ' Top is 100 + 200 - 60 = 240.
        Me.Top = CInt(Vrh + (Visina / 2 - Me.Height / 2))
        Me.Left = CInt(Lijevo + (Sirina / 2 - Me.Width / 2))
        txtName.TabIndex = 0
        cmdSave.TabIndex = 1
    End Sub

    Private Sub frmSave_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' However the dialog is closed, txtShared is assigned, so the caller reads the name typed,
        ' or an empty Text when there is none.
        If txtName.Text = "" Then
            txtName.Text = ""
        End If
        txtShared = txtName
    End Sub

    Private Sub frmSave_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        txtName.TabIndex = 0
        cmdSave.TabIndex = 1
    End Sub

End Class
