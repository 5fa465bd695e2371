<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCDT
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
	Public WithEvents cboDelimChar As System.Windows.Forms.ComboBox
    Public WithEvents chkItem_3 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_9 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_27 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_4 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_38 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_26 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_33 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_32 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_30 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_21 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_24 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_12 As System.Windows.Forms.CheckBox
    Public WithEvents optBoth As System.Windows.Forms.RadioButton
    Public WithEvents cmdChkNone As System.Windows.Forms.Button
    Public WithEvents cmdChkAll As System.Windows.Forms.Button
    Public WithEvents chkItem_49 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_50 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_48 As System.Windows.Forms.CheckBox
    Public WithEvents fraSuper As System.Windows.Forms.GroupBox
    Public WithEvents chkItem_36 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_35 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_34 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_31 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_29 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_28 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_39 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_37 As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOkay As System.Windows.Forms.Button
    Public WithEvents OptVert As System.Windows.Forms.RadioButton
    Public WithEvents OptHoriz As System.Windows.Forms.RadioButton
    Public WithEvents chkItem_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_46 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_47 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_45 As System.Windows.Forms.CheckBox
    Public WithEvents cboUTMZone As System.Windows.Forms.ComboBox
    Public WithEvents lblUTMZone As System.Windows.Forms.Label
    Public WithEvents fraUTM As System.Windows.Forms.GroupBox
    Public WithEvents chkItem_40 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_42 As System.Windows.Forms.CheckBox
    Public WithEvents optIFt As System.Windows.Forms.RadioButton
    Public WithEvents optMeters As System.Windows.Forms.RadioButton
    Public WithEvents optUSFt As System.Windows.Forms.RadioButton
    Public WithEvents cboSPCZone As System.Windows.Forms.ComboBox
    Public WithEvents chkItem_43 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_41 As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents fraSPC As System.Windows.Forms.GroupBox
    Public WithEvents chkItem_44 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_15 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_25 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_23 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_22 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_20 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_5 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_6 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_11 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_14 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_7 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_13 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_8 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_10 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_17 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_18 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_19 As System.Windows.Forms.CheckBox
    Public WithEvents chkItem_16 As System.Windows.Forms.CheckBox
    Public WithEvents lblDelimChar As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkItem_28 = New System.Windows.Forms.CheckBox()
		Me.cboDelimChar = New System.Windows.Forms.ComboBox()
		Me.chkItem_3 = New System.Windows.Forms.CheckBox()
		Me.chkItem_0 = New System.Windows.Forms.CheckBox()
		Me.chkItem_9 = New System.Windows.Forms.CheckBox()
		Me.chkItem_27 = New System.Windows.Forms.CheckBox()
		Me.chkItem_2 = New System.Windows.Forms.CheckBox()
		Me.chkItem_4 = New System.Windows.Forms.CheckBox()
		Me.chkItem_38 = New System.Windows.Forms.CheckBox()
		Me.chkItem_26 = New System.Windows.Forms.CheckBox()
		Me.chkItem_33 = New System.Windows.Forms.CheckBox()
		Me.chkItem_32 = New System.Windows.Forms.CheckBox()
		Me.chkItem_30 = New System.Windows.Forms.CheckBox()
		Me.chkItem_21 = New System.Windows.Forms.CheckBox()
		Me.chkItem_24 = New System.Windows.Forms.CheckBox()
		Me.chkItem_12 = New System.Windows.Forms.CheckBox()
		Me.optBoth = New System.Windows.Forms.RadioButton()
		Me.cmdChkNone = New System.Windows.Forms.Button()
		Me.cmdChkAll = New System.Windows.Forms.Button()
		Me.fraSuper = New System.Windows.Forms.GroupBox()
		Me.chkItem_49 = New System.Windows.Forms.CheckBox()
		Me.chkItem_50 = New System.Windows.Forms.CheckBox()
		Me.chkItem_48 = New System.Windows.Forms.CheckBox()
		Me.chkItem_36 = New System.Windows.Forms.CheckBox()
		Me.chkItem_35 = New System.Windows.Forms.CheckBox()
		Me.chkItem_34 = New System.Windows.Forms.CheckBox()
		Me.chkItem_31 = New System.Windows.Forms.CheckBox()
		Me.chkItem_29 = New System.Windows.Forms.CheckBox()
		Me.chkItem_39 = New System.Windows.Forms.CheckBox()
		Me.chkItem_37 = New System.Windows.Forms.CheckBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOkay = New System.Windows.Forms.Button()
		Me.OptVert = New System.Windows.Forms.RadioButton()
		Me.OptHoriz = New System.Windows.Forms.RadioButton()
		Me.chkItem_1 = New System.Windows.Forms.CheckBox()
		Me.fraUTM = New System.Windows.Forms.GroupBox()
		Me.chkItem_46 = New System.Windows.Forms.CheckBox()
		Me.chkItem_47 = New System.Windows.Forms.CheckBox()
		Me.chkItem_45 = New System.Windows.Forms.CheckBox()
		Me.cboUTMZone = New System.Windows.Forms.ComboBox()
		Me.lblUTMZone = New System.Windows.Forms.Label()
		Me.chkItem_40 = New System.Windows.Forms.CheckBox()
		Me.fraSPC = New System.Windows.Forms.GroupBox()
		Me.chkItem_42 = New System.Windows.Forms.CheckBox()
		Me.optIFt = New System.Windows.Forms.RadioButton()
		Me.optMeters = New System.Windows.Forms.RadioButton()
		Me.optUSFt = New System.Windows.Forms.RadioButton()
		Me.cboSPCZone = New System.Windows.Forms.ComboBox()
		Me.chkItem_43 = New System.Windows.Forms.CheckBox()
		Me.chkItem_41 = New System.Windows.Forms.CheckBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.chkItem_44 = New System.Windows.Forms.CheckBox()
		Me.chkItem_15 = New System.Windows.Forms.CheckBox()
		Me.chkItem_25 = New System.Windows.Forms.CheckBox()
		Me.chkItem_23 = New System.Windows.Forms.CheckBox()
		Me.chkItem_22 = New System.Windows.Forms.CheckBox()
		Me.chkItem_20 = New System.Windows.Forms.CheckBox()
		Me.chkItem_5 = New System.Windows.Forms.CheckBox()
		Me.chkItem_6 = New System.Windows.Forms.CheckBox()
		Me.chkItem_11 = New System.Windows.Forms.CheckBox()
		Me.chkItem_14 = New System.Windows.Forms.CheckBox()
		Me.chkItem_7 = New System.Windows.Forms.CheckBox()
		Me.chkItem_13 = New System.Windows.Forms.CheckBox()
		Me.chkItem_8 = New System.Windows.Forms.CheckBox()
		Me.chkItem_10 = New System.Windows.Forms.CheckBox()
		Me.chkItem_17 = New System.Windows.Forms.CheckBox()
		Me.chkItem_18 = New System.Windows.Forms.CheckBox()
		Me.chkItem_19 = New System.Windows.Forms.CheckBox()
		Me.chkItem_16 = New System.Windows.Forms.CheckBox()
		Me.lblDelimChar = New System.Windows.Forms.Label()
		Me.fraSuper.SuspendLayout()
		Me.fraUTM.SuspendLayout()
		Me.fraSPC.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkItem_28
		'
		Me.chkItem_28.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_28.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_28.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_28.Location = New System.Drawing.Point(168, 224)
		Me.chkItem_28.Name = "chkItem_28"
		Me.chkItem_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_28.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_28.TabIndex = 30
		Me.chkItem_28.Tag = "28"
		Me.chkItem_28.Text = "Marker Code"
		Me.ToolTip1.SetToolTip(Me.chkItem_28, "*80* & *86* records")
		Me.chkItem_28.UseVisualStyleBackColor = False
		'
		'cboDelimChar
		'
		Me.cboDelimChar.BackColor = System.Drawing.SystemColors.Window
		Me.cboDelimChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDelimChar.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDelimChar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDelimChar.Location = New System.Drawing.Point(352, 504)
		Me.cboDelimChar.Name = "cboDelimChar"
		Me.cboDelimChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDelimChar.Size = New System.Drawing.Size(49, 24)
		Me.cboDelimChar.TabIndex = 68
		'
		'chkItem_3
		'
		Me.chkItem_3.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_3.Location = New System.Drawing.Point(8, 152)
		Me.chkItem_3.Name = "chkItem_3"
		Me.chkItem_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_3.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_3.TabIndex = 5
		Me.chkItem_3.Tag = "3"
		Me.chkItem_3.Text = "HtMod"
		Me.chkItem_3.UseVisualStyleBackColor = False
		'
		'chkItem_0
		'
		Me.chkItem_0.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_0.Location = New System.Drawing.Point(8, 80)
		Me.chkItem_0.Name = "chkItem_0"
		Me.chkItem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_0.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_0.TabIndex = 67
		Me.chkItem_0.Tag = "0"
		Me.chkItem_0.Text = "CORS"
		Me.chkItem_0.UseVisualStyleBackColor = False
		'
		'chkItem_9
		'
		Me.chkItem_9.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_9.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_9.Location = New System.Drawing.Point(8, 296)
		Me.chkItem_9.Name = "chkItem_9"
		Me.chkItem_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_9.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_9.TabIndex = 11
		Me.chkItem_9.Tag = "9"
		Me.chkItem_9.Text = "Country"
		Me.chkItem_9.UseVisualStyleBackColor = False
		'
		'chkItem_27
		'
		Me.chkItem_27.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_27.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_27.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_27.Location = New System.Drawing.Point(168, 200)
		Me.chkItem_27.Name = "chkItem_27"
		Me.chkItem_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_27.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_27.TabIndex = 29
		Me.chkItem_27.Tag = "27"
		Me.chkItem_27.Text = "US National Grid"
		Me.chkItem_27.UseVisualStyleBackColor = False
		'
		'chkItem_2
		'
		Me.chkItem_2.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_2.Location = New System.Drawing.Point(8, 128)
		Me.chkItem_2.Name = "chkItem_2"
		Me.chkItem_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_2.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_2.TabIndex = 4
		Me.chkItem_2.Tag = "2"
		Me.chkItem_2.Text = "PACS/SACS"
		Me.chkItem_2.UseVisualStyleBackColor = False
		'
		'chkItem_4
		'
		Me.chkItem_4.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_4.Location = New System.Drawing.Point(8, 176)
		Me.chkItem_4.Name = "chkItem_4"
		Me.chkItem_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_4.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_4.TabIndex = 6
		Me.chkItem_4.Tag = "4"
		Me.chkItem_4.Text = "Tidal/Water Level"
		Me.chkItem_4.UseVisualStyleBackColor = False
		'
		'chkItem_38
		'
		Me.chkItem_38.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_38.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_38.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_38.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_38.Location = New System.Drawing.Point(168, 464)
		Me.chkItem_38.Name = "chkItem_38"
		Me.chkItem_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_38.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_38.TabIndex = 40
		Me.chkItem_38.Tag = "38"
		Me.chkItem_38.Text = "Recovery Agency"
		Me.chkItem_38.UseVisualStyleBackColor = False
		'
		'chkItem_26
		'
		Me.chkItem_26.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_26.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_26.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_26.Location = New System.Drawing.Point(168, 176)
		Me.chkItem_26.Name = "chkItem_26"
		Me.chkItem_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_26.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_26.TabIndex = 28
		Me.chkItem_26.Tag = "26"
		Me.chkItem_26.Text = "Photos"
		Me.chkItem_26.UseVisualStyleBackColor = False
		'
		'chkItem_33
		'
		Me.chkItem_33.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_33.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_33.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_33.Location = New System.Drawing.Point(168, 344)
		Me.chkItem_33.Name = "chkItem_33"
		Me.chkItem_33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_33.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_33.TabIndex = 35
		Me.chkItem_33.Tag = "33"
		Me.chkItem_33.Text = "Magnetic Code"
		Me.chkItem_33.UseVisualStyleBackColor = False
		'
		'chkItem_32
		'
		Me.chkItem_32.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_32.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_32.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_32.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_32.Location = New System.Drawing.Point(168, 320)
		Me.chkItem_32.Name = "chkItem_32"
		Me.chkItem_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_32.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_32.TabIndex = 34
		Me.chkItem_32.Tag = "32"
		Me.chkItem_32.Text = "Logo"
		Me.chkItem_32.UseVisualStyleBackColor = False
		'
		'chkItem_30
		'
		Me.chkItem_30.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_30.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_30.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_30.Location = New System.Drawing.Point(168, 272)
		Me.chkItem_30.Name = "chkItem_30"
		Me.chkItem_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_30.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_30.TabIndex = 32
		Me.chkItem_30.Tag = "30"
		Me.chkItem_30.Text = "Spec Setting"
		Me.chkItem_30.UseVisualStyleBackColor = False
		'
		'chkItem_21
		'
		Me.chkItem_21.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_21.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_21.Location = New System.Drawing.Point(168, 56)
		Me.chkItem_21.Name = "chkItem_21"
		Me.chkItem_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_21.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_21.TabIndex = 23
		Me.chkItem_21.Tag = "21"
		Me.chkItem_21.Text = "Observed Gravity (mgal)"
		Me.chkItem_21.UseVisualStyleBackColor = False
		'
		'chkItem_24
		'
		Me.chkItem_24.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_24.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_24.Location = New System.Drawing.Point(168, 128)
		Me.chkItem_24.Name = "chkItem_24"
		Me.chkItem_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_24.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_24.TabIndex = 26
		Me.chkItem_24.Tag = "24"
		Me.chkItem_24.Text = "Network Rel Accuracy"
		Me.chkItem_24.UseVisualStyleBackColor = False
		'
		'chkItem_12
		'
		Me.chkItem_12.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_12.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_12.Location = New System.Drawing.Point(8, 368)
		Me.chkItem_12.Name = "chkItem_12"
		Me.chkItem_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_12.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_12.TabIndex = 14
		Me.chkItem_12.Tag = "12"
		Me.chkItem_12.Text = "Lat / Lon Dec Degrees"
		Me.chkItem_12.UseVisualStyleBackColor = False
		'
		'optBoth
		'
		Me.optBoth.BackColor = System.Drawing.SystemColors.Control
		Me.optBoth.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBoth.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optBoth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoth.Location = New System.Drawing.Point(8, 56)
		Me.optBoth.Name = "optBoth"
		Me.optBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBoth.Size = New System.Drawing.Size(137, 17)
		Me.optBoth.TabIndex = 2
		Me.optBoth.TabStop = True
		Me.optBoth.Text = "All Control"
		Me.optBoth.UseVisualStyleBackColor = False
		'
		'cmdChkNone
		'
		Me.cmdChkNone.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChkNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChkNone.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChkNone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChkNone.Location = New System.Drawing.Point(208, 552)
		Me.cmdChkNone.Name = "cmdChkNone"
		Me.cmdChkNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChkNone.Size = New System.Drawing.Size(73, 33)
		Me.cmdChkNone.TabIndex = 62
		Me.cmdChkNone.Text = "Clear All"
		Me.cmdChkNone.UseVisualStyleBackColor = False
		'
		'cmdChkAll
		'
		Me.cmdChkAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChkAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChkAll.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChkAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChkAll.Location = New System.Drawing.Point(64, 552)
		Me.cmdChkAll.Name = "cmdChkAll"
		Me.cmdChkAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChkAll.Size = New System.Drawing.Size(73, 33)
		Me.cmdChkAll.TabIndex = 61
		Me.cmdChkAll.Text = "Check All"
		Me.cmdChkAll.UseVisualStyleBackColor = False
		'
		'fraSuper
		'
		Me.fraSuper.BackColor = System.Drawing.SystemColors.Control
		Me.fraSuper.Controls.Add(Me.chkItem_49)
		Me.fraSuper.Controls.Add(Me.chkItem_50)
		Me.fraSuper.Controls.Add(Me.chkItem_48)
		Me.fraSuper.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSuper.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSuper.Location = New System.Drawing.Point(352, 368)
		Me.fraSuper.Name = "fraSuper"
		Me.fraSuper.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSuper.Size = New System.Drawing.Size(265, 97)
		Me.fraSuper.TabIndex = 57
		Me.fraSuper.TabStop = False
		Me.fraSuper.Text = "Superseded Data"
		Me.fraSuper.Visible = False
		'
		'chkItem_49
		'
		Me.chkItem_49.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_49.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_49.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_49.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_49.Location = New System.Drawing.Point(16, 40)
		Me.chkItem_49.Name = "chkItem_49"
		Me.chkItem_49.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_49.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_49.TabIndex = 59
		Me.chkItem_49.Tag = "49"
		Me.chkItem_49.Text = "Elevation - NGVD 29 (M)"
		Me.chkItem_49.UseVisualStyleBackColor = False
		'
		'chkItem_50
		'
		Me.chkItem_50.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_50.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_50.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_50.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_50.Location = New System.Drawing.Point(16, 64)
		Me.chkItem_50.Name = "chkItem_50"
		Me.chkItem_50.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_50.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_50.TabIndex = 60
		Me.chkItem_50.Tag = "50"
		Me.chkItem_50.Text = "Elevation - NGVD 29 (Ft)"
		Me.chkItem_50.UseVisualStyleBackColor = False
		'
		'chkItem_48
		'
		Me.chkItem_48.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_48.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_48.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_48.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_48.Location = New System.Drawing.Point(16, 16)
		Me.chkItem_48.Name = "chkItem_48"
		Me.chkItem_48.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_48.Size = New System.Drawing.Size(121, 17)
		Me.chkItem_48.TabIndex = 58
		Me.chkItem_48.Tag = "48"
		Me.chkItem_48.Text = "Lat/Lon Nad 27"
		Me.chkItem_48.UseVisualStyleBackColor = False
		'
		'chkItem_36
		'
		Me.chkItem_36.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_36.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_36.Location = New System.Drawing.Point(168, 416)
		Me.chkItem_36.Name = "chkItem_36"
		Me.chkItem_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_36.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_36.TabIndex = 38
		Me.chkItem_36.Tag = "36"
		Me.chkItem_36.Text = "Date Last Recovered"
		Me.chkItem_36.UseVisualStyleBackColor = False
		'
		'chkItem_35
		'
		Me.chkItem_35.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_35.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_35.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_35.Location = New System.Drawing.Point(168, 392)
		Me.chkItem_35.Name = "chkItem_35"
		Me.chkItem_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_35.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_35.TabIndex = 37
		Me.chkItem_35.Tag = "35"
		Me.chkItem_35.Text = "Satellite Suitability"
		Me.chkItem_35.UseVisualStyleBackColor = False
		'
		'chkItem_34
		'
		Me.chkItem_34.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_34.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_34.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_34.Location = New System.Drawing.Point(168, 368)
		Me.chkItem_34.Name = "chkItem_34"
		Me.chkItem_34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_34.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_34.TabIndex = 36
		Me.chkItem_34.Tag = "34"
		Me.chkItem_34.Text = "Stability Code"
		Me.chkItem_34.UseVisualStyleBackColor = False
		'
		'chkItem_31
		'
		Me.chkItem_31.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_31.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_31.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_31.Location = New System.Drawing.Point(168, 296)
		Me.chkItem_31.Name = "chkItem_31"
		Me.chkItem_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_31.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_31.TabIndex = 33
		Me.chkItem_31.Tag = "31"
		Me.chkItem_31.Text = "Stamping"
		Me.chkItem_31.UseVisualStyleBackColor = False
		'
		'chkItem_29
		'
		Me.chkItem_29.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_29.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_29.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_29.Location = New System.Drawing.Point(168, 248)
		Me.chkItem_29.Name = "chkItem_29"
		Me.chkItem_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_29.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_29.TabIndex = 31
		Me.chkItem_29.Tag = "29"
		Me.chkItem_29.Text = "Setting Class"
		Me.chkItem_29.UseVisualStyleBackColor = False
		'
		'chkItem_39
		'
		Me.chkItem_39.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_39.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_39.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_39.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_39.Location = New System.Drawing.Point(168, 488)
		Me.chkItem_39.Name = "chkItem_39"
		Me.chkItem_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_39.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_39.TabIndex = 41
		Me.chkItem_39.Tag = "39"
		Me.chkItem_39.Text = "Descriptive Text"
		Me.chkItem_39.UseVisualStyleBackColor = False
		'
		'chkItem_37
		'
		Me.chkItem_37.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_37.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_37.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_37.Location = New System.Drawing.Point(168, 440)
		Me.chkItem_37.Name = "chkItem_37"
		Me.chkItem_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_37.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_37.TabIndex = 39
		Me.chkItem_37.Tag = "37"
		Me.chkItem_37.Text = "Condition"
		Me.chkItem_37.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(488, 552)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 33)
		Me.cmdCancel.TabIndex = 64
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOkay
		'
		Me.cmdOkay.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOkay.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOkay.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOkay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOkay.Location = New System.Drawing.Point(352, 552)
		Me.cmdOkay.Name = "cmdOkay"
		Me.cmdOkay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOkay.Size = New System.Drawing.Size(73, 33)
		Me.cmdOkay.TabIndex = 63
		Me.cmdOkay.Text = "O&kay"
		Me.cmdOkay.UseVisualStyleBackColor = False
		'
		'OptVert
		'
		Me.OptVert.BackColor = System.Drawing.SystemColors.Control
		Me.OptVert.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptVert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptVert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptVert.Location = New System.Drawing.Point(8, 32)
		Me.OptVert.Name = "OptVert"
		Me.OptVert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptVert.Size = New System.Drawing.Size(137, 17)
		Me.OptVert.TabIndex = 1
		Me.OptVert.TabStop = True
		Me.OptVert.Text = "Vertical Control Only"
		Me.OptVert.UseVisualStyleBackColor = False
		'
		'OptHoriz
		'
		Me.OptHoriz.BackColor = System.Drawing.SystemColors.Control
		Me.OptHoriz.Checked = True
		Me.OptHoriz.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptHoriz.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptHoriz.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptHoriz.Location = New System.Drawing.Point(8, 8)
		Me.OptHoriz.Name = "OptHoriz"
		Me.OptHoriz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptHoriz.Size = New System.Drawing.Size(145, 17)
		Me.OptHoriz.TabIndex = 0
		Me.OptHoriz.TabStop = True
		Me.OptHoriz.Text = "Horizontal Control Only"
		Me.OptHoriz.UseVisualStyleBackColor = False
		'
		'chkItem_1
		'
		Me.chkItem_1.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_1.Location = New System.Drawing.Point(8, 104)
		Me.chkItem_1.Name = "chkItem_1"
		Me.chkItem_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_1.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_1.TabIndex = 3
		Me.chkItem_1.Tag = "1"
		Me.chkItem_1.Text = "FBN/CBN"
		Me.chkItem_1.UseVisualStyleBackColor = False
		'
		'fraUTM
		'
		Me.fraUTM.BackColor = System.Drawing.SystemColors.Control
		Me.fraUTM.Controls.Add(Me.chkItem_46)
		Me.fraUTM.Controls.Add(Me.chkItem_47)
		Me.fraUTM.Controls.Add(Me.chkItem_45)
		Me.fraUTM.Controls.Add(Me.cboUTMZone)
		Me.fraUTM.Controls.Add(Me.lblUTMZone)
		Me.fraUTM.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraUTM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUTM.Location = New System.Drawing.Point(352, 224)
		Me.fraUTM.Name = "fraUTM"
		Me.fraUTM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUTM.Size = New System.Drawing.Size(265, 105)
		Me.fraUTM.TabIndex = 52
		Me.fraUTM.TabStop = False
		Me.fraUTM.Text = "Universal Transverse Mercator Coordinates"
		'
		'chkItem_46
		'
		Me.chkItem_46.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_46.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_46.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_46.Location = New System.Drawing.Point(16, 80)
		Me.chkItem_46.Name = "chkItem_46"
		Me.chkItem_46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_46.Size = New System.Drawing.Size(161, 17)
		Me.chkItem_46.TabIndex = 55
		Me.chkItem_46.Tag = "46"
		Me.chkItem_46.Text = "Combined Grid Factor"
		Me.chkItem_46.UseVisualStyleBackColor = False
		'
		'chkItem_47
		'
		Me.chkItem_47.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_47.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_47.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_47.Location = New System.Drawing.Point(112, 56)
		Me.chkItem_47.Name = "chkItem_47"
		Me.chkItem_47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_47.Size = New System.Drawing.Size(89, 17)
		Me.chkItem_47.TabIndex = 56
		Me.chkItem_47.Tag = "47"
		Me.chkItem_47.Text = "Convergence"
		Me.chkItem_47.UseVisualStyleBackColor = False
		'
		'chkItem_45
		'
		Me.chkItem_45.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_45.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_45.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_45.Location = New System.Drawing.Point(16, 56)
		Me.chkItem_45.Name = "chkItem_45"
		Me.chkItem_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_45.Size = New System.Drawing.Size(89, 17)
		Me.chkItem_45.TabIndex = 54
		Me.chkItem_45.Tag = "45"
		Me.chkItem_45.Text = "Scale Factor"
		Me.chkItem_45.UseVisualStyleBackColor = False
		'
		'cboUTMZone
		'
		Me.cboUTMZone.BackColor = System.Drawing.SystemColors.Window
		Me.cboUTMZone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboUTMZone.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboUTMZone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboUTMZone.Location = New System.Drawing.Point(112, 24)
		Me.cboUTMZone.Name = "cboUTMZone"
		Me.cboUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboUTMZone.Size = New System.Drawing.Size(81, 22)
		Me.cboUTMZone.TabIndex = 53
		'
		'lblUTMZone
		'
		Me.lblUTMZone.BackColor = System.Drawing.SystemColors.Control
		Me.lblUTMZone.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUTMZone.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUTMZone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUTMZone.Location = New System.Drawing.Point(16, 24)
		Me.lblUTMZone.Name = "lblUTMZone"
		Me.lblUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUTMZone.Size = New System.Drawing.Size(73, 17)
		Me.lblUTMZone.TabIndex = 66
		Me.lblUTMZone.Text = "UTM Zone:"
		'
		'chkItem_40
		'
		Me.chkItem_40.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_40.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_40.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_40.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_40.Location = New System.Drawing.Point(352, 8)
		Me.chkItem_40.Name = "chkItem_40"
		Me.chkItem_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_40.Size = New System.Drawing.Size(233, 17)
		Me.chkItem_40.TabIndex = 42
		Me.chkItem_40.Tag = "40"
		Me.chkItem_40.Text = "NAD 83 State Plane Coordinates"
		Me.chkItem_40.UseVisualStyleBackColor = False
		'
		'fraSPC
		'
		Me.fraSPC.BackColor = System.Drawing.SystemColors.Control
		Me.fraSPC.Controls.Add(Me.chkItem_42)
		Me.fraSPC.Controls.Add(Me.optIFt)
		Me.fraSPC.Controls.Add(Me.optMeters)
		Me.fraSPC.Controls.Add(Me.optUSFt)
		Me.fraSPC.Controls.Add(Me.cboSPCZone)
		Me.fraSPC.Controls.Add(Me.chkItem_43)
		Me.fraSPC.Controls.Add(Me.chkItem_41)
		Me.fraSPC.Controls.Add(Me.Label1)
		Me.fraSPC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSPC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSPC.Location = New System.Drawing.Point(352, 32)
		Me.fraSPC.Name = "fraSPC"
		Me.fraSPC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSPC.Size = New System.Drawing.Size(265, 129)
		Me.fraSPC.TabIndex = 43
		Me.fraSPC.TabStop = False
		Me.fraSPC.Text = "State Plane Coordinates:"
		'
		'chkItem_42
		'
		Me.chkItem_42.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_42.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_42.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_42.Location = New System.Drawing.Point(16, 104)
		Me.chkItem_42.Name = "chkItem_42"
		Me.chkItem_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_42.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_42.TabIndex = 48
		Me.chkItem_42.Tag = "42"
		Me.chkItem_42.Text = "Combined Grid Factor"
		Me.chkItem_42.UseVisualStyleBackColor = False
		'
		'optIFt
		'
		Me.optIFt.BackColor = System.Drawing.SystemColors.Control
		Me.optIFt.Cursor = System.Windows.Forms.Cursors.Default
		Me.optIFt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optIFt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optIFt.Location = New System.Drawing.Point(16, 40)
		Me.optIFt.Name = "optIFt"
		Me.optIFt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optIFt.Size = New System.Drawing.Size(129, 17)
		Me.optIFt.TabIndex = 45
		Me.optIFt.TabStop = True
		Me.optIFt.Text = "International Feet"
		Me.optIFt.UseVisualStyleBackColor = False
		'
		'optMeters
		'
		Me.optMeters.BackColor = System.Drawing.SystemColors.Control
		Me.optMeters.Checked = True
		Me.optMeters.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMeters.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMeters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMeters.Location = New System.Drawing.Point(16, 56)
		Me.optMeters.Name = "optMeters"
		Me.optMeters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMeters.Size = New System.Drawing.Size(81, 25)
		Me.optMeters.TabIndex = 46
		Me.optMeters.TabStop = True
		Me.optMeters.Text = "Meters"
		Me.optMeters.UseVisualStyleBackColor = False
		'
		'optUSFt
		'
		Me.optUSFt.BackColor = System.Drawing.SystemColors.Control
		Me.optUSFt.Cursor = System.Windows.Forms.Cursors.Default
		Me.optUSFt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optUSFt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optUSFt.Location = New System.Drawing.Point(16, 16)
		Me.optUSFt.Name = "optUSFt"
		Me.optUSFt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optUSFt.Size = New System.Drawing.Size(113, 25)
		Me.optUSFt.TabIndex = 44
		Me.optUSFt.TabStop = True
		Me.optUSFt.Text = "US Survey Feet"
		Me.optUSFt.UseVisualStyleBackColor = False
		'
		'cboSPCZone
		'
		Me.cboSPCZone.BackColor = System.Drawing.SystemColors.Window
		Me.cboSPCZone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSPCZone.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSPCZone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSPCZone.Location = New System.Drawing.Point(144, 48)
		Me.cboSPCZone.Name = "cboSPCZone"
		Me.cboSPCZone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSPCZone.Size = New System.Drawing.Size(81, 22)
		Me.cboSPCZone.TabIndex = 49
		'
		'chkItem_43
		'
		Me.chkItem_43.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_43.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_43.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_43.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_43.Location = New System.Drawing.Point(144, 80)
		Me.chkItem_43.Name = "chkItem_43"
		Me.chkItem_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_43.Size = New System.Drawing.Size(89, 17)
		Me.chkItem_43.TabIndex = 50
		Me.chkItem_43.Tag = "43"
		Me.chkItem_43.Text = "Convergence"
		Me.chkItem_43.UseVisualStyleBackColor = False
		'
		'chkItem_41
		'
		Me.chkItem_41.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_41.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_41.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_41.Location = New System.Drawing.Point(16, 80)
		Me.chkItem_41.Name = "chkItem_41"
		Me.chkItem_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_41.Size = New System.Drawing.Size(99, 17)
		Me.chkItem_41.TabIndex = 47
		Me.chkItem_41.Tag = "41"
		Me.chkItem_41.Text = "Scale Factor"
		Me.chkItem_41.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(144, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(73, 17)
		Me.Label1.TabIndex = 65
		Me.Label1.Text = "SPC Zone:"
		'
		'chkItem_44
		'
		Me.chkItem_44.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_44.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_44.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_44.Location = New System.Drawing.Point(352, 200)
		Me.chkItem_44.Name = "chkItem_44"
		Me.chkItem_44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_44.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_44.TabIndex = 51
		Me.chkItem_44.Tag = "44"
		Me.chkItem_44.Text = "UTM Coord (meters)"
		Me.chkItem_44.UseVisualStyleBackColor = False
		'
		'chkItem_15
		'
		Me.chkItem_15.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_15.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_15.Location = New System.Drawing.Point(8, 440)
		Me.chkItem_15.Name = "chkItem_15"
		Me.chkItem_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_15.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_15.TabIndex = 17
		Me.chkItem_15.Tag = "15"
		Me.chkItem_15.Text = "Ortho Ht (feet)"
		Me.chkItem_15.UseVisualStyleBackColor = False
		'
		'chkItem_25
		'
		Me.chkItem_25.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_25.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_25.Location = New System.Drawing.Point(168, 152)
		Me.chkItem_25.Name = "chkItem_25"
		Me.chkItem_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_25.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_25.TabIndex = 27
		Me.chkItem_25.Tag = "25"
		Me.chkItem_25.Text = "Ellipsoidal order"
		Me.chkItem_25.UseVisualStyleBackColor = False
		'
		'chkItem_23
		'
		Me.chkItem_23.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_23.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_23.Location = New System.Drawing.Point(168, 104)
		Me.chkItem_23.Name = "chkItem_23"
		Me.chkItem_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_23.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_23.TabIndex = 25
		Me.chkItem_23.Tag = "23"
		Me.chkItem_23.Text = "Vertical order"
		Me.chkItem_23.UseVisualStyleBackColor = False
		'
		'chkItem_22
		'
		Me.chkItem_22.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_22.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_22.Location = New System.Drawing.Point(168, 80)
		Me.chkItem_22.Name = "chkItem_22"
		Me.chkItem_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_22.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_22.TabIndex = 24
		Me.chkItem_22.Tag = "22"
		Me.chkItem_22.Text = "Horizontal order"
		Me.chkItem_22.UseVisualStyleBackColor = False
		'
		'chkItem_20
		'
		Me.chkItem_20.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_20.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_20.Location = New System.Drawing.Point(168, 32)
		Me.chkItem_20.Name = "chkItem_20"
		Me.chkItem_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_20.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_20.TabIndex = 22
		Me.chkItem_20.Tag = "20"
		Me.chkItem_20.Text = "Modeled Grav (mgal)"
		Me.chkItem_20.UseVisualStyleBackColor = False
		'
		'chkItem_5
		'
		Me.chkItem_5.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_5.Checked = True
		Me.chkItem_5.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkItem_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_5.Location = New System.Drawing.Point(8, 200)
		Me.chkItem_5.Name = "chkItem_5"
		Me.chkItem_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_5.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_5.TabIndex = 7
		Me.chkItem_5.Tag = "5"
		Me.chkItem_5.Text = "Designation"
		Me.chkItem_5.UseVisualStyleBackColor = False
		'
		'chkItem_6
		'
		Me.chkItem_6.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_6.Location = New System.Drawing.Point(8, 224)
		Me.chkItem_6.Name = "chkItem_6"
		Me.chkItem_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_6.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_6.TabIndex = 8
		Me.chkItem_6.Tag = "6"
		Me.chkItem_6.Text = "PID"
		Me.chkItem_6.UseVisualStyleBackColor = False
		'
		'chkItem_11
		'
		Me.chkItem_11.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_11.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_11.Location = New System.Drawing.Point(8, 344)
		Me.chkItem_11.Name = "chkItem_11"
		Me.chkItem_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_11.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_11.TabIndex = 13
		Me.chkItem_11.Tag = "11"
		Me.chkItem_11.Text = "Latitude / Longitude"
		Me.chkItem_11.UseVisualStyleBackColor = False
		'
		'chkItem_14
		'
		Me.chkItem_14.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_14.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_14.Location = New System.Drawing.Point(8, 416)
		Me.chkItem_14.Name = "chkItem_14"
		Me.chkItem_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_14.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_14.TabIndex = 16
		Me.chkItem_14.Tag = "14"
		Me.chkItem_14.Text = "Ortho Ht (meters)"
		Me.chkItem_14.UseVisualStyleBackColor = False
		'
		'chkItem_7
		'
		Me.chkItem_7.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_7.Location = New System.Drawing.Point(8, 248)
		Me.chkItem_7.Name = "chkItem_7"
		Me.chkItem_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_7.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_7.TabIndex = 9
		Me.chkItem_7.Tag = "7"
		Me.chkItem_7.Text = "State"
		Me.chkItem_7.UseVisualStyleBackColor = False
		'
		'chkItem_13
		'
		Me.chkItem_13.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_13.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_13.Location = New System.Drawing.Point(8, 392)
		Me.chkItem_13.Name = "chkItem_13"
		Me.chkItem_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_13.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_13.TabIndex = 15
		Me.chkItem_13.Tag = "13"
		Me.chkItem_13.Text = "Ellipsoidal Height (meters)"
		Me.chkItem_13.UseVisualStyleBackColor = False
		'
		'chkItem_8
		'
		Me.chkItem_8.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_8.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_8.Location = New System.Drawing.Point(8, 272)
		Me.chkItem_8.Name = "chkItem_8"
		Me.chkItem_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_8.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_8.TabIndex = 10
		Me.chkItem_8.Tag = "8"
		Me.chkItem_8.Text = "County"
		Me.chkItem_8.UseVisualStyleBackColor = False
		'
		'chkItem_10
		'
		Me.chkItem_10.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_10.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_10.Location = New System.Drawing.Point(8, 320)
		Me.chkItem_10.Name = "chkItem_10"
		Me.chkItem_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_10.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_10.TabIndex = 12
		Me.chkItem_10.Tag = "10"
		Me.chkItem_10.Text = "USGS Quad"
		Me.chkItem_10.UseVisualStyleBackColor = False
		'
		'chkItem_17
		'
		Me.chkItem_17.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_17.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_17.Location = New System.Drawing.Point(8, 488)
		Me.chkItem_17.Name = "chkItem_17"
		Me.chkItem_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_17.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_17.TabIndex = 19
		Me.chkItem_17.Tag = "17"
		Me.chkItem_17.Text = "Laplace Correction (sec)"
		Me.chkItem_17.UseVisualStyleBackColor = False
		'
		'chkItem_18
		'
		Me.chkItem_18.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_18.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_18.Location = New System.Drawing.Point(8, 512)
		Me.chkItem_18.Name = "chkItem_18"
		Me.chkItem_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_18.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_18.TabIndex = 20
		Me.chkItem_18.Tag = "18"
		Me.chkItem_18.Text = "Geoid Height (meters)"
		Me.chkItem_18.UseVisualStyleBackColor = False
		'
		'chkItem_19
		'
		Me.chkItem_19.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_19.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_19.Location = New System.Drawing.Point(168, 8)
		Me.chkItem_19.Name = "chkItem_19"
		Me.chkItem_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_19.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_19.TabIndex = 21
		Me.chkItem_19.Tag = "19"
		Me.chkItem_19.Text = "Dynamic Height (meters)"
		Me.chkItem_19.UseVisualStyleBackColor = False
		'
		'chkItem_16
		'
		Me.chkItem_16.BackColor = System.Drawing.SystemColors.Control
		Me.chkItem_16.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkItem_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkItem_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkItem_16.Location = New System.Drawing.Point(8, 464)
		Me.chkItem_16.Name = "chkItem_16"
		Me.chkItem_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkItem_16.Size = New System.Drawing.Size(145, 17)
		Me.chkItem_16.TabIndex = 18
		Me.chkItem_16.Tag = "16"
		Me.chkItem_16.Text = "X Y Z (meters)"
		Me.chkItem_16.UseVisualStyleBackColor = False
		'
		'lblDelimChar
		'
		Me.lblDelimChar.BackColor = System.Drawing.SystemColors.Control
		Me.lblDelimChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDelimChar.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDelimChar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDelimChar.Location = New System.Drawing.Point(352, 480)
		Me.lblDelimChar.Name = "lblDelimChar"
		Me.lblDelimChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDelimChar.Size = New System.Drawing.Size(265, 17)
		Me.lblDelimChar.TabIndex = 69
		Me.lblDelimChar.Text = "Select delimiting characher:"
		'
		'frmCDT
		'
		Me.AcceptButton = Me.cmdOkay
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(632, 617)
		Me.Controls.Add(Me.cboDelimChar)
		Me.Controls.Add(Me.chkItem_3)
		Me.Controls.Add(Me.chkItem_0)
		Me.Controls.Add(Me.chkItem_9)
		Me.Controls.Add(Me.chkItem_27)
		Me.Controls.Add(Me.chkItem_2)
		Me.Controls.Add(Me.chkItem_4)
		Me.Controls.Add(Me.chkItem_38)
		Me.Controls.Add(Me.chkItem_26)
		Me.Controls.Add(Me.chkItem_33)
		Me.Controls.Add(Me.chkItem_32)
		Me.Controls.Add(Me.chkItem_30)
		Me.Controls.Add(Me.chkItem_21)
		Me.Controls.Add(Me.chkItem_24)
		Me.Controls.Add(Me.chkItem_12)
		Me.Controls.Add(Me.optBoth)
		Me.Controls.Add(Me.cmdChkNone)
		Me.Controls.Add(Me.cmdChkAll)
		Me.Controls.Add(Me.fraSuper)
		Me.Controls.Add(Me.chkItem_36)
		Me.Controls.Add(Me.chkItem_35)
		Me.Controls.Add(Me.chkItem_34)
		Me.Controls.Add(Me.chkItem_31)
		Me.Controls.Add(Me.chkItem_29)
		Me.Controls.Add(Me.chkItem_28)
		Me.Controls.Add(Me.chkItem_39)
		Me.Controls.Add(Me.chkItem_37)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOkay)
		Me.Controls.Add(Me.OptVert)
		Me.Controls.Add(Me.OptHoriz)
		Me.Controls.Add(Me.chkItem_1)
		Me.Controls.Add(Me.fraUTM)
		Me.Controls.Add(Me.chkItem_40)
		Me.Controls.Add(Me.fraSPC)
		Me.Controls.Add(Me.chkItem_44)
		Me.Controls.Add(Me.chkItem_15)
		Me.Controls.Add(Me.chkItem_25)
		Me.Controls.Add(Me.chkItem_23)
		Me.Controls.Add(Me.chkItem_22)
		Me.Controls.Add(Me.chkItem_20)
		Me.Controls.Add(Me.chkItem_5)
		Me.Controls.Add(Me.chkItem_6)
		Me.Controls.Add(Me.chkItem_11)
		Me.Controls.Add(Me.chkItem_14)
		Me.Controls.Add(Me.chkItem_7)
		Me.Controls.Add(Me.chkItem_13)
		Me.Controls.Add(Me.chkItem_8)
		Me.Controls.Add(Me.chkItem_10)
		Me.Controls.Add(Me.chkItem_17)
		Me.Controls.Add(Me.chkItem_18)
		Me.Controls.Add(Me.chkItem_19)
		Me.Controls.Add(Me.chkItem_16)
		Me.Controls.Add(Me.lblDelimChar)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 27)
		Me.MaximizeBox = False
		Me.Name = "frmCDT"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select Output Data:"
		Me.fraSuper.ResumeLayout(False)
		Me.fraUTM.ResumeLayout(False)
		Me.fraSPC.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
