<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportDialog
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportDialog))
        Me.Dismiss_Button = New System.Windows.Forms.Button
        Me.SetSkyButton = New System.Windows.Forms.Button
        Me.SignalLabel = New System.Windows.Forms.Label
        Me.FrameCountLabel = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CameraLabel = New System.Windows.Forms.Label
        Me.CameraComboBox = New System.Windows.Forms.ComboBox
        Me.GainLabel = New System.Windows.Forms.Label
        Me.ReadoutNoiseLabel = New System.Windows.Forms.Label
        Me.DesiredSNRLabel = New System.Windows.Forms.Label
        Me.DesiredSNRValue = New System.Windows.Forms.TextBox
        Me.FrameTimeLabel = New System.Windows.Forms.Label
        Me.ReadoutNoiseValue = New System.Windows.Forms.TextBox
        Me.GainValue = New System.Windows.Forms.TextBox
        Me.TotalTimeLabel = New System.Windows.Forms.Label
        Me.FrameTimeValue = New System.Windows.Forms.TextBox
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.LogoBox = New System.Windows.Forms.PictureBox
        Me.WebLabel = New System.Windows.Forms.LinkLabel
        Me.InstructionsLabel = New System.Windows.Forms.Label
        Me.CopyrightLabel = New System.Windows.Forms.LinkLabel
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Dismiss_Button
        '
        Me.Dismiss_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dismiss_Button.Location = New System.Drawing.Point(171, 326)
        Me.Dismiss_Button.Name = "Dismiss_Button"
        Me.Dismiss_Button.Size = New System.Drawing.Size(95, 23)
        Me.Dismiss_Button.TabIndex = 0
        Me.Dismiss_Button.Text = "Dismiss"
        '
        'SetSkyButton
        '
        Me.SetSkyButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetSkyButton.Location = New System.Drawing.Point(53, 326)
        Me.SetSkyButton.Name = "SetSkyButton"
        Me.SetSkyButton.Size = New System.Drawing.Size(95, 23)
        Me.SetSkyButton.TabIndex = 3
        Me.SetSkyButton.Text = "Set Sky"
        Me.SetSkyButton.UseVisualStyleBackColor = True
        '
        'SignalLabel
        '
        Me.SignalLabel.AutoSize = True
        Me.SignalLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SignalLabel.Location = New System.Drawing.Point(375, 205)
        Me.SignalLabel.Name = "SignalLabel"
        Me.SignalLabel.Size = New System.Drawing.Size(87, 16)
        Me.SignalLabel.TabIndex = 4
        Me.SignalLabel.Text = "Signal = TBD"
        '
        'FrameCountLabel
        '
        Me.FrameCountLabel.AutoSize = True
        Me.FrameCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameCountLabel.Location = New System.Drawing.Point(375, 237)
        Me.FrameCountLabel.Name = "FrameCountLabel"
        Me.FrameCountLabel.Size = New System.Drawing.Size(123, 16)
        Me.FrameCountLabel.TabIndex = 6
        Me.FrameCountLabel.Text = "Frame count = TBD"
        '
        'CameraLabel
        '
        Me.CameraLabel.AutoSize = True
        Me.CameraLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CameraLabel.Location = New System.Drawing.Point(50, 141)
        Me.CameraLabel.Name = "CameraLabel"
        Me.CameraLabel.Size = New System.Drawing.Size(56, 16)
        Me.CameraLabel.TabIndex = 33
        Me.CameraLabel.Text = "Camera"
        '
        'CameraComboBox
        '
        Me.CameraComboBox.AllowDrop = True
        Me.CameraComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CameraComboBox.FormattingEnabled = True
        Me.CameraComboBox.Location = New System.Drawing.Point(166, 141)
        Me.CameraComboBox.Name = "CameraComboBox"
        Me.CameraComboBox.Size = New System.Drawing.Size(332, 24)
        Me.CameraComboBox.Sorted = True
        Me.CameraComboBox.TabIndex = 34
        Me.CameraComboBox.Text = "Pick a camera"
        '
        'GainLabel
        '
        Me.GainLabel.AutoSize = True
        Me.GainLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GainLabel.Location = New System.Drawing.Point(50, 173)
        Me.GainLabel.Name = "GainLabel"
        Me.GainLabel.Size = New System.Drawing.Size(39, 16)
        Me.GainLabel.TabIndex = 8
        Me.GainLabel.Text = "Gain:"
        '
        'ReadoutNoiseLabel
        '
        Me.ReadoutNoiseLabel.AutoSize = True
        Me.ReadoutNoiseLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadoutNoiseLabel.Location = New System.Drawing.Point(50, 205)
        Me.ReadoutNoiseLabel.Name = "ReadoutNoiseLabel"
        Me.ReadoutNoiseLabel.Size = New System.Drawing.Size(102, 16)
        Me.ReadoutNoiseLabel.TabIndex = 10
        Me.ReadoutNoiseLabel.Text = "Readout Noise:"
        '
        'DesiredSNRLabel
        '
        Me.DesiredSNRLabel.AutoSize = True
        Me.DesiredSNRLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesiredSNRLabel.Location = New System.Drawing.Point(50, 237)
        Me.DesiredSNRLabel.Name = "DesiredSNRLabel"
        Me.DesiredSNRLabel.Size = New System.Drawing.Size(91, 16)
        Me.DesiredSNRLabel.TabIndex = 12
        Me.DesiredSNRLabel.Text = "Desired SNR:"
        '
        'DesiredSNRValue
        '
        Me.DesiredSNRValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesiredSNRValue.Location = New System.Drawing.Point(166, 237)
        Me.DesiredSNRValue.Name = "DesiredSNRValue"
        Me.DesiredSNRValue.Size = New System.Drawing.Size(100, 22)
        Me.DesiredSNRValue.TabIndex = 15
        Me.DesiredSNRValue.Text = "10"
        '
        'FrameTimeLabel
        '
        Me.FrameTimeLabel.AutoSize = True
        Me.FrameTimeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameTimeLabel.Location = New System.Drawing.Point(50, 269)
        Me.FrameTimeLabel.Name = "FrameTimeLabel"
        Me.FrameTimeLabel.Size = New System.Drawing.Size(84, 16)
        Me.FrameTimeLabel.TabIndex = 16
        Me.FrameTimeLabel.Text = "Frame Time:"
        '
        'ReadoutNoiseValue
        '
        Me.ReadoutNoiseValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadoutNoiseValue.Location = New System.Drawing.Point(166, 205)
        Me.ReadoutNoiseValue.Name = "ReadoutNoiseValue"
        Me.ReadoutNoiseValue.Size = New System.Drawing.Size(100, 22)
        Me.ReadoutNoiseValue.TabIndex = 17
        Me.ReadoutNoiseValue.Text = "10.58"
        '
        'GainValue
        '
        Me.GainValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GainValue.Location = New System.Drawing.Point(166, 173)
        Me.GainValue.Name = "GainValue"
        Me.GainValue.Size = New System.Drawing.Size(100, 22)
        Me.GainValue.TabIndex = 18
        Me.GainValue.Text = "1.375"
        '
        'TotalTimeLabel
        '
        Me.TotalTimeLabel.AutoSize = True
        Me.TotalTimeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTimeLabel.Location = New System.Drawing.Point(375, 269)
        Me.TotalTimeLabel.Name = "TotalTimeLabel"
        Me.TotalTimeLabel.Size = New System.Drawing.Size(108, 16)
        Me.TotalTimeLabel.TabIndex = 19
        Me.TotalTimeLabel.Text = "Total time = TBD"
        '
        'FrameTimeValue
        '
        Me.FrameTimeValue.Enabled = False
        Me.FrameTimeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameTimeValue.Location = New System.Drawing.Point(166, 269)
        Me.FrameTimeValue.Name = "FrameTimeValue"
        Me.FrameTimeValue.Size = New System.Drawing.Size(100, 22)
        Me.FrameTimeValue.TabIndex = 20
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(199, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(228, 31)
        Me.TitleLabel.TabIndex = 21
        Me.TitleLabel.Text = "Exposure Planner"
        '
        'LogoBox
        '
        Me.LogoBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LogoBox.Image = My.Resources.Resources.SimCCD_Logo
        Me.LogoBox.Location = New System.Drawing.Point(47, 380)
        Me.LogoBox.Name = "LogoBox"
        Me.LogoBox.Size = New System.Drawing.Size(64, 64)
        Me.LogoBox.TabIndex = 29
        Me.LogoBox.TabStop = False
        '
        'WebLabel
        '
        Me.WebLabel.AutoSize = True
        Me.WebLabel.LinkArea = New System.Windows.Forms.LinkArea(49, 25)
        Me.WebLabel.Location = New System.Drawing.Point(117, 393)
        Me.WebLabel.Name = "WebLabel"
        Me.WebLabel.Size = New System.Drawing.Size(252, 30)
        Me.WebLabel.TabIndex = 30
        Me.WebLabel.TabStop = True
        Me.WebLabel.Text = "Learn about the companion application SimCCD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "at www.ccdsim.example/simccd."
        Me.WebLabel.UseCompatibleTextRendering = True
        '
        'InstructionsLabel
        '
        Me.InstructionsLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.InstructionsLabel.AutoSize = True
        Me.InstructionsLabel.Location = New System.Drawing.Point(44, 56)
        Me.InstructionsLabel.Name = "InstructionsLabel"
        Me.InstructionsLabel.Size = New System.Drawing.Size(509, 52)
        Me.InstructionsLabel.TabIndex = 31
        Me.InstructionsLabel.Text = resources.GetString("InstructionsLabel.Text")
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.LinkArea = New System.Windows.Forms.LinkArea(33, 19)
        Me.CopyrightLabel.Location = New System.Drawing.Point(400, 393)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(170, 30)
        Me.CopyrightLabel.TabIndex = 32
        Me.CopyrightLabel.TabStop = True
        Me.CopyrightLabel.Text = "Copyright Robin Q. Sample, 2011" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "author@mail.example"
        Me.CopyrightLabel.UseCompatibleTextRendering = True
        '
        'ReportDialog
        '
        Me.AcceptButton = Me.Dismiss_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 467)
        Me.Controls.Add(Me.CameraComboBox)
        Me.Controls.Add(Me.CameraLabel)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.InstructionsLabel)
        Me.Controls.Add(Me.WebLabel)
        Me.Controls.Add(Me.LogoBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.FrameTimeValue)
        Me.Controls.Add(Me.TotalTimeLabel)
        Me.Controls.Add(Me.GainValue)
        Me.Controls.Add(Me.ReadoutNoiseValue)
        Me.Controls.Add(Me.FrameTimeLabel)
        Me.Controls.Add(Me.DesiredSNRValue)
        Me.Controls.Add(Me.DesiredSNRLabel)
        Me.Controls.Add(Me.ReadoutNoiseLabel)
        Me.Controls.Add(Me.GainLabel)
        Me.Controls.Add(Me.FrameCountLabel)
        Me.Controls.Add(Me.SignalLabel)
        Me.Controls.Add(Me.SetSkyButton)
        Me.Controls.Add(Me.Dismiss_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(600, 200)
        Me.MaximizeBox = False
        Me.Name = "ReportDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Exposure Planner Report"
        Me.TopMost = True
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dismiss_Button As System.Windows.Forms.Button
    Friend WithEvents SetSkyButton As System.Windows.Forms.Button
    Friend WithEvents SignalLabel As System.Windows.Forms.Label
    Friend WithEvents FrameCountLabel As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GainLabel As System.Windows.Forms.Label
    Friend WithEvents ReadoutNoiseLabel As System.Windows.Forms.Label
    Friend WithEvents DesiredSNRLabel As System.Windows.Forms.Label
    Friend WithEvents DesiredSNRValue As System.Windows.Forms.TextBox
    Friend WithEvents FrameTimeLabel As System.Windows.Forms.Label
    Friend WithEvents ReadoutNoiseValue As System.Windows.Forms.TextBox
    Friend WithEvents GainValue As System.Windows.Forms.TextBox
    Friend WithEvents TotalTimeLabel As System.Windows.Forms.Label
    Friend WithEvents FrameTimeValue As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents WebLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents InstructionsLabel As System.Windows.Forms.Label
    Friend WithEvents CopyrightLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents CameraLabel As System.Windows.Forms.Label
    Friend WithEvents CameraComboBox As System.Windows.Forms.ComboBox
End Class
