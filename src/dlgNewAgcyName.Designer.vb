<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgNewAgcyName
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
	Public WithEvents txtEmailAddress As System.Windows.Forms.TextBox
	Public WithEvents txtYourName As System.Windows.Forms.TextBox
	Public WithEvents cboAgcyType As System.Windows.Forms.ComboBox
	Public WithEvents txtAgcyName As System.Windows.Forms.TextBox
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents lblEmailAddress As System.Windows.Forms.Label
	Public WithEvents lblYourName As System.Windows.Forms.Label
	Public WithEvents lblAgencyType As System.Windows.Forms.Label
	Public WithEvents lblAgcyName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.txtYourName = New System.Windows.Forms.TextBox()
        Me.cboAgcyType = New System.Windows.Forms.ComboBox()
        Me.txtAgcyName = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.cboCounty = New System.Windows.Forms.ComboBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.lblYourName = New System.Windows.Forms.Label()
        Me.lblAgencyType = New System.Windows.Forms.Label()
        Me.lblAgcyName = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AcceptsReturn = True
        Me.txtEmailAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailAddress.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailAddress.Location = New System.Drawing.Point(128, 199)
        Me.txtEmailAddress.MaxLength = 0
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailAddress.Size = New System.Drawing.Size(329, 22)
        Me.txtEmailAddress.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtEmailAddress, "Your email address")
        '
        'txtYourName
        '
        Me.txtYourName.AcceptsReturn = True
        Me.txtYourName.BackColor = System.Drawing.SystemColors.Window
        Me.txtYourName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYourName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYourName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYourName.Location = New System.Drawing.Point(128, 167)
        Me.txtYourName.MaxLength = 0
        Me.txtYourName.Name = "txtYourName"
        Me.txtYourName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYourName.Size = New System.Drawing.Size(329, 22)
        Me.txtYourName.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtYourName, "First MI Last")
        '
        'cboAgcyType
        '
        Me.cboAgcyType.BackColor = System.Drawing.SystemColors.Window
        Me.cboAgcyType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAgcyType.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgcyType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAgcyType.Location = New System.Drawing.Point(128, 40)
        Me.cboAgcyType.Name = "cboAgcyType"
        Me.cboAgcyType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAgcyType.Size = New System.Drawing.Size(497, 24)
        Me.cboAgcyType.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboAgcyType, "Type of agency")
        '
        'txtAgcyName
        '
        Me.txtAgcyName.AcceptsReturn = True
        Me.txtAgcyName.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgcyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgcyName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgcyName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgcyName.Location = New System.Drawing.Point(128, 8)
        Me.txtAgcyName.MaxLength = 0
        Me.txtAgcyName.Name = "txtAgcyName"
        Me.txtAgcyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgcyName.Size = New System.Drawing.Size(497, 22)
        Me.txtAgcyName.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtAgcyName, "Full Name of Agency")
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(337, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(81, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close window")
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(225, 236)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 7
        Me.OKButton.Text = "Submit"
        Me.ToolTip1.SetToolTip(Me.OKButton, "Submit request to NGS")
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'cboCountry
        '
        Me.cboCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cboCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCountry.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.cboCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCountry.Location = New System.Drawing.Point(128, 71)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCountry.Size = New System.Drawing.Size(401, 26)
        Me.cboCountry.Sorted = True
        Me.cboCountry.TabIndex = 2
        Me.cboCountry.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.cboCountry, "State or territory")
        Me.cboCountry.Visible = False
        '
        'cboState
        '
        Me.cboState.BackColor = System.Drawing.SystemColors.Window
        Me.cboState.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboState.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboState.Location = New System.Drawing.Point(128, 103)
        Me.cboState.Name = "cboState"
        Me.cboState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboState.Size = New System.Drawing.Size(401, 26)
        Me.cboState.Sorted = True
        Me.cboState.TabIndex = 3
        Me.cboState.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.cboState, "State or territory")
        Me.cboState.Visible = False
        '
        'cboCounty
        '
        Me.cboCounty.BackColor = System.Drawing.SystemColors.Window
        Me.cboCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCounty.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.cboCounty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCounty.Location = New System.Drawing.Point(128, 135)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCounty.Size = New System.Drawing.Size(401, 26)
        Me.cboCounty.Sorted = True
        Me.cboCounty.TabIndex = 4
        Me.cboCounty.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.cboCounty, "County")
        Me.cboCounty.Visible = False
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblEmailAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmailAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmailAddress.Location = New System.Drawing.Point(16, 199)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmailAddress.Size = New System.Drawing.Size(105, 25)
        Me.lblEmailAddress.TabIndex = 9
        Me.lblEmailAddress.Text = "Email Address:"
        Me.lblEmailAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblYourName
        '
        Me.lblYourName.BackColor = System.Drawing.SystemColors.Control
        Me.lblYourName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblYourName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYourName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblYourName.Location = New System.Drawing.Point(16, 167)
        Me.lblYourName.Name = "lblYourName"
        Me.lblYourName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblYourName.Size = New System.Drawing.Size(105, 25)
        Me.lblYourName.TabIndex = 7
        Me.lblYourName.Text = "Your Name:"
        Me.lblYourName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAgencyType
        '
        Me.lblAgencyType.BackColor = System.Drawing.SystemColors.Control
        Me.lblAgencyType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgencyType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgencyType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAgencyType.Location = New System.Drawing.Point(16, 40)
        Me.lblAgencyType.Name = "lblAgencyType"
        Me.lblAgencyType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgencyType.Size = New System.Drawing.Size(105, 25)
        Me.lblAgencyType.TabIndex = 4
        Me.lblAgencyType.Text = "Type of Agency:"
        Me.lblAgencyType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAgcyName
        '
        Me.lblAgcyName.BackColor = System.Drawing.SystemColors.Control
        Me.lblAgcyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgcyName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgcyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAgcyName.Location = New System.Drawing.Point(16, 8)
        Me.lblAgcyName.Name = "lblAgcyName"
        Me.lblAgcyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgcyName.Size = New System.Drawing.Size(105, 25)
        Me.lblAgcyName.TabIndex = 3
        Me.lblAgcyName.Text = "Agency Name:"
        Me.lblAgcyName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCountry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountry.Location = New System.Drawing.Point(68, 76)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountry.Size = New System.Drawing.Size(53, 17)
        Me.lblCountry.TabIndex = 37
        Me.lblCountry.Tag = "0"
        Me.lblCountry.Text = "Country:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCountry.Visible = False
        '
        'Label1_0
        '
        Me.Label1_0.BackColor = System.Drawing.Color.Transparent
        Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_0.Location = New System.Drawing.Point(80, 111)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_0.Size = New System.Drawing.Size(41, 17)
        Me.Label1_0.TabIndex = 32
        Me.Label1_0.Tag = "0"
        Me.Label1_0.Text = "State:"
        Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_0.Visible = False
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.Color.Transparent
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(77, 143)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(44, 17)
        Me.Label1_1.TabIndex = 33
        Me.Label1_1.Tag = "1"
        Me.Label1_1.Text = "County:"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_1.Visible = False
        '
        'dlgNewAgcyName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(634, 269)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.cboCounty)
        Me.Controls.Add(Me.Label1_0)
        Me.Controls.Add(Me.Label1_1)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.txtYourName)
        Me.Controls.Add(Me.cboAgcyType)
        Me.Controls.Add(Me.txtAgcyName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.lblEmailAddress)
        Me.Controls.Add(Me.lblYourName)
        Me.Controls.Add(Me.lblAgencyType)
        Me.Controls.Add(Me.lblAgcyName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgNewAgcyName"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Submit Request for New Agency Symbol"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cboCountry As System.Windows.Forms.ComboBox
    Public WithEvents lblCountry As System.Windows.Forms.Label
    Public WithEvents cboState As System.Windows.Forms.ComboBox
    Public WithEvents cboCounty As System.Windows.Forms.ComboBox
    Public WithEvents Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label1_1 As System.Windows.Forms.Label
#End Region 
End Class
