<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTextProblem
	Inherits System.Windows.Forms.Form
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
	Public WithEvents txtPid As System.Windows.Forms.TextBox
	Public WithEvents txtDesignation As System.Windows.Forms.TextBox
	Public WithEvents btnExit As System.Windows.Forms.Button
	Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents lblPid As System.Windows.Forms.Label
	Public WithEvents lblName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgTextProblem))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPid = New System.Windows.Forms.TextBox()
        Me.txtDesignation = New System.Windows.Forms.TextBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtHistory = New System.Windows.Forms.TextBox()
        Me.txtMonCOP = New System.Windows.Forms.TextBox()
        Me.txtDtSet = New System.Windows.Forms.TextBox()
        Me.cboRecAgcy = New System.Windows.Forms.ComboBox()
        Me.lblPid = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.chkDtSet = New System.Windows.Forms.CheckBox()
        Me.gbxDtSet = New System.Windows.Forms.GroupBox()
        Me.lblAgcy = New System.Windows.Forms.Label()
        Me.lblBy = New System.Windows.Forms.Label()
        Me.lblDtSet = New System.Windows.Forms.Label()
        Me.gbxDtSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPid
        '
        Me.txtPid.AcceptsReturn = True
        Me.txtPid.BackColor = System.Drawing.SystemColors.Window
        Me.txtPid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPid.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPid.Location = New System.Drawing.Point(75, 12)
        Me.txtPid.MaxLength = 0
        Me.txtPid.Name = "txtPid"
        Me.txtPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPid.Size = New System.Drawing.Size(74, 26)
        Me.txtPid.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPid, "Point identy number")
        '
        'txtDesignation
        '
        Me.txtDesignation.AcceptsReturn = True
        Me.txtDesignation.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtDesignation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesignation.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesignation.Location = New System.Drawing.Point(263, 12)
        Me.txtDesignation.MaxLength = 0
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.ReadOnly = True
        Me.txtDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesignation.Size = New System.Drawing.Size(334, 26)
        Me.txtDesignation.TabIndex = 1
        Me.txtDesignation.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDesignation, "Name of mark")
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Location = New System.Drawing.Point(436, 535)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(81, 25)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.btnExit, "Close window and submit saved data to NGS")
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(278, 535)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(81, 25)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save data for submission to NGS")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtHistory
        '
        Me.txtHistory.AcceptsReturn = True
        Me.txtHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHistory.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtHistory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHistory.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHistory.Location = New System.Drawing.Point(15, 44)
        Me.txtHistory.MaxLength = 0
        Me.txtHistory.Multiline = True
        Me.txtHistory.Name = "txtHistory"
        Me.txtHistory.ReadOnly = True
        Me.txtHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHistory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistory.Size = New System.Drawing.Size(767, 353)
        Me.txtHistory.TabIndex = 32
        Me.txtHistory.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtHistory, "Name of mark")
        '
        'txtMonCOP
        '
        Me.txtMonCOP.AcceptsReturn = True
        Me.txtMonCOP.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonCOP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMonCOP.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMonCOP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMonCOP.Location = New System.Drawing.Point(360, 19)
        Me.txtMonCOP.MaxLength = 0
        Me.txtMonCOP.Name = "txtMonCOP"
        Me.txtMonCOP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonCOP.Size = New System.Drawing.Size(50, 26)
        Me.txtMonCOP.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.txtMonCOP, "Party Chief Initials")
        '
        'txtDtSet
        '
        Me.txtDtSet.AcceptsReturn = True
        Me.txtDtSet.BackColor = System.Drawing.SystemColors.Window
        Me.txtDtSet.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDtSet.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtSet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDtSet.Location = New System.Drawing.Point(120, 19)
        Me.txtDtSet.MaxLength = 0
        Me.txtDtSet.Name = "txtDtSet"
        Me.txtDtSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDtSet.Size = New System.Drawing.Size(116, 26)
        Me.txtDtSet.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.txtDtSet, "YYYYMMDD")
        '
        'cboRecAgcy
        '
        Me.cboRecAgcy.BackColor = System.Drawing.SystemColors.Window
        Me.cboRecAgcy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRecAgcy.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRecAgcy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRecAgcy.Location = New System.Drawing.Point(559, 17)
        Me.cboRecAgcy.Name = "cboRecAgcy"
        Me.cboRecAgcy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRecAgcy.Size = New System.Drawing.Size(97, 28)
        Me.cboRecAgcy.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.cboRecAgcy, "Agency Symbol")
        '
        'lblPid
        '
        Me.lblPid.BackColor = System.Drawing.Color.Transparent
        Me.lblPid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPid.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPid.Location = New System.Drawing.Point(12, 15)
        Me.lblPid.Name = "lblPid"
        Me.lblPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPid.Size = New System.Drawing.Size(45, 17)
        Me.lblPid.TabIndex = 13
        Me.lblPid.Text = "PID:"
        Me.lblPid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(195, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(62, 25)
        Me.lblName.TabIndex = 10
        Me.lblName.Text = "Desig:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk1
        '
        Me.chk1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk1.AutoSize = True
        Me.chk1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk1.Location = New System.Drawing.Point(68, 413)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(176, 22)
        Me.chk1.TabIndex = 25
        Me.chk1.Text = "Contains HH Position"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk2.AutoSize = True
        Me.chk2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk2.Location = New System.Drawing.Point(263, 413)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(158, 22)
        Me.chk2.TabIndex = 26
        Me.chk2.Text = "Misspelled word(s)"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk3.AutoSize = True
        Me.chk3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk3.Location = New System.Drawing.Point(448, 413)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(130, 22)
        Me.chk3.TabIndex = 27
        Me.chk3.Text = "Duplicated text"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk4.AutoSize = True
        Me.chk4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk4.Location = New System.Drawing.Point(609, 413)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(123, 22)
        Me.chk4.TabIndex = 28
        Me.chk4.Text = "Bad grammer"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk5.AutoSize = True
        Me.chk5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk5.Location = New System.Drawing.Point(68, 441)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(152, 22)
        Me.chk5.TabIndex = 29
        Me.chk5.Text = "Illeagal characters"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk6.AutoSize = True
        Me.chk6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk6.Location = New System.Drawing.Point(263, 441)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(171, 22)
        Me.chk6.TabIndex = 30
        Me.chk6.Text = "Paragraphs/Spacing"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk7.AutoSize = True
        Me.chk7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk7.Location = New System.Drawing.Point(609, 441)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(65, 22)
        Me.chk7.TabIndex = 31
        Me.chk7.Text = "Other"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chkDtSet
        '
        Me.chkDtSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDtSet.AutoSize = True
        Me.chkDtSet.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDtSet.Location = New System.Drawing.Point(448, 441)
        Me.chkDtSet.Name = "chkDtSet"
        Me.chkDtSet.Size = New System.Drawing.Size(114, 22)
        Me.chkDtSet.TabIndex = 33
        Me.chkDtSet.Text = "Date Mk Set"
        Me.chkDtSet.UseVisualStyleBackColor = True
        '
        'gbxDtSet
        '
        Me.gbxDtSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxDtSet.Controls.Add(Me.cboRecAgcy)
        Me.gbxDtSet.Controls.Add(Me.lblAgcy)
        Me.gbxDtSet.Controls.Add(Me.lblBy)
        Me.gbxDtSet.Controls.Add(Me.txtMonCOP)
        Me.gbxDtSet.Controls.Add(Me.txtDtSet)
        Me.gbxDtSet.Controls.Add(Me.lblDtSet)
        Me.gbxDtSet.Location = New System.Drawing.Point(46, 469)
        Me.gbxDtSet.Name = "gbxDtSet"
        Me.gbxDtSet.Size = New System.Drawing.Size(707, 56)
        Me.gbxDtSet.TabIndex = 38
        Me.gbxDtSet.TabStop = False
        '
        'lblAgcy
        '
        Me.lblAgcy.BackColor = System.Drawing.Color.Transparent
        Me.lblAgcy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgcy.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgcy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAgcy.Location = New System.Drawing.Point(466, 22)
        Me.lblAgcy.Name = "lblAgcy"
        Me.lblAgcy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgcy.Size = New System.Drawing.Size(85, 23)
        Me.lblAgcy.TabIndex = 42
        Me.lblAgcy.Text = "Agency:"
        Me.lblAgcy.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBy
        '
        Me.lblBy.BackColor = System.Drawing.Color.Transparent
        Me.lblBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBy.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBy.Location = New System.Drawing.Point(296, 22)
        Me.lblBy.Name = "lblBy"
        Me.lblBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBy.Size = New System.Drawing.Size(55, 17)
        Me.lblBy.TabIndex = 41
        Me.lblBy.Text = "C.O.P.:"
        Me.lblBy.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDtSet
        '
        Me.lblDtSet.BackColor = System.Drawing.Color.Transparent
        Me.lblDtSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtSet.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtSet.Location = New System.Drawing.Point(16, 22)
        Me.lblDtSet.Name = "lblDtSet"
        Me.lblDtSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtSet.Size = New System.Drawing.Size(94, 17)
        Me.lblDtSet.TabIndex = 39
        Me.lblDtSet.Text = "Date Set:"
        Me.lblDtSet.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dlgTextProblem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.gbxDtSet)
        Me.Controls.Add(Me.chkDtSet)
        Me.Controls.Add(Me.txtHistory)
        Me.Controls.Add(Me.chk7)
        Me.Controls.Add(Me.chk6)
        Me.Controls.Add(Me.chk5)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.txtPid)
        Me.Controls.Add(Me.txtDesignation)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblPid)
        Me.Controls.Add(Me.lblName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTextProblem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Submit Text Problem"
        Me.gbxDtSet.ResumeLayout(False)
        Me.gbxDtSet.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Public WithEvents txtHistory As System.Windows.Forms.TextBox
    Friend WithEvents chkDtSet As System.Windows.Forms.CheckBox
    Friend WithEvents gbxDtSet As System.Windows.Forms.GroupBox
    Public WithEvents lblBy As System.Windows.Forms.Label
    Public WithEvents txtMonCOP As System.Windows.Forms.TextBox
	Public WithEvents txtDtSet As System.Windows.Forms.TextBox
    Public WithEvents lblDtSet As System.Windows.Forms.Label
    Public WithEvents lblAgcy As System.Windows.Forms.Label
    Public WithEvents cboRecAgcy As System.Windows.Forms.ComboBox
#End Region 
End Class
