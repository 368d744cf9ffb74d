<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents cmdKillItAll As System.Windows.Forms.Button
    Friend WithEvents RunItAll As System.Windows.Forms.TabPage
    Friend WithEvents KillItAll As System.Windows.Forms.TabPage
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents cmbRunConfigurations As System.Windows.Forms.ComboBox
    Friend WithEvents chkRunList As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkKillList As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmbKillConfiguration As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRemoveRun As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveKillConfig As System.Windows.Forms.Button
    Friend WithEvents cmdOpenRun As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveConfig As System.Windows.Forms.Button
    Friend WithEvents cmdOpenKill As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveKill As System.Windows.Forms.Button
    Friend WithEvents cmdRunSave As System.Windows.Forms.Button
    Friend WithEvents OpenFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdKillSave As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.RunItAll = New System.Windows.Forms.TabPage
        Me.cmdRemoveConfig = New System.Windows.Forms.Button
        Me.cmdRunSave = New System.Windows.Forms.Button
        Me.cmdRemoveRun = New System.Windows.Forms.Button
        Me.cmdOpenRun = New System.Windows.Forms.Button
        Me.cmbRunConfigurations = New System.Windows.Forms.ComboBox
        Me.cmdRun = New System.Windows.Forms.Button
        Me.chkRunList = New System.Windows.Forms.CheckedListBox
        Me.KillItAll = New System.Windows.Forms.TabPage
        Me.cmdRemoveKillConfig = New System.Windows.Forms.Button
        Me.cmdKillSave = New System.Windows.Forms.Button
        Me.cmdRemoveKill = New System.Windows.Forms.Button
        Me.cmdOpenKill = New System.Windows.Forms.Button
        Me.cmdKillItAll = New System.Windows.Forms.Button
        Me.cmbKillConfiguration = New System.Windows.Forms.ComboBox
        Me.chkKillList = New System.Windows.Forms.CheckedListBox
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1.SuspendLayout()
        Me.RunItAll.SuspendLayout()
        Me.KillItAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.RunItAll)
        Me.TabControl1.Controls.Add(Me.KillItAll)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(485, 270)
        Me.TabControl1.TabIndex = 0
        '
        'RunItAll
        '
        Me.RunItAll.Controls.Add(Me.cmdRemoveConfig)
        Me.RunItAll.Controls.Add(Me.cmdRunSave)
        Me.RunItAll.Controls.Add(Me.cmdRemoveRun)
        Me.RunItAll.Controls.Add(Me.cmdOpenRun)
        Me.RunItAll.Controls.Add(Me.cmbRunConfigurations)
        Me.RunItAll.Controls.Add(Me.cmdRun)
        Me.RunItAll.Controls.Add(Me.chkRunList)
        Me.RunItAll.Location = New System.Drawing.Point(4, 22)
        Me.RunItAll.Name = "RunItAll"
        Me.RunItAll.Size = New System.Drawing.Size(477, 244)
        Me.RunItAll.TabIndex = 0
        Me.RunItAll.Text = "Run It All"
        '
        'cmdRemoveConfig
        '
        Me.cmdRemoveConfig.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveConfig.Location = New System.Drawing.Point(395, 5)
        Me.cmdRemoveConfig.Name = "cmdRemoveConfig"
        Me.cmdRemoveConfig.Size = New System.Drawing.Size(80, 20)
        Me.cmdRemoveConfig.TabIndex = 6
        Me.cmdRemoveConfig.Text = "Remove config"
        '
        'cmdRunSave
        '
        Me.cmdRunSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRunSave.Location = New System.Drawing.Point(240, 5)
        Me.cmdRunSave.Name = "cmdRunSave"
        Me.cmdRunSave.Size = New System.Drawing.Size(50, 20)
        Me.cmdRunSave.TabIndex = 5
        Me.cmdRunSave.Text = "Save"
        '
        'cmdRemoveRun
        '
        Me.cmdRemoveRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveRun.Location = New System.Drawing.Point(310, 5)
        Me.cmdRemoveRun.Name = "cmdRemoveRun"
        Me.cmdRemoveRun.Size = New System.Drawing.Size(80, 20)
        Me.cmdRemoveRun.TabIndex = 4
        Me.cmdRemoveRun.Text = "Remove Item"
        '
        'cmdOpenRun
        '
        Me.cmdOpenRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOpenRun.Location = New System.Drawing.Point(185, 5)
        Me.cmdOpenRun.Name = "cmdOpenRun"
        Me.cmdOpenRun.Size = New System.Drawing.Size(50, 20)
        Me.cmdOpenRun.TabIndex = 3
        Me.cmdOpenRun.Text = "Open"
        '
        'cmbRunConfigurations
        '
        Me.cmbRunConfigurations.Location = New System.Drawing.Point(5, 5)
        Me.cmbRunConfigurations.Name = "cmbRunConfigurations"
        Me.cmbRunConfigurations.Size = New System.Drawing.Size(175, 21)
        Me.cmbRunConfigurations.TabIndex = 2
        Me.cmbRunConfigurations.Text = "Saved configurations"
        '
        'cmdRun
        '
        Me.cmdRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRun.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRun.Location = New System.Drawing.Point(185, 215)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(105, 25)
        Me.cmdRun.TabIndex = 1
        Me.cmdRun.Text = "Run It All"
        '
        'chkRunList
        '
        Me.chkRunList.AllowDrop = True
        Me.chkRunList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRunList.Location = New System.Drawing.Point(5, 30)
        Me.chkRunList.Name = "chkRunList"
        Me.chkRunList.Size = New System.Drawing.Size(470, 180)
        Me.chkRunList.TabIndex = 0
        '
        'KillItAll
        '
        Me.KillItAll.Controls.Add(Me.cmdRemoveKillConfig)
        Me.KillItAll.Controls.Add(Me.cmdKillSave)
        Me.KillItAll.Controls.Add(Me.cmdRemoveKill)
        Me.KillItAll.Controls.Add(Me.cmdOpenKill)
        Me.KillItAll.Controls.Add(Me.cmdKillItAll)
        Me.KillItAll.Controls.Add(Me.cmbKillConfiguration)
        Me.KillItAll.Controls.Add(Me.chkKillList)
        Me.KillItAll.Location = New System.Drawing.Point(4, 22)
        Me.KillItAll.Name = "KillItAll"
        Me.KillItAll.Size = New System.Drawing.Size(477, 244)
        Me.KillItAll.TabIndex = 1
        Me.KillItAll.Text = "Kill It All"
        '
        'cmdRemoveKillConfig
        '
        Me.cmdRemoveKillConfig.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveKillConfig.Location = New System.Drawing.Point(395, 5)
        Me.cmdRemoveKillConfig.Name = "cmdRemoveKillConfig"
        Me.cmdRemoveKillConfig.Size = New System.Drawing.Size(80, 20)
        Me.cmdRemoveKillConfig.TabIndex = 7
        Me.cmdRemoveKillConfig.Text = "Remove config"
        '
        'cmdKillSave
        '
        Me.cmdKillSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdKillSave.Location = New System.Drawing.Point(240, 5)
        Me.cmdKillSave.Name = "cmdKillSave"
        Me.cmdKillSave.Size = New System.Drawing.Size(50, 20)
        Me.cmdKillSave.TabIndex = 5
        Me.cmdKillSave.Text = "Save"
        '
        'cmdRemoveKill
        '
        Me.cmdRemoveKill.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveKill.Location = New System.Drawing.Point(310, 5)
        Me.cmdRemoveKill.Name = "cmdRemoveKill"
        Me.cmdRemoveKill.Size = New System.Drawing.Size(80, 20)
        Me.cmdRemoveKill.TabIndex = 4
        Me.cmdRemoveKill.Text = "Remove Item"
        '
        'cmdOpenKill
        '
        Me.cmdOpenKill.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOpenKill.Location = New System.Drawing.Point(185, 5)
        Me.cmdOpenKill.Name = "cmdOpenKill"
        Me.cmdOpenKill.Size = New System.Drawing.Size(50, 20)
        Me.cmdOpenKill.TabIndex = 3
        Me.cmdOpenKill.Text = "Open"
        '
        'cmdKillItAll
        '
        Me.cmdKillItAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdKillItAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKillItAll.Location = New System.Drawing.Point(185, 215)
        Me.cmdKillItAll.Name = "cmdKillItAll"
        Me.cmdKillItAll.Size = New System.Drawing.Size(105, 25)
        Me.cmdKillItAll.TabIndex = 2
        Me.cmdKillItAll.Text = "Kill It All"
        '
        'cmbKillConfiguration
        '
        Me.cmbKillConfiguration.Location = New System.Drawing.Point(5, 5)
        Me.cmbKillConfiguration.Name = "cmbKillConfiguration"
        Me.cmbKillConfiguration.Size = New System.Drawing.Size(175, 21)
        Me.cmbKillConfiguration.TabIndex = 1
        Me.cmbKillConfiguration.Text = "Saved configurations"
        '
        'chkKillList
        '
        Me.chkKillList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKillList.Location = New System.Drawing.Point(5, 30)
        Me.chkKillList.Name = "chkKillList"
        Me.chkKillList.Size = New System.Drawing.Size(470, 180)
        Me.chkKillList.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(484, 268)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "Run It All"
        Me.TabControl1.ResumeLayout(False)
        Me.RunItAll.ResumeLayout(False)
        Me.KillItAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
