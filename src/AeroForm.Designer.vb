<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AeroForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AeroForm))
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveTaskbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaskbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaskbarButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClockForeverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetworkIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolumeIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotificationAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotificationAreaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollapseTaskbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshTaskbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseOtherClockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SomethingNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeSpaceBetweenVolAndClockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.RevertBackAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.ForeColor = System.Drawing.Color.White
        Me.CheckBox1.Location = New System.Drawing.Point(12, 9)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(138, 25)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Remove Taskbar"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.Location = New System.Drawing.Point(12, 37)
        Me.CheckBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(123, 25)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "Remove Clock"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox3.Location = New System.Drawing.Point(12, 65)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(194, 25)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "Remove Taskbar Buttons"
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox4.Location = New System.Drawing.Point(12, 93)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(198, 25)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "Remove Notification Area"
        Me.CheckBox4.UseVisualStyleBackColor = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox5.Location = New System.Drawing.Point(12, 121)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(176, 25)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "Remove Clock Forever"
        Me.CheckBox5.UseVisualStyleBackColor = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox6.Location = New System.Drawing.Point(263, 121)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(140, 25)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "Collapse Taskbar"
        Me.CheckBox6.UseVisualStyleBackColor = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox7.Location = New System.Drawing.Point(263, 93)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(136, 25)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "Something New"
        Me.CheckBox7.UseVisualStyleBackColor = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox8.Location = New System.Drawing.Point(263, 65)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(136, 25)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "Use Other Clock"
        Me.CheckBox8.UseVisualStyleBackColor = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox9.Location = New System.Drawing.Point(263, 9)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(271, 25)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "Make Space between Vol. and Clock"
        Me.CheckBox9.UseVisualStyleBackColor = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox10.Location = New System.Drawing.Point(263, 37)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(133, 25)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "Refresh Taskbar"
        Me.CheckBox10.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(8, 244)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(395, 25)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "If it will not work then please Restart or Log Off you PC"
        Me.Label1.UseCompatibleTextRendering = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(348, 346)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 21)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Created by Cyratra Prinevex"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.Font = New System.Drawing.Font("Comic Sans MS", 12.0!)
        Me.LinkLabel1.ForeColor = System.Drawing.Color.Blue
        Me.LinkLabel1.Location = New System.Drawing.Point(310, 375)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(246, 28)
        Me.LinkLabel1.TabIndex = 12
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "tweak-news.example"
        Me.LinkLabel1.UseCompatibleTextRendering = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.BackColor = System.Drawing.Color.White
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(9, 364)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(126, 34)
        Me.RadioButton1.TabIndex = 13
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Visit Homepage"
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton1.UseCompatibleTextRendering = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox11.Location = New System.Drawing.Point(12, 175)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(267, 25)
        Me.CheckBox11.TabIndex = 14
        Me.CheckBox11.Text = "Integrate to Desktop Context Menu"
        Me.CheckBox11.UseVisualStyleBackColor = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox12.Location = New System.Drawing.Point(12, 202)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(131, 25)
        Me.CheckBox12.TabIndex = 15
        Me.CheckBox12.Text = "Run on Startup"
        Me.CheckBox12.UseVisualStyleBackColor = False
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox13.Location = New System.Drawing.Point(12, 148)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(239, 25)
        Me.CheckBox13.TabIndex = 16
        Me.CheckBox13.Text = "Remove Network icon from tray"
        Me.CheckBox13.UseVisualStyleBackColor = False
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox14.Location = New System.Drawing.Point(263, 148)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(235, 25)
        Me.CheckBox14.TabIndex = 17
        Me.CheckBox14.Text = "Remove Volume icon from tray"
        Me.CheckBox14.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(8, 277)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(300, 25)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Some Changes need to log off of your PC"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(8, 309)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(490, 25)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "You need to run this app as admin to see changes for some features"
        Me.Label4.UseCompatibleTextRendering = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "Cyratra Prinevex"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Ultimate Taskbar Controller 3.0"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveTaskbarToolStripMenuItem, Me.ToolStripMenuItem1, Me.CollapseTaskbarToolStripMenuItem, Me.RefreshTaskbarToolStripMenuItem, Me.UseOtherClockToolStripMenuItem, Me.SomethingNewToolStripMenuItem, Me.MakeSpaceBetweenVolAndClockToolStripMenuItem, Me.RevertBackAllToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(236, 202)
        '
        'RemoveTaskbarToolStripMenuItem
        '
        Me.RemoveTaskbarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaskbarToolStripMenuItem, Me.ClockToolStripMenuItem, Me.TaskbarButtonsToolStripMenuItem, Me.ClockForeverToolStripMenuItem, Me.NetworkIconToolStripMenuItem, Me.VolumeIconToolStripMenuItem, Me.NotificationAreaToolStripMenuItem})
        Me.RemoveTaskbarToolStripMenuItem.Name = "RemoveTaskbarToolStripMenuItem"
        Me.RemoveTaskbarToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.RemoveTaskbarToolStripMenuItem.Text = "Remove"
        '
        'TaskbarToolStripMenuItem
        '
        Me.TaskbarToolStripMenuItem.Name = "TaskbarToolStripMenuItem"
        Me.TaskbarToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TaskbarToolStripMenuItem.Text = "Taskbar"
        '
        'ClockToolStripMenuItem
        '
        Me.ClockToolStripMenuItem.Name = "ClockToolStripMenuItem"
        Me.ClockToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ClockToolStripMenuItem.Text = "Clock"
        '
        'TaskbarButtonsToolStripMenuItem
        '
        Me.TaskbarButtonsToolStripMenuItem.Name = "TaskbarButtonsToolStripMenuItem"
        Me.TaskbarButtonsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TaskbarButtonsToolStripMenuItem.Text = "Taskbar Buttons"
        '
        'ClockForeverToolStripMenuItem
        '
        Me.ClockForeverToolStripMenuItem.Name = "ClockForeverToolStripMenuItem"
        Me.ClockForeverToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ClockForeverToolStripMenuItem.Text = "Clock Forever"
        '
        'NetworkIconToolStripMenuItem
        '
        Me.NetworkIconToolStripMenuItem.Name = "NetworkIconToolStripMenuItem"
        Me.NetworkIconToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.NetworkIconToolStripMenuItem.Text = "Network Icon"
        '
        'VolumeIconToolStripMenuItem
        '
        Me.VolumeIconToolStripMenuItem.Name = "VolumeIconToolStripMenuItem"
        Me.VolumeIconToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.VolumeIconToolStripMenuItem.Text = "Volume Icon"
        '
        'NotificationAreaToolStripMenuItem
        '
        Me.NotificationAreaToolStripMenuItem.Name = "NotificationAreaToolStripMenuItem"
        Me.NotificationAreaToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.NotificationAreaToolStripMenuItem.Text = "Notification Area"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.NotificationAreaToolStripMenuItem1})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem1.Text = "Restore"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem2.Text = "Taskbar"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem3.Text = "Clock"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem4.Text = "Taskbar Buttons"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem5.Text = "Clock Forever"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem6.Text = "Network Icon"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem7.Text = "Volume Icon"
        '
        'NotificationAreaToolStripMenuItem1
        '
        Me.NotificationAreaToolStripMenuItem1.Name = "NotificationAreaToolStripMenuItem1"
        Me.NotificationAreaToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.NotificationAreaToolStripMenuItem1.Text = "Notification Area"
        '
        'CollapseTaskbarToolStripMenuItem
        '
        Me.CollapseTaskbarToolStripMenuItem.Name = "CollapseTaskbarToolStripMenuItem"
        Me.CollapseTaskbarToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.CollapseTaskbarToolStripMenuItem.Text = "Collapse Taskbar"
        '
        'RefreshTaskbarToolStripMenuItem
        '
        Me.RefreshTaskbarToolStripMenuItem.Name = "RefreshTaskbarToolStripMenuItem"
        Me.RefreshTaskbarToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.RefreshTaskbarToolStripMenuItem.Text = "Refresh Taskbar"
        '
        'UseOtherClockToolStripMenuItem
        '
        Me.UseOtherClockToolStripMenuItem.Name = "UseOtherClockToolStripMenuItem"
        Me.UseOtherClockToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.UseOtherClockToolStripMenuItem.Text = "Use Other Clock"
        '
        'SomethingNewToolStripMenuItem
        '
        Me.SomethingNewToolStripMenuItem.Name = "SomethingNewToolStripMenuItem"
        Me.SomethingNewToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SomethingNewToolStripMenuItem.Text = "Something New"
        '
        'MakeSpaceBetweenVolAndClockToolStripMenuItem
        '
        Me.MakeSpaceBetweenVolAndClockToolStripMenuItem.Name = "MakeSpaceBetweenVolAndClockToolStripMenuItem"
        Me.MakeSpaceBetweenVolAndClockToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.MakeSpaceBetweenVolAndClockToolStripMenuItem.Text = "Space between Vol. and Clock."
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(159, 364)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 34)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Move to Tray"
        Me.Button1.UseCompatibleTextRendering = True
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox15.Location = New System.Drawing.Point(263, 202)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(179, 25)
        Me.CheckBox15.TabIndex = 22
        Me.CheckBox15.Text = "Run in Tray on Startup"
        Me.CheckBox15.UseVisualStyleBackColor = False
        '
        'RevertBackAllToolStripMenuItem
        '
        Me.RevertBackAllToolStripMenuItem.Name = "RevertBackAllToolStripMenuItem"
        Me.RevertBackAllToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.RevertBackAllToolStripMenuItem.Text = "Revert Back All"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'AeroForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(553, 406)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "AeroForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Ultimate Taskbar Controller 3.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveTaskbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaskbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaskbarButtonsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClockForeverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetworkIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumeIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollapseTaskbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshTaskbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseOtherClockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SomethingNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeSpaceBetweenVolAndClockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotificationAreaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotificationAreaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents RevertBackAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
