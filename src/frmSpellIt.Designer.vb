<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpellIt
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
	Public WithEvents cmdFormat As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents rtfSpell As System.Windows.Forms.RichTextBox
	Public WithEvents cmdChange As System.Windows.Forms.Button
	Public WithEvents cmdIgnore As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents txtSpell As System.Windows.Forms.TextBox
	Public WithEvents lstCorrect As System.Windows.Forms.ListBox
	Public WithEvents lblSuggest As System.Windows.Forms.Label
	Public WithEvents lblChgTo As System.Windows.Forms.Label
	Public WithEvents lblNotInDict As System.Windows.Forms.Label
	Public WithEvents lblFind As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFormat = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.rtfSpell = New System.Windows.Forms.RichTextBox
        Me.cmdChange = New System.Windows.Forms.Button
        Me.cmdIgnore = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtSpell = New System.Windows.Forms.TextBox
        Me.lstCorrect = New System.Windows.Forms.ListBox
        Me.lblSuggest = New System.Windows.Forms.Label
        Me.lblChgTo = New System.Windows.Forms.Label
        Me.lblNotInDict = New System.Windows.Forms.Label
        Me.lblFind = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdFormat
        '
        Me.cmdFormat.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdFormat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFormat.Location = New System.Drawing.Point(41, 452)
        Me.cmdFormat.Name = "cmdFormat"
        Me.cmdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFormat.Size = New System.Drawing.Size(60, 25)
        Me.cmdFormat.TabIndex = 12
        Me.cmdFormat.Text = "&Format"
        Me.cmdFormat.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(340, 452)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(60, 25)
        Me.cmdAdd.TabIndex = 6
        Me.cmdAdd.Text = "&Add"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(140, 452)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(60, 25)
        Me.cmdStart.TabIndex = 4
        Me.cmdStart.Text = "&Start"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'rtfSpell
        '
        Me.rtfSpell.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfSpell.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfSpell.Location = New System.Drawing.Point(0, 0)
        Me.rtfSpell.Name = "rtfSpell"
        Me.rtfSpell.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfSpell.Size = New System.Drawing.Size(401, 445)
        Me.rtfSpell.TabIndex = 0
        Me.rtfSpell.Text = ""
        '
        'cmdChange
        '
        Me.cmdChange.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChange.Enabled = False
        Me.cmdChange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChange.Location = New System.Drawing.Point(240, 452)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChange.Size = New System.Drawing.Size(60, 25)
        Me.cmdChange.TabIndex = 5
        Me.cmdChange.Text = "&Change"
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'cmdIgnore
        '
        Me.cmdIgnore.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdIgnore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIgnore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIgnore.Enabled = False
        Me.cmdIgnore.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIgnore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIgnore.Location = New System.Drawing.Point(440, 452)
        Me.cmdIgnore.Name = "cmdIgnore"
        Me.cmdIgnore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIgnore.Size = New System.Drawing.Size(60, 25)
        Me.cmdIgnore.TabIndex = 7
        Me.cmdIgnore.Text = "&Ignore"
        Me.cmdIgnore.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(540, 452)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtSpell
        '
        Me.txtSpell.AcceptsReturn = True
        Me.txtSpell.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpell.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpell.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpell.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpell.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpell.Location = New System.Drawing.Point(408, 74)
        Me.txtSpell.MaxLength = 0
        Me.txtSpell.Name = "txtSpell"
        Me.txtSpell.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpell.Size = New System.Drawing.Size(225, 22)
        Me.txtSpell.TabIndex = 2
        '
        'lstCorrect
        '
        Me.lstCorrect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCorrect.BackColor = System.Drawing.SystemColors.Window
        Me.lstCorrect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCorrect.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCorrect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCorrect.IntegralHeight = False
        Me.lstCorrect.ItemHeight = 16
        Me.lstCorrect.Location = New System.Drawing.Point(408, 126)
        Me.lstCorrect.Name = "lstCorrect"
        Me.lstCorrect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCorrect.Size = New System.Drawing.Size(225, 319)
        Me.lstCorrect.TabIndex = 3
        '
        'lblSuggest
        '
        Me.lblSuggest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSuggest.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuggest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSuggest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuggest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSuggest.Location = New System.Drawing.Point(416, 106)
        Me.lblSuggest.Name = "lblSuggest"
        Me.lblSuggest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSuggest.Size = New System.Drawing.Size(153, 17)
        Me.lblSuggest.TabIndex = 11
        Me.lblSuggest.Text = "Suggestions"
        '
        'lblChgTo
        '
        Me.lblChgTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChgTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblChgTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChgTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChgTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChgTo.Location = New System.Drawing.Point(416, 56)
        Me.lblChgTo.Name = "lblChgTo"
        Me.lblChgTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChgTo.Size = New System.Drawing.Size(153, 17)
        Me.lblChgTo.TabIndex = 10
        Me.lblChgTo.Text = "Change To"
        '
        'lblNotInDict
        '
        Me.lblNotInDict.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNotInDict.BackColor = System.Drawing.SystemColors.Control
        Me.lblNotInDict.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotInDict.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotInDict.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNotInDict.Location = New System.Drawing.Point(416, 6)
        Me.lblNotInDict.Name = "lblNotInDict"
        Me.lblNotInDict.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNotInDict.Size = New System.Drawing.Size(153, 17)
        Me.lblNotInDict.TabIndex = 8
        Me.lblNotInDict.Text = "Not In Dictionary"
        '
        'lblFind
        '
        Me.lblFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFind.BackColor = System.Drawing.SystemColors.Control
        Me.lblFind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind.Location = New System.Drawing.Point(408, 24)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind.Size = New System.Drawing.Size(225, 24)
        Me.lblFind.TabIndex = 1
        '
        'frmSpellIt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(640, 484)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdFormat)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.rtfSpell)
        Me.Controls.Add(Me.cmdChange)
        Me.Controls.Add(Me.cmdIgnore)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtSpell)
        Me.Controls.Add(Me.lstCorrect)
        Me.Controls.Add(Me.lblSuggest)
        Me.Controls.Add(Me.lblChgTo)
        Me.Controls.Add(Me.lblNotInDict)
        Me.Controls.Add(Me.lblFind)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSpellIt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Spell Check"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
