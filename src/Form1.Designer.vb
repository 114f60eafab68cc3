<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StopMonitoringProgramsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDelayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitProcessAliveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.boxAutostart = New System.Windows.Forms.CheckBox()
        Me.boxSaveList = New System.Windows.Forms.CheckBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuTray.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnProcess
        '
        Me.btnProcess.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnProcess.Location = New System.Drawing.Point(6, 6)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(272, 46)
        Me.btnProcess.TabIndex = 0
        Me.btnProcess.Text = "Keep Programs Running"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lv.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv.FullRowSelect = True
        Me.lv.GridLines = True
        Me.lv.Location = New System.Drawing.Point(14, 79)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(563, 204)
        Me.lv.TabIndex = 1
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Process"
        Me.ColumnHeader1.Width = 107
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Program Path"
        Me.ColumnHeader2.Width = 348
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Argument"
        Me.ColumnHeader3.Width = 82
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.mnuTray
        Me.NotifyIcon1.Text = "ProcessAlive"
        '
        'mnuTray
        '
        Me.mnuTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StopMonitoringProgramsToolStripMenuItem, Me.ShowInterfaceToolStripMenuItem, Me.AddDelayToolStripMenuItem, Me.ExitProcessAliveToolStripMenuItem})
        Me.mnuTray.Name = "mnuTray"
        Me.mnuTray.Size = New System.Drawing.Size(216, 114)
        Me.mnuTray.Text = "Process Alive"
        '
        'StopMonitoringProgramsToolStripMenuItem
        '
        Me.StopMonitoringProgramsToolStripMenuItem.Name = "StopMonitoringProgramsToolStripMenuItem"
        Me.StopMonitoringProgramsToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.StopMonitoringProgramsToolStripMenuItem.Text = "Stop monitoring programs"
        '
        'ShowInterfaceToolStripMenuItem
        '
        Me.ShowInterfaceToolStripMenuItem.Name = "ShowInterfaceToolStripMenuItem"
        Me.ShowInterfaceToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ShowInterfaceToolStripMenuItem.Text = "Show interface"
        '
        'AddDelayToolStripMenuItem
        '
        Me.AddDelayToolStripMenuItem.Name = "AddDelayToolStripMenuItem"
        Me.AddDelayToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.AddDelayToolStripMenuItem.Text = "Add Delay"
        '
        'ExitProcessAliveToolStripMenuItem
        '
        Me.ExitProcessAliveToolStripMenuItem.Name = "ExitProcessAliveToolStripMenuItem"
        Me.ExitProcessAliveToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ExitProcessAliveToolStripMenuItem.Text = "Exit ProcessAlive"
        '
        'boxAutostart
        '
        Me.boxAutostart.AutoSize = True
        Me.boxAutostart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxAutostart.Location = New System.Drawing.Point(8, 10)
        Me.boxAutostart.Name = "boxAutostart"
        Me.boxAutostart.Size = New System.Drawing.Size(119, 17)
        Me.boxAutostart.TabIndex = 4
        Me.boxAutostart.Text = "Start with Windows"
        Me.boxAutostart.UseVisualStyleBackColor = True
        '
        'boxSaveList
        '
        Me.boxSaveList.AutoSize = True
        Me.boxSaveList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxSaveList.Location = New System.Drawing.Point(8, 32)
        Me.boxSaveList.Name = "boxSaveList"
        Me.boxSaveList.Size = New System.Drawing.Size(105, 17)
        Me.boxSaveList.TabIndex = 5
        Me.boxSaveList.Text = "Save list to a file"
        Me.boxSaveList.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnRemove)
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.btnProcess)
        Me.Panel1.Location = New System.Drawing.Point(14, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 61)
        Me.Panel1.TabIndex = 6
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.Image = My.Resources.Resources.minus
        Me.btnRemove.Location = New System.Drawing.Point(350, 6)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(46, 46)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Remove selected program")
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(298, 6)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(46, 46)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Add a program")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.boxSaveList)
        Me.Panel2.Controls.Add(Me.boxAutostart)
        Me.Panel2.Location = New System.Drawing.Point(436, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(141, 61)
        Me.Panel2.TabIndex = 7
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(589, 295)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lv)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "ProcessAlive 0.9"
        Me.mnuTray.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents mnuTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StopMonitoringProgramsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitProcessAliveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowInterfaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents boxAutostart As System.Windows.Forms.CheckBox
    Friend WithEvents boxSaveList As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents AddDelayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
