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
        Me.Timer_One_Second = New System.Windows.Forms.Timer(Me.components)
        Me.CMS1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CM_IP = New System.Windows.Forms.ToolStripMenuItem()
        Me.CM_IE = New System.Windows.Forms.ToolStripMenuItem()
        Me.CM_ResetTimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.CM_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.CM_DeleteAll3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMS_Loadup = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestartAppTimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitProgramNotRecommendedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListView1 = New AppTimer.DbListView()
        Me.Cname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CRuntime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CLast = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CMS1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer_One_Second
        '
        Me.Timer_One_Second.Interval = 1000
        '
        'CMS1
        '
        Me.CMS1.BackColor = System.Drawing.SystemColors.Control
        Me.CMS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CM_IP, Me.CM_IE, Me.CM_ResetTimer, Me.CM_Delete, Me.CM_DeleteAll3})
        Me.CMS1.Name = "CMS1"
        Me.CMS1.ShowImageMargin = False
        Me.CMS1.ShowItemToolTips = False
        Me.CMS1.Size = New System.Drawing.Size(204, 114)
        '
        'CM_IP
        '
        Me.CM_IP.Name = "CM_IP"
        Me.CM_IP.Size = New System.Drawing.Size(203, 22)
        Me.CM_IP.Text = "Select a Program..."
        '
        'CM_IE
        '
        Me.CM_IE.Name = "CM_IE"
        Me.CM_IE.Size = New System.Drawing.Size(203, 22)
        Me.CM_IE.Text = "Selected a Program..."
        '
        'CM_ResetTimer
        '
        Me.CM_ResetTimer.Name = "CM_ResetTimer"
        Me.CM_ResetTimer.Size = New System.Drawing.Size(203, 22)
        Me.CM_ResetTimer.Text = "Select a Program..."
        '
        'CM_Delete
        '
        Me.CM_Delete.Name = "CM_Delete"
        Me.CM_Delete.Size = New System.Drawing.Size(203, 22)
        Me.CM_Delete.Text = "Select a Program..."
        '
        'CM_DeleteAll3
        '
        Me.CM_DeleteAll3.Name = "CM_DeleteAll3"
        Me.CM_DeleteAll3.Size = New System.Drawing.Size(203, 22)
        Me.CM_DeleteAll3.Text = "Delete all Under 3 Minutes"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "AppTimer"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMS_Loadup, Me.RestartAppTimerToolStripMenuItem, Me.ExitProgramNotRecommendedToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowCheckMargin = True
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.ShowItemToolTips = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(278, 70)
        '
        'CMS_Loadup
        '
        Me.CMS_Loadup.CheckOnClick = True
        Me.CMS_Loadup.Name = "CMS_Loadup"
        Me.CMS_Loadup.Size = New System.Drawing.Size(277, 22)
        Me.CMS_Loadup.Text = "Load on Startup"
        '
        'RestartAppTimerToolStripMenuItem
        '
        Me.RestartAppTimerToolStripMenuItem.Name = "RestartAppTimerToolStripMenuItem"
        Me.RestartAppTimerToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.RestartAppTimerToolStripMenuItem.Text = "Restart AppTimer"
        '
        'ExitProgramNotRecommendedToolStripMenuItem
        '
        Me.ExitProgramNotRecommendedToolStripMenuItem.Name = "ExitProgramNotRecommendedToolStripMenuItem"
        Me.ExitProgramNotRecommendedToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.ExitProgramNotRecommendedToolStripMenuItem.Text = "Exit AppTimer (Not Recommended)"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 25
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Lime
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(158, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 33)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Ignoring"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(330, 1)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 33)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "About"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Lime
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(32, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 33)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "Monitoring"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.SystemColors.Control
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Cname, Me.CRuntime, Me.CLast})
        Me.ListView1.ContextMenuStrip = Me.CMS1
        Me.ListView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 40)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(418, 459)
        Me.ListView1.TabIndex = 11
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Cname
        '
        Me.Cname.Text = "Application Name"
        Me.Cname.Width = 153
        '
        'CRuntime
        '
        Me.CRuntime.Text = "Run Time"
        Me.CRuntime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CRuntime.Width = 146
        '
        'CLast
        '
        Me.CLast.Text = "Last Seen"
        Me.CLast.Width = 115
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(417, 499)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Veds Application Timer v"
        Me.CMS1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer_One_Second As System.Windows.Forms.Timer
    Friend WithEvents CMS1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CM_IP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_IE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestartAppTimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitProgramNotRecommendedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_Loadup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CM_ResetTimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CM_DeleteAll3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Cname As System.Windows.Forms.ColumnHeader
    Friend WithEvents CRuntime As System.Windows.Forms.ColumnHeader
    Friend WithEvents CLast As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListView1 As AppTimer.DbListView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
