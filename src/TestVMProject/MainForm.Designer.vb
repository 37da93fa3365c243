Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer variable used to keep track of non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Disposes resources used by the form.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' This method is required for Windows Forms designer support.
    ''' Do not change the method contents inside the source code editor. The Forms designer might
    ''' not be able to load this method if it was changed manually.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.iterations = New System.Windows.Forms.TextBox()
        Me.TimeSize = New System.Windows.Forms.Label()
        Me.BeatInterval = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.OverRideHold = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.button1 = New System.Windows.Forms.Button()
        Me.OverRideFade = New System.Windows.Forms.TextBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PatternSelect = New System.Windows.Forms.ListBox()
        Me.PatternDescription = New System.Windows.Forms.TextBox()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StepNumber = New System.Windows.Forms.TextBox()
        Me.IterationCorrection = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.UseBPM = New System.Windows.Forms.RadioButton()
        Me.radioButton1 = New System.Windows.Forms.RadioButton()
        Me.bpm = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.tickFrequency = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.ReversePattern = New System.Windows.Forms.CheckBox()
        Me.InvertOnOff = New System.Windows.Forms.CheckBox()
        Me.OnValue = New System.Windows.Forms.TextBox()
        Me.OffValue = New System.Windows.Forms.TextBox()
        Me.label7 = New System.Windows.Forms.Label()
        Me.label8 = New System.Windows.Forms.Label()
        Me.button2 = New System.Windows.Forms.Button()
        Me.label9 = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.label11 = New System.Windows.Forms.Label()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.ChannelsDetected = New System.Windows.Forms.ListBox()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'iterations
        '
        Me.iterations.Location = New System.Drawing.Point(4, 9)
        Me.iterations.Name = "iterations"
        Me.iterations.Size = New System.Drawing.Size(100, 20)
        Me.iterations.TabIndex = 0
        Me.iterations.Text = "4"
        Me.toolTip1.SetToolTip(Me.iterations, "Not Currently Used")
        AddHandler Me.iterations.TextChanged, AddressOf Me.TimeTextChanged
        '
        'TimeSize
        '
        Me.TimeSize.Location = New System.Drawing.Point(110, 9)
        Me.TimeSize.Name = "TimeSize"
        Me.TimeSize.Size = New System.Drawing.Size(100, 23)
        Me.TimeSize.TabIndex = 1
        Me.TimeSize.Text = "# iterations"
        AddHandler Me.TimeSize.Click, AddressOf Me.TimeSizeClick
        '
        'BeatInterval
        '
        Me.BeatInterval.Location = New System.Drawing.Point(4, 35)
        Me.BeatInterval.Name = "BeatInterval"
        Me.BeatInterval.Size = New System.Drawing.Size(100, 20)
        Me.BeatInterval.TabIndex = 2
        Me.BeatInterval.Text = "20"
        Me.toolTip1.SetToolTip(Me.BeatInterval, "This is how many ticks per ""beat"" of your song.   One event of the pattern will oc" & _
                "cur every 'this many' ticks")
        AddHandler Me.BeatInterval.TextChanged, AddressOf Me.BeatIntervalTextChanged
        AddHandler Me.BeatInterval.Leave, AddressOf Me.BeatIntervalLeave
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(109, 35)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(181, 23)
        Me.label3.TabIndex = 6
        Me.label3.Text = "Ticks per event"
        '
        'OverRideHold
        '
        Me.OverRideHold.Location = New System.Drawing.Point(169, 391)
        Me.OverRideHold.Name = "OverRideHold"
        Me.OverRideHold.Size = New System.Drawing.Size(62, 20)
        Me.OverRideHold.TabIndex = 11
        Me.toolTip1.SetToolTip(Me.OverRideHold, "Leaving Blank will use the preprogrammed hold time, entering a value will use this" & _
                " value")
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(237, 391)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(157, 23)
        Me.label1.TabIndex = 11
        Me.label1.Text = "OverRide Hold (percent)"
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(4, 391)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(145, 29)
        Me.button1.TabIndex = 10
        Me.button1.Text = "Copy Pattern to Clipboard"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, AddressOf Me.Button1Click
        '
        'OverRideFade
        '
        Me.OverRideFade.Location = New System.Drawing.Point(169, 418)
        Me.OverRideFade.Name = "OverRideFade"
        Me.OverRideFade.Size = New System.Drawing.Size(62, 20)
        Me.OverRideFade.TabIndex = 12
        Me.toolTip1.SetToolTip(Me.OverRideFade, "Leaving Blank will use the preprogrammed Faded time, entering a value will use th" & _
                "is value")
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(239, 418)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(155, 23)
        Me.label6.TabIndex = 17
        Me.label6.Text = "OverRide Fade(percent)"
        '
        'toolTip1
        '
        Me.toolTip1.IsBalloon = True
        AddHandler Me.toolTip1.Popup, AddressOf Me.ToolTip1Popup
        '
        'PatternSelect
        '
        Me.PatternSelect.FormattingEnabled = True
        Me.PatternSelect.Location = New System.Drawing.Point(4, 175)
        Me.PatternSelect.Name = "PatternSelect"
        Me.PatternSelect.Size = New System.Drawing.Size(371, 147)
        Me.PatternSelect.TabIndex = 6
        Me.toolTip1.SetToolTip(Me.PatternSelect, "Select a Pattern.   Look for the description in the box below")
        AddHandler Me.PatternSelect.SelectedIndexChanged, AddressOf Me.PatternSelectSelectedIndexChanged
        '
        'PatternDescription
        '
        Me.PatternDescription.Location = New System.Drawing.Point(4, 328)
        Me.PatternDescription.Multiline = True
        Me.PatternDescription.Name = "PatternDescription"
        Me.PatternDescription.ReadOnly = True
        Me.PatternDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PatternDescription.Size = New System.Drawing.Size(515, 56)
        Me.PatternDescription.TabIndex = 29
        Me.PatternDescription.TabStop = False
        '
        'pictureBox1
        '
        Me.pictureBox1.Location = New System.Drawing.Point(379, 182)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(140, 140)
        Me.pictureBox1.TabIndex = 30
        Me.pictureBox1.TabStop = False
        AddHandler Me.pictureBox1.Click, AddressOf Me.PictureBox1Click
        AddHandler Me.pictureBox1.Paint, AddressOf Me.PictureBox1Paint
        '
        'timer1
        '
        AddHandler Me.timer1.Tick, AddressOf Me.Timer1Tick
        '
        'StepNumber
        '
        Me.StepNumber.Location = New System.Drawing.Point(467, 156)
        Me.StepNumber.Name = "StepNumber"
        Me.StepNumber.ReadOnly = True
        Me.StepNumber.Size = New System.Drawing.Size(52, 20)
        Me.StepNumber.TabIndex = 31
        '
        'IterationCorrection
        '
        Me.IterationCorrection.Location = New System.Drawing.Point(5, 62)
        Me.IterationCorrection.Name = "IterationCorrection"
        Me.IterationCorrection.Size = New System.Drawing.Size(100, 20)
        Me.IterationCorrection.TabIndex = 3
        Me.IterationCorrection.Text = "0"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(109, 62)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(100, 23)
        Me.label2.TabIndex = 33
        Me.label2.Text = "Iteration Correction"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.UseBPM)
        Me.groupBox1.Controls.Add(Me.radioButton1)
        Me.groupBox1.Location = New System.Drawing.Point(216, 12)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(119, 76)
        Me.groupBox1.TabIndex = 1
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Event Measurement"
        AddHandler Me.groupBox1.Enter, AddressOf Me.GroupBox1Enter
        '
        'UseBPM
        '
        Me.UseBPM.Location = New System.Drawing.Point(6, 37)
        Me.UseBPM.Name = "UseBPM"
        Me.UseBPM.Size = New System.Drawing.Size(104, 24)
        Me.UseBPM.TabIndex = 6
        Me.UseBPM.TabStop = True
        Me.UseBPM.Text = "UseBPM"
        Me.UseBPM.UseVisualStyleBackColor = True
        AddHandler Me.UseBPM.CheckedChanged, AddressOf Me.UseBPMCheckedChanged
        '
        'radioButton1
        '
        Me.radioButton1.Location = New System.Drawing.Point(6, 17)
        Me.radioButton1.Name = "radioButton1"
        Me.radioButton1.Size = New System.Drawing.Size(104, 24)
        Me.radioButton1.TabIndex = 5
        Me.radioButton1.TabStop = True
        Me.radioButton1.Text = "UseTicks"
        Me.radioButton1.UseVisualStyleBackColor = True
        '
        'bpm
        '
        Me.bpm.Location = New System.Drawing.Point(4, 89)
        Me.bpm.Name = "bpm"
        Me.bpm.Size = New System.Drawing.Size(100, 20)
        Me.bpm.TabIndex = 4
        Me.bpm.Text = "100"
        AddHandler Me.bpm.TextChanged, AddressOf Me.BpmTextChanged
        AddHandler Me.bpm.Leave, AddressOf Me.BpmLeave
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(109, 89)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(100, 23)
        Me.label4.TabIndex = 36
        Me.label4.Text = "BPM"
        '
        'tickFrequency
        '
        Me.tickFrequency.Location = New System.Drawing.Point(4, 116)
        Me.tickFrequency.Name = "tickFrequency"
        Me.tickFrequency.Size = New System.Drawing.Size(100, 20)
        Me.tickFrequency.TabIndex = 5
        Me.tickFrequency.Text = "50"
        AddHandler Me.tickFrequency.Leave, AddressOf Me.TickFrequencyLeave
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(109, 119)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(118, 23)
        Me.label5.TabIndex = 38
        Me.label5.Text = "Tick Frequency (ms)"
        '
        'ReversePattern
        '
        Me.ReversePattern.Location = New System.Drawing.Point(216, 92)
        Me.ReversePattern.Name = "ReversePattern"
        Me.ReversePattern.Size = New System.Drawing.Size(104, 24)
        Me.ReversePattern.TabIndex = 7
        Me.ReversePattern.Text = "ReversePattern"
        Me.ReversePattern.UseVisualStyleBackColor = True
        '
        'InvertOnOff
        '
        Me.InvertOnOff.Location = New System.Drawing.Point(216, 111)
        Me.InvertOnOff.Name = "InvertOnOff"
        Me.InvertOnOff.Size = New System.Drawing.Size(104, 24)
        Me.InvertOnOff.TabIndex = 8
        Me.InvertOnOff.Text = "Invert On/Off"
        Me.InvertOnOff.UseVisualStyleBackColor = True
        '
        'OnValue
        '
        Me.OnValue.Location = New System.Drawing.Point(380, 388)
        Me.OnValue.Name = "OnValue"
        Me.OnValue.Size = New System.Drawing.Size(57, 20)
        Me.OnValue.TabIndex = 13
        Me.OnValue.Text = "255"
        AddHandler Me.OnValue.Leave, AddressOf Me.OnValueTextChanged
        '
        'OffValue
        '
        Me.OffValue.Location = New System.Drawing.Point(379, 418)
        Me.OffValue.Name = "OffValue"
        Me.OffValue.Size = New System.Drawing.Size(57, 20)
        Me.OffValue.TabIndex = 14
        Me.OffValue.Text = "0"
        AddHandler Me.OffValue.TextChanged, AddressOf Me.OffValueTextChanged
        AddHandler Me.OffValue.Leave, AddressOf Me.OffValueTextChanged
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(443, 391)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(100, 23)
        Me.label7.TabIndex = 43
        Me.label7.Text = "On Value"
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(443, 418)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(87, 23)
        Me.label8.TabIndex = 44
        Me.label8.Text = "Off Value"
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(443, 13)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(75, 23)
        Me.button2.TabIndex = 45
        Me.button2.Text = "ABOUT"
        Me.button2.UseVisualStyleBackColor = True
        AddHandler Me.button2.Click, AddressOf Me.Button2Click
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(25, 454)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(464, 15)
        Me.label9.TabIndex = 46
        Me.label9.Text = "MegaTreeMaker <c>2009 Ixmelix Bravedex <mtmaker@megatree.example>"
        AddHandler Me.label9.Click, AddressOf Me.Label9Click
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(25, 469)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(493, 19)
        Me.label10.TabIndex = 47
        Me.label10.Text = "Thanks to lightpatterns.example for providing the patterns and descriptions which motiv" & _
            "ated this application."
        AddHandler Me.label10.Click, AddressOf Me.Label10Click
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(25, 492)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(451, 23)
        Me.label11.TabIndex = 48
        Me.label11.Text = "Free for non-commercial use.  Version:  Beta 3.1.  Check blog.megatree.example for " & _
            "newer releases"
        AddHandler Me.label11.Click, AddressOf Me.Label11Click
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.ChannelsDetected)
        Me.groupBox2.Location = New System.Drawing.Point(356, 42)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(162, 93)
        Me.groupBox2.TabIndex = 49
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Channels Detected in Config"
        '
        'ChannelsDetected
        '
        Me.ChannelsDetected.FormattingEnabled = True
        Me.ChannelsDetected.Location = New System.Drawing.Point(7, 20)
        Me.ChannelsDetected.Name = "ChannelsDetected"
        Me.ChannelsDetected.Size = New System.Drawing.Size(149, 56)
        Me.ChannelsDetected.TabIndex = 0
        AddHandler Me.ChannelsDetected.SelectedIndexChanged, AddressOf Me.ChannelsDetectedSelectedIndexChanged
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 525)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.label11)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.OffValue)
        Me.Controls.Add(Me.OnValue)
        Me.Controls.Add(Me.InvertOnOff)
        Me.Controls.Add(Me.ReversePattern)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.tickFrequency)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.bpm)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.IterationCorrection)
        Me.Controls.Add(Me.StepNumber)
        Me.Controls.Add(Me.pictureBox1)
        Me.Controls.Add(Me.PatternDescription)
        Me.Controls.Add(Me.PatternSelect)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.OverRideFade)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.OverRideHold)
        Me.Controls.Add(Me.BeatInterval)
        Me.Controls.Add(Me.TimeSize)
        Me.Controls.Add(Me.iterations)
        Me.Name = "MainForm"
        Me.Text = "MegaTree Maker"
        AddHandler Load, AddressOf Me.MainFormLoad
        AddHandler Paint, AddressOf Me.MainFormPaint
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private ChannelsDetected As System.Windows.Forms.ListBox
    Private iterations As System.Windows.Forms.TextBox
    Private groupBox2 As System.Windows.Forms.GroupBox
    Private label11 As System.Windows.Forms.Label
    Private label10 As System.Windows.Forms.Label
    Private label9 As System.Windows.Forms.Label
    Private button2 As System.Windows.Forms.Button
    Private label8 As System.Windows.Forms.Label
    Private label7 As System.Windows.Forms.Label
    Private OffValue As System.Windows.Forms.TextBox
    Private OnValue As System.Windows.Forms.TextBox
    Private InvertOnOff As System.Windows.Forms.CheckBox
    Private ReversePattern As System.Windows.Forms.CheckBox
    Private label5 As System.Windows.Forms.Label
    Private tickFrequency As System.Windows.Forms.TextBox
    Private bpm As System.Windows.Forms.TextBox
    Private UseBPM As System.Windows.Forms.RadioButton
    Private label4 As System.Windows.Forms.Label
    Private radioButton1 As System.Windows.Forms.RadioButton
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private label2 As System.Windows.Forms.Label
    Private IterationCorrection As System.Windows.Forms.TextBox
    Private StepNumber As System.Windows.Forms.TextBox
    Private timer1 As System.Windows.Forms.Timer
    Private pictureBox1 As System.Windows.Forms.PictureBox
    Private OverRideHold As System.Windows.Forms.TextBox
    Private OverRideFade As System.Windows.Forms.TextBox
    Private PatternDescription As System.Windows.Forms.TextBox
    Private PatternSelect As System.Windows.Forms.ListBox
    Private toolTip1 As System.Windows.Forms.ToolTip
    Private label6 As System.Windows.Forms.Label
    Private button1 As System.Windows.Forms.Button
    Private TimeSize As System.Windows.Forms.Label
    Private BeatInterval As System.Windows.Forms.TextBox
    Private label3 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label



End Class
