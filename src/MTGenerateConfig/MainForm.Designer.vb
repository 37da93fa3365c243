Partial Class MainForm
	Inherits System.Windows.Forms.Form

	#Region "System Code"
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Private components As System.ComponentModel.IContainer
	
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private Sub InitializeComponent()
		Me.GO = New System.Windows.Forms.Button
		Me.NumberWhite = New System.Windows.Forms.TextBox
		Me.NumberRed = New System.Windows.Forms.TextBox
		Me.NumberGreen = New System.Windows.Forms.TextBox
		Me.NumberBlue = New System.Windows.Forms.TextBox
		Me.NumberMulti = New System.Windows.Forms.TextBox
		Me.label1 = New System.Windows.Forms.Label
		Me.label2 = New System.Windows.Forms.Label
		Me.label3 = New System.Windows.Forms.Label
		Me.label4 = New System.Windows.Forms.Label
		Me.label5 = New System.Windows.Forms.Label
		Me.groupBox1 = New System.Windows.Forms.GroupBox
		Me.GroupColors = New System.Windows.Forms.RadioButton
		Me.InterleaveColors = New System.Windows.Forms.RadioButton
		Me.groupBox1.SuspendLayout
		Me.SuspendLayout
		'
		'GO
		'
		Me.GO.Location = New System.Drawing.Point(71, 298)
		Me.GO.Name = "GO"
		Me.GO.Size = New System.Drawing.Size(75, 23)
		Me.GO.TabIndex = 0
		Me.GO.Text = "GO"
		Me.GO.UseVisualStyleBackColor = true
		AddHandler Me.GO.Click, AddressOf Me.GOClick
		'
		'NumberWhite
		'
        Me.NumberWhite.Location = New System.Drawing.Point(26, 13)
		Me.NumberWhite.Name = "NumberWhite"
        Me.NumberWhite.Size = New System.Drawing.Size(100, 20)
		Me.NumberWhite.TabIndex = 1
		Me.NumberWhite.Text = "8"
		'
		'NumberRed
		'
		Me.NumberRed.Location = New System.Drawing.Point(26, 42)
		Me.NumberRed.Name = "NumberRed"
		Me.NumberRed.Size = New System.Drawing.Size(100, 20)
		Me.NumberRed.TabIndex = 2
		Me.NumberRed.Text = "8"
		'
		'NumberGreen
		'
		Me.NumberGreen.Location = New System.Drawing.Point(26, 69)
		Me.NumberGreen.Name = "NumberGreen"
		Me.NumberGreen.Size = New System.Drawing.Size(100, 20)
		Me.NumberGreen.TabIndex = 3
		Me.NumberGreen.Text = "8"
		'
		'NumberBlue
		'
		Me.NumberBlue.Location = New System.Drawing.Point(26, 96)
		Me.NumberBlue.Name = "NumberBlue"
		Me.NumberBlue.Size = New System.Drawing.Size(100, 20)
		Me.NumberBlue.TabIndex = 4
		Me.NumberBlue.Text = "0"
		'
		'NumberMulti
		'
		Me.NumberMulti.Location = New System.Drawing.Point(26, 122)
		Me.NumberMulti.Name = "NumberMulti"
		Me.NumberMulti.Size = New System.Drawing.Size(100, 20)
		Me.NumberMulti.TabIndex = 6
		Me.NumberMulti.Text = "0"
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(133, 13)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(135, 23)
		Me.label1.TabIndex = 7
		Me.label1.Text = "Number White Channels"
		'
		'label2
		'
		Me.label2.Location = New System.Drawing.Point(133, 42)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(135, 23)
		Me.label2.TabIndex = 8
		Me.label2.Text = "Number Red Channels"
		'
		'label3
		'
		Me.label3.Location = New System.Drawing.Point(133, 69)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(135, 23)
		Me.label3.TabIndex = 9
		Me.label3.Text = "Number Green Channels"
		'
		'label4
		'
		Me.label4.Location = New System.Drawing.Point(133, 96)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(135, 23)
		Me.label4.TabIndex = 10
		Me.label4.Text = "Number Blue Channels"
		'
		'label5
		'
		Me.label5.Location = New System.Drawing.Point(133, 122)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(135, 23)
		Me.label5.TabIndex = 11
		Me.label5.Text = "Number Multi Channels"
		'
		'groupBox1
		'
		Me.groupBox1.Controls.Add(Me.InterleaveColors)
		Me.groupBox1.Controls.Add(Me.GroupColors)
		Me.groupBox1.Location = New System.Drawing.Point(26, 166)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(200, 100)
		Me.groupBox1.TabIndex = 12
		Me.groupBox1.TabStop = false
		Me.groupBox1.Text = "Output Channel Order"
		'
		'GroupColors
		'
		Me.GroupColors.Checked = true
		Me.GroupColors.Location = New System.Drawing.Point(29, 30)
		Me.GroupColors.Name = "GroupColors"
		Me.GroupColors.Size = New System.Drawing.Size(104, 24)
		Me.GroupColors.TabIndex = 0
		Me.GroupColors.TabStop = true
		Me.GroupColors.Text = "Group Colors"
		Me.GroupColors.UseVisualStyleBackColor = true
		'
		'InterleaveColors
		'
		Me.InterleaveColors.Location = New System.Drawing.Point(29, 60)
		Me.InterleaveColors.Name = "InterleaveColors"
		Me.InterleaveColors.Size = New System.Drawing.Size(104, 24)
		Me.InterleaveColors.TabIndex = 1
		Me.InterleaveColors.Text = "Interleave Colors"
		Me.InterleaveColors.UseVisualStyleBackColor = true
		'
		'MainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(326, 378)
		Me.Controls.Add(Me.groupBox1)
		Me.Controls.Add(Me.label5)
		Me.Controls.Add(Me.label4)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.NumberMulti)
		Me.Controls.Add(Me.NumberBlue)
		Me.Controls.Add(Me.NumberGreen)
		Me.Controls.Add(Me.NumberRed)
		Me.Controls.Add(Me.NumberWhite)
		Me.Controls.Add(Me.GO)
		Me.Name = "MainForm"
		Me.Text = "MTGenerateConfig"
		Me.groupBox1.ResumeLayout(false)
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
	#End Region

    Private GroupColors As System.Windows.Forms.RadioButton
    Private InterleaveColors As System.Windows.Forms.RadioButton
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private label5 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label
    Private NumberMulti As System.Windows.Forms.TextBox
    Private NumberBlue As System.Windows.Forms.TextBox
    Private NumberGreen As System.Windows.Forms.TextBox
    Private NumberRed As System.Windows.Forms.TextBox
    Private NumberWhite As System.Windows.Forms.TextBox
    Private GO As System.Windows.Forms.Button
End Class
