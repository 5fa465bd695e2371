<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgBadPhoto
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdViewImg As System.Windows.Forms.Button
    Public WithEvents rb1 As System.Windows.Forms.RadioButton
    Public WithEvents rb2 As System.Windows.Forms.RadioButton
    Public WithEvents rb7 As System.Windows.Forms.RadioButton
    Public WithEvents rb4 As System.Windows.Forms.RadioButton
    Public WithEvents rb6 As System.Windows.Forms.RadioButton
    Public WithEvents rb3 As System.Windows.Forms.RadioButton
    Public WithEvents rb5 As System.Windows.Forms.RadioButton
    Public WithEvents lstChoices As System.Windows.Forms.ListBox
	Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents txtDesignation As System.Windows.Forms.TextBox
    Public WithEvents txtPid As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblName As System.Windows.Forms.Label
	Public WithEvents lblPid As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDesignation = New System.Windows.Forms.TextBox
        Me.txtPid = New System.Windows.Forms.TextBox
        Me.cmdViewImg = New System.Windows.Forms.Button
        Me.rb1 = New System.Windows.Forms.RadioButton
        Me.rb2 = New System.Windows.Forms.RadioButton
        Me.rb7 = New System.Windows.Forms.RadioButton
        Me.rb4 = New System.Windows.Forms.RadioButton
        Me.rb6 = New System.Windows.Forms.RadioButton
        Me.rb3 = New System.Windows.Forms.RadioButton
        Me.rb5 = New System.Windows.Forms.RadioButton
        Me.lstChoices = New System.Windows.Forms.ListBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblPid = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtDesignation
        '
        Me.txtDesignation.AcceptsReturn = True
        Me.txtDesignation.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtDesignation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesignation.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesignation.Location = New System.Drawing.Point(74, 38)
        Me.txtDesignation.MaxLength = 0
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.ReadOnly = True
        Me.txtDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesignation.Size = New System.Drawing.Size(473, 22)
        Me.txtDesignation.TabIndex = 1
        Me.txtDesignation.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDesignation, "Name of mark")
        '
        'txtPid
        '
        Me.txtPid.AcceptsReturn = True
        Me.txtPid.BackColor = System.Drawing.SystemColors.Window
        Me.txtPid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPid.Location = New System.Drawing.Point(74, 8)
        Me.txtPid.MaxLength = 0
        Me.txtPid.Name = "txtPid"
        Me.txtPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPid.Size = New System.Drawing.Size(65, 22)
        Me.txtPid.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPid, "Point identy number")
        '
        'cmdViewImg
        '
        Me.cmdViewImg.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewImg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewImg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewImg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewImg.Location = New System.Drawing.Point(168, 416)
        Me.cmdViewImg.Name = "cmdViewImg"
        Me.cmdViewImg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewImg.Size = New System.Drawing.Size(137, 29)
        Me.cmdViewImg.TabIndex = 3
        Me.cmdViewImg.Text = "View Image"
        Me.cmdViewImg.UseVisualStyleBackColor = False
        '
        'rb1
        '
        Me.rb1.BackColor = System.Drawing.SystemColors.Control
        Me.rb1.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb1.Location = New System.Drawing.Point(512, 160)
        Me.rb1.Name = "rb1"
        Me.rb1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb1.Size = New System.Drawing.Size(265, 25)
        Me.rb1.TabIndex = 4
        Me.rb1.TabStop = True
        Me.rb1.Text = "Caption not correct"
        Me.rb1.UseVisualStyleBackColor = False
        '
        'rb2
        '
        Me.rb2.BackColor = System.Drawing.SystemColors.Control
        Me.rb2.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb2.Location = New System.Drawing.Point(512, 192)
        Me.rb2.Name = "rb2"
        Me.rb2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb2.Size = New System.Drawing.Size(265, 25)
        Me.rb2.TabIndex = 5
        Me.rb2.TabStop = True
        Me.rb2.Text = "Contains inappropriate content"
        Me.rb2.UseVisualStyleBackColor = False
        '
        'rb7
        '
        Me.rb7.BackColor = System.Drawing.SystemColors.Control
        Me.rb7.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb7.Location = New System.Drawing.Point(512, 352)
        Me.rb7.Name = "rb7"
        Me.rb7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb7.Size = New System.Drawing.Size(265, 25)
        Me.rb7.TabIndex = 10
        Me.rb7.TabStop = True
        Me.rb7.Text = "Wrong size"
        Me.rb7.UseVisualStyleBackColor = False
        '
        'rb4
        '
        Me.rb4.BackColor = System.Drawing.SystemColors.Control
        Me.rb4.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb4.Location = New System.Drawing.Point(512, 256)
        Me.rb4.Name = "rb4"
        Me.rb4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb4.Size = New System.Drawing.Size(265, 25)
        Me.rb4.TabIndex = 7
        Me.rb4.TabStop = True
        Me.rb4.Text = "Not properly named"
        Me.rb4.UseVisualStyleBackColor = False
        '
        'rb6
        '
        Me.rb6.BackColor = System.Drawing.SystemColors.Control
        Me.rb6.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb6.Location = New System.Drawing.Point(512, 320)
        Me.rb6.Name = "rb6"
        Me.rb6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb6.Size = New System.Drawing.Size(265, 25)
        Me.rb6.TabIndex = 9
        Me.rb6.TabStop = True
        Me.rb6.Text = "Wrong point"
        Me.rb6.UseVisualStyleBackColor = False
        '
        'rb3
        '
        Me.rb3.BackColor = System.Drawing.SystemColors.Control
        Me.rb3.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb3.Location = New System.Drawing.Point(512, 224)
        Me.rb3.Name = "rb3"
        Me.rb3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb3.Size = New System.Drawing.Size(265, 25)
        Me.rb3.TabIndex = 6
        Me.rb3.TabStop = True
        Me.rb3.Text = "Duplicate"
        Me.rb3.UseVisualStyleBackColor = False
        '
        'rb5
        '
        Me.rb5.BackColor = System.Drawing.SystemColors.Control
        Me.rb5.Cursor = System.Windows.Forms.Cursors.Default
        Me.rb5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rb5.Location = New System.Drawing.Point(512, 288)
        Me.rb5.Name = "rb5"
        Me.rb5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rb5.Size = New System.Drawing.Size(265, 25)
        Me.rb5.TabIndex = 8
        Me.rb5.TabStop = True
        Me.rb5.Text = "Poor quality"
        Me.rb5.UseVisualStyleBackColor = False
        '
        'lstChoices
        '
        Me.lstChoices.BackColor = System.Drawing.SystemColors.Window
        Me.lstChoices.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstChoices.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstChoices.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstChoices.ItemHeight = 18
        Me.lstChoices.Location = New System.Drawing.Point(8, 104)
        Me.lstChoices.Name = "lstChoices"
        Me.lstChoices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstChoices.Size = New System.Drawing.Size(489, 292)
        Me.lstChoices.TabIndex = 2
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(528, 416)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 29)
        Me.OKButton.TabIndex = 11
        Me.OKButton.Text = "Submit"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(624, 416)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 29)
        Me.CancelButton_Renamed.TabIndex = 12
        Me.CancelButton_Renamed.Text = "E&xit"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(503, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(273, 25)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Please select type of problem:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(433, 25)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Please select photo with problem:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(0, 40)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(68, 25)
        Me.lblName.TabIndex = 14
        Me.lblName.Text = "Desig:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPid
        '
        Me.lblPid.BackColor = System.Drawing.Color.Transparent
        Me.lblPid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPid.Location = New System.Drawing.Point(16, 8)
        Me.lblPid.Name = "lblPid"
        Me.lblPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPid.Size = New System.Drawing.Size(52, 17)
        Me.lblPid.TabIndex = 13
        Me.lblPid.Text = "PID:"
        Me.lblPid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dlgBadPhoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(785, 457)
        Me.Controls.Add(Me.cmdViewImg)
        Me.Controls.Add(Me.rb1)
        Me.Controls.Add(Me.rb2)
        Me.Controls.Add(Me.rb7)
        Me.Controls.Add(Me.rb4)
        Me.Controls.Add(Me.rb6)
        Me.Controls.Add(Me.rb3)
        Me.Controls.Add(Me.rb5)
        Me.Controls.Add(Me.lstChoices)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.txtDesignation)
        Me.Controls.Add(Me.txtPid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblPid)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgBadPhoto"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Photograph Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
