<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Time_Synch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Time_Synch))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IpTB = New System.Windows.Forms.TextBox()
        Me.StatusButton = New System.Windows.Forms.Button()
        Me.SynchButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SetClockButton = New System.Windows.Forms.Button()
        Me.OutputTB = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RestartButton = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimeZoneButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(41, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 17)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "Server IP"
        '
        'IpTB
        '
        Me.IpTB.BackColor = System.Drawing.Color.WhiteSmoke
        Me.IpTB.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IpTB.ForeColor = System.Drawing.Color.Black
        Me.IpTB.Location = New System.Drawing.Point(106, 57)
        Me.IpTB.Name = "IpTB"
        Me.IpTB.Size = New System.Drawing.Size(140, 27)
        Me.IpTB.TabIndex = 79
        Me.IpTB.TabStop = False
        Me.IpTB.Text = "time.windows.com"
        Me.IpTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.IpTB, "IP Address")
        '
        'StatusButton
        '
        Me.StatusButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.StatusButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.StatusButton.Location = New System.Drawing.Point(12, 12)
        Me.StatusButton.Name = "StatusButton"
        Me.StatusButton.Size = New System.Drawing.Size(88, 25)
        Me.StatusButton.TabIndex = 81
        Me.StatusButton.TabStop = False
        Me.StatusButton.Text = "Check Status"
        Me.ToolTip1.SetToolTip(Me.StatusButton, "Get status of time service")
        Me.StatusButton.UseVisualStyleBackColor = False
        '
        'SynchButton
        '
        Me.SynchButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.SynchButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SynchButton.Location = New System.Drawing.Point(211, 12)
        Me.SynchButton.Name = "SynchButton"
        Me.SynchButton.Size = New System.Drawing.Size(88, 25)
        Me.SynchButton.TabIndex = 82
        Me.SynchButton.TabStop = False
        Me.SynchButton.Text = "Re-Synch"
        Me.ToolTip1.SetToolTip(Me.SynchButton, "Resynchronize clock")
        Me.SynchButton.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(9, 213)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 15)
        Me.Label10.TabIndex = 92
        Me.Label10.Text = "Version: X.X.X"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SetClockButton
        '
        Me.SetClockButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.SetClockButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetClockButton.Location = New System.Drawing.Point(305, 12)
        Me.SetClockButton.Name = "SetClockButton"
        Me.SetClockButton.Size = New System.Drawing.Size(88, 25)
        Me.SetClockButton.TabIndex = 93
        Me.SetClockButton.TabStop = False
        Me.SetClockButton.Text = "Set Server"
        Me.ToolTip1.SetToolTip(Me.SetClockButton, "Set NTP server with IP address")
        Me.SetClockButton.UseVisualStyleBackColor = False
        '
        'OutputTB
        '
        Me.OutputTB.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.OutputTB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutputTB.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.OutputTB.Location = New System.Drawing.Point(106, 94)
        Me.OutputTB.Multiline = True
        Me.OutputTB.Name = "OutputTB"
        Me.OutputTB.ReadOnly = True
        Me.OutputTB.Size = New System.Drawing.Size(392, 134)
        Me.OutputTB.TabIndex = 95
        Me.OutputTB.TabStop = False
        Me.ToolTip1.SetToolTip(Me.OutputTB, "Cmd Output")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(52, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 17)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Output"
        '
        'RestartButton
        '
        Me.RestartButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.RestartButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RestartButton.Location = New System.Drawing.Point(399, 12)
        Me.RestartButton.Name = "RestartButton"
        Me.RestartButton.Size = New System.Drawing.Size(99, 25)
        Me.RestartButton.TabIndex = 97
        Me.RestartButton.TabStop = False
        Me.RestartButton.Text = "Restart Service"
        Me.ToolTip1.SetToolTip(Me.RestartButton, "Restart service")
        Me.RestartButton.UseVisualStyleBackColor = False
        '
        'TimeZoneButton
        '
        Me.TimeZoneButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.TimeZoneButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TimeZoneButton.Location = New System.Drawing.Point(106, 12)
        Me.TimeZoneButton.Name = "TimeZoneButton"
        Me.TimeZoneButton.Size = New System.Drawing.Size(99, 25)
        Me.TimeZoneButton.TabIndex = 98
        Me.TimeZoneButton.TabStop = False
        Me.TimeZoneButton.Text = "Get Time Zone"
        Me.ToolTip1.SetToolTip(Me.TimeZoneButton, "Get current time zone")
        Me.TimeZoneButton.UseVisualStyleBackColor = False
        '
        'Time_Synch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(512, 229)
        Me.Controls.Add(Me.TimeZoneButton)
        Me.Controls.Add(Me.RestartButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OutputTB)
        Me.Controls.Add(Me.SetClockButton)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.SynchButton)
        Me.Controls.Add(Me.StatusButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.IpTB)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Time_Synch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Synch"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IpTB As System.Windows.Forms.TextBox
    Friend WithEvents StatusButton As System.Windows.Forms.Button
    Friend WithEvents SynchButton As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents SetClockButton As System.Windows.Forms.Button
    Friend WithEvents OutputTB As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RestartButton As System.Windows.Forms.Button
    Friend WithEvents TimeZoneButton As System.Windows.Forms.Button

End Class
