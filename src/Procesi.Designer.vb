Partial Public Class Procesi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lstProcesi As System.Windows.Forms.ListBox
    Friend WithEvents txtProces As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstProcesi = New System.Windows.Forms.ListBox
        Me.txtProces = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lstProcesi
        '
        Me.lstProcesi.Location = New System.Drawing.Point(5, 25)
        Me.lstProcesi.Name = "lstProcesi"
        Me.lstProcesi.Size = New System.Drawing.Size(205, 225)
        Me.lstProcesi.TabIndex = 0
        '
        'txtProces
        '
        Me.txtProces.Location = New System.Drawing.Point(185, 10)
        Me.txtProces.Name = "txtProces"
        Me.txtProces.Size = New System.Drawing.Size(35, 20)
        Me.txtProces.TabIndex = 1
        Me.txtProces.Text = ""
        Me.txtProces.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Double click on process to chose it."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Procesi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(216, 256)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProces)
        Me.Controls.Add(Me.lstProcesi)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Procesi"
        Me.Text = "Procesi"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
