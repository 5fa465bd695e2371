<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefObj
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
	Public WithEvents txtDist_6 As System.Windows.Forms.TextBox
	Public WithEvents cboObject_6 As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_6 As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_5 As System.Windows.Forms.TextBox
	Public WithEvents cboObject_5 As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_5 As System.Windows.Forms.ComboBox
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents txtDist_8 As System.Windows.Forms.TextBox
	Public WithEvents cboHigher As System.Windows.Forms.ComboBox
	Public WithEvents cboHighway As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_7 As System.Windows.Forms.ComboBox
	Public WithEvents cboStructure As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_4 As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_3 As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_2 As System.Windows.Forms.ComboBox
	Public WithEvents cboDirection_1 As System.Windows.Forms.ComboBox
	Public WithEvents OptMetric As System.Windows.Forms.RadioButton
	Public WithEvents optEnglish As System.Windows.Forms.RadioButton
	Public WithEvents fraUnits As System.Windows.Forms.GroupBox
	Public WithEvents cboDirection_0 As System.Windows.Forms.ComboBox
	Public WithEvents cboShape As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_7 As System.Windows.Forms.TextBox
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents cmdOkay As System.Windows.Forms.Button
	Public WithEvents cboObject_4 As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_4 As System.Windows.Forms.TextBox
	Public WithEvents cboObject_3 As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_3 As System.Windows.Forms.TextBox
	Public WithEvents cboObject_2 As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_2 As System.Windows.Forms.TextBox
	Public WithEvents cboObject_1 As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_1 As System.Windows.Forms.TextBox
	Public WithEvents cboObject_0 As System.Windows.Forms.ComboBox
	Public WithEvents txtDist_0 As System.Windows.Forms.TextBox
	Public WithEvents lblUnits_6 As System.Windows.Forms.Label
	Public WithEvents lblOf_6 As System.Windows.Forms.Label
	Public WithEvents lblUnits_5 As System.Windows.Forms.Label
	Public WithEvents lblOf_5 As System.Windows.Forms.Label
	Public WithEvents lblRecommended As System.Windows.Forms.Label
	Public WithEvents lblUnits_8 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblOf_4 As System.Windows.Forms.Label
	Public WithEvents lblOf_3 As System.Windows.Forms.Label
	Public WithEvents lblOf_2 As System.Windows.Forms.Label
	Public WithEvents lblOf_1 As System.Windows.Forms.Label
	Public WithEvents lblOf_0 As System.Windows.Forms.Label
	Public WithEvents lblUnits_7 As System.Windows.Forms.Label
	Public WithEvents lblUnits_4 As System.Windows.Forms.Label
	Public WithEvents lblUnits_3 As System.Windows.Forms.Label
	Public WithEvents lblUnits_2 As System.Windows.Forms.Label
	Public WithEvents lblUnits_0 As System.Windows.Forms.Label
	Public WithEvents lblUnits_1 As System.Windows.Forms.Label
	Public WithEvents lblPost As System.Windows.Forms.Label
	Public WithEvents lblSetIn As System.Windows.Forms.Label
	Public WithEvents lblObj As System.Windows.Forms.Label
	Public WithEvents lblDir As System.Windows.Forms.Label
	Public WithEvents lblDist As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtDist_6 = New System.Windows.Forms.TextBox
		Me.cboObject_6 = New System.Windows.Forms.ComboBox
		Me.cboDirection_6 = New System.Windows.Forms.ComboBox
		Me.txtDist_5 = New System.Windows.Forms.TextBox
		Me.cboObject_5 = New System.Windows.Forms.ComboBox
		Me.cboDirection_5 = New System.Windows.Forms.ComboBox
		Me.txtDist_8 = New System.Windows.Forms.TextBox
		Me.cboHigher = New System.Windows.Forms.ComboBox
		Me.cboDirection_7 = New System.Windows.Forms.ComboBox
		Me.cboStructure = New System.Windows.Forms.ComboBox
		Me.cboDirection_4 = New System.Windows.Forms.ComboBox
		Me.cboDirection_3 = New System.Windows.Forms.ComboBox
		Me.cboDirection_2 = New System.Windows.Forms.ComboBox
		Me.cboDirection_1 = New System.Windows.Forms.ComboBox
		Me.cboDirection_0 = New System.Windows.Forms.ComboBox
		Me.cboShape = New System.Windows.Forms.ComboBox
		Me.txtDist_7 = New System.Windows.Forms.TextBox
		Me.cboObject_4 = New System.Windows.Forms.ComboBox
		Me.txtDist_4 = New System.Windows.Forms.TextBox
		Me.cboObject_3 = New System.Windows.Forms.ComboBox
		Me.txtDist_3 = New System.Windows.Forms.TextBox
		Me.cboObject_2 = New System.Windows.Forms.ComboBox
		Me.txtDist_2 = New System.Windows.Forms.TextBox
		Me.cboObject_1 = New System.Windows.Forms.ComboBox
		Me.txtDist_1 = New System.Windows.Forms.TextBox
		Me.cboObject_0 = New System.Windows.Forms.ComboBox
		Me.txtDist_0 = New System.Windows.Forms.TextBox
		Me.cmdClear = New System.Windows.Forms.Button
		Me.cboHighway = New System.Windows.Forms.ComboBox
		Me.fraUnits = New System.Windows.Forms.GroupBox
		Me.OptMetric = New System.Windows.Forms.RadioButton
		Me.optEnglish = New System.Windows.Forms.RadioButton
		Me.btnCancel = New System.Windows.Forms.Button
		Me.cmdOkay = New System.Windows.Forms.Button
		Me.lblUnits_6 = New System.Windows.Forms.Label
		Me.lblOf_6 = New System.Windows.Forms.Label
		Me.lblUnits_5 = New System.Windows.Forms.Label
		Me.lblOf_5 = New System.Windows.Forms.Label
		Me.lblRecommended = New System.Windows.Forms.Label
		Me.lblUnits_8 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblOf_4 = New System.Windows.Forms.Label
		Me.lblOf_3 = New System.Windows.Forms.Label
		Me.lblOf_2 = New System.Windows.Forms.Label
		Me.lblOf_1 = New System.Windows.Forms.Label
		Me.lblOf_0 = New System.Windows.Forms.Label
		Me.lblUnits_7 = New System.Windows.Forms.Label
		Me.lblUnits_4 = New System.Windows.Forms.Label
		Me.lblUnits_3 = New System.Windows.Forms.Label
		Me.lblUnits_2 = New System.Windows.Forms.Label
		Me.lblUnits_0 = New System.Windows.Forms.Label
		Me.lblUnits_1 = New System.Windows.Forms.Label
		Me.lblPost = New System.Windows.Forms.Label
		Me.lblSetIn = New System.Windows.Forms.Label
		Me.lblObj = New System.Windows.Forms.Label
		Me.lblDir = New System.Windows.Forms.Label
		Me.lblDist = New System.Windows.Forms.Label
		Me.fraUnits.SuspendLayout()
		Me.SuspendLayout()
		Me.txtDist_6.AcceptsReturn = True
		Me.txtDist_6.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_6.Location = New System.Drawing.Point(8, 240)
		Me.txtDist_6.MaxLength = 0
		Me.txtDist_6.Name = "txtDist_6"
		Me.txtDist_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_6.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_6.TabIndex = 21
		Me.ToolTip1.SetToolTip(Me.txtDist_6, "Distance from reference object")
		Me.cboObject_6.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_6.Location = New System.Drawing.Point(224, 240)
		Me.cboObject_6.Name = "cboObject_6"
		Me.cboObject_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_6.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_6.Sorted = True
		Me.cboObject_6.TabIndex = 23
		Me.ToolTip1.SetToolTip(Me.cboObject_6, "Desc of reference object")
		Me.cboDirection_6.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_6.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_6.Location = New System.Drawing.Point(128, 240)
		Me.cboDirection_6.Name = "cboDirection_6"
		Me.cboDirection_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_6.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_6.Sorted = True
		Me.cboDirection_6.TabIndex = 22
		Me.ToolTip1.SetToolTip(Me.cboDirection_6, "Compass direction")
		Me.txtDist_5.AcceptsReturn = True
		Me.txtDist_5.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_5.Location = New System.Drawing.Point(8, 216)
		Me.txtDist_5.MaxLength = 0
		Me.txtDist_5.Name = "txtDist_5"
		Me.txtDist_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_5.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_5.TabIndex = 18
		Me.ToolTip1.SetToolTip(Me.txtDist_5, "Distance from reference object")
		Me.cboObject_5.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_5.Location = New System.Drawing.Point(224, 216)
		Me.cboObject_5.Name = "cboObject_5"
		Me.cboObject_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_5.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_5.Sorted = True
		Me.cboObject_5.TabIndex = 20
		Me.ToolTip1.SetToolTip(Me.cboObject_5, "Desc of reference object")
		Me.cboDirection_5.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_5.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_5.Location = New System.Drawing.Point(128, 216)
		Me.cboDirection_5.Name = "cboDirection_5"
		Me.cboDirection_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_5.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_5.Sorted = True
		Me.cboDirection_5.TabIndex = 19
		Me.ToolTip1.SetToolTip(Me.cboDirection_5, "Compass direction")
		Me.txtDist_8.AcceptsReturn = True
		Me.txtDist_8.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_8.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_8.Location = New System.Drawing.Point(112, 344)
		Me.txtDist_8.MaxLength = 0
		Me.txtDist_8.Name = "txtDist_8"
		Me.txtDist_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_8.Size = New System.Drawing.Size(49, 22)
		Me.txtDist_8.TabIndex = 28
		Me.ToolTip1.SetToolTip(Me.txtDist_8, "Height/Depth")
		Me.cboHigher.BackColor = System.Drawing.SystemColors.Window
		Me.cboHigher.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHigher.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboHigher.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHigher.Items.AddRange(New Object() {"HIGHER THAN", "LEVEL WITH", "LOWER THAN"})
		Me.cboHigher.Location = New System.Drawing.Point(214, 344)
		Me.cboHigher.Name = "cboHigher"
		Me.cboHigher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboHigher.Size = New System.Drawing.Size(185, 24)
		Me.cboHigher.Sorted = True
		Me.cboHigher.TabIndex = 29
		Me.ToolTip1.SetToolTip(Me.cboHigher, "Relationship")
		Me.cboDirection_7.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_7.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_7.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_7.Location = New System.Drawing.Point(280, 308)
		Me.cboDirection_7.Name = "cboDirection_7"
		Me.cboDirection_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_7.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_7.Sorted = True
		Me.cboDirection_7.TabIndex = 26
		Me.ToolTip1.SetToolTip(Me.cboDirection_7, "Compass direction")
		Me.cboStructure.BackColor = System.Drawing.SystemColors.Window
		Me.cboStructure.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboStructure.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboStructure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboStructure.Items.AddRange(New Object() {"ROUND", "SQUARE"})
		Me.cboStructure.Location = New System.Drawing.Point(464, 308)
		Me.cboStructure.Name = "cboStructure"
		Me.cboStructure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboStructure.Size = New System.Drawing.Size(161, 24)
		Me.cboStructure.Sorted = True
		Me.cboStructure.TabIndex = 27
		Me.ToolTip1.SetToolTip(Me.cboStructure, "Object")
		Me.cboDirection_4.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_4.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_4.Location = New System.Drawing.Point(128, 192)
		Me.cboDirection_4.Name = "cboDirection_4"
		Me.cboDirection_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_4.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_4.Sorted = True
		Me.cboDirection_4.TabIndex = 16
		Me.ToolTip1.SetToolTip(Me.cboDirection_4, "Compass direction")
		Me.cboDirection_3.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_3.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_3.Location = New System.Drawing.Point(128, 168)
		Me.cboDirection_3.Name = "cboDirection_3"
		Me.cboDirection_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_3.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_3.Sorted = True
		Me.cboDirection_3.TabIndex = 13
		Me.ToolTip1.SetToolTip(Me.cboDirection_3, "Compass direction")
		Me.cboDirection_2.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_2.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_2.Location = New System.Drawing.Point(128, 144)
		Me.cboDirection_2.Name = "cboDirection_2"
		Me.cboDirection_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_2.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_2.Sorted = True
		Me.cboDirection_2.TabIndex = 10
		Me.ToolTip1.SetToolTip(Me.cboDirection_2, "Compass direction")
		Me.cboDirection_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_1.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_1.Location = New System.Drawing.Point(128, 120)
		Me.cboDirection_1.Name = "cboDirection_1"
		Me.cboDirection_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_1.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_1.Sorted = True
		Me.cboDirection_1.TabIndex = 7
		Me.ToolTip1.SetToolTip(Me.cboDirection_1, "Compass direction")
		Me.cboDirection_0.BackColor = System.Drawing.SystemColors.Window
		Me.cboDirection_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDirection_0.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDirection_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDirection_0.Items.AddRange(New Object() {"E", "ENE", "ESE", "N", "NE", "NNE", "NNW", "NW", "S", "SE", "SSE", "SSW", "SW", "W", "WNW", "WSW"})
		Me.cboDirection_0.Location = New System.Drawing.Point(128, 96)
		Me.cboDirection_0.Name = "cboDirection_0"
		Me.cboDirection_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDirection_0.Size = New System.Drawing.Size(57, 24)
		Me.cboDirection_0.Sorted = True
		Me.cboDirection_0.TabIndex = 4
		Me.ToolTip1.SetToolTip(Me.cboDirection_0, "Compass direction")
		Me.cboShape.BackColor = System.Drawing.SystemColors.Window
		Me.cboShape.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboShape.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboShape.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboShape.Items.AddRange(New Object() {"ROUND", "SQUARE"})
		Me.cboShape.Location = New System.Drawing.Point(408, 272)
		Me.cboShape.Name = "cboShape"
		Me.cboShape.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboShape.Size = New System.Drawing.Size(73, 24)
		Me.cboShape.TabIndex = 25
		Me.ToolTip1.SetToolTip(Me.cboShape, "Shape")
		Me.txtDist_7.AcceptsReturn = True
		Me.txtDist_7.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_7.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_7.Location = New System.Drawing.Point(320, 272)
		Me.txtDist_7.MaxLength = 0
		Me.txtDist_7.Name = "txtDist_7"
		Me.txtDist_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_7.Size = New System.Drawing.Size(41, 22)
		Me.txtDist_7.TabIndex = 24
		Me.ToolTip1.SetToolTip(Me.txtDist_7, "Size")
		Me.cboObject_4.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_4.Location = New System.Drawing.Point(224, 192)
		Me.cboObject_4.Name = "cboObject_4"
		Me.cboObject_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_4.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_4.Sorted = True
		Me.cboObject_4.TabIndex = 17
		Me.ToolTip1.SetToolTip(Me.cboObject_4, "Desc of reference object")
		Me.txtDist_4.AcceptsReturn = True
		Me.txtDist_4.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_4.Location = New System.Drawing.Point(8, 192)
		Me.txtDist_4.MaxLength = 0
		Me.txtDist_4.Name = "txtDist_4"
		Me.txtDist_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_4.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_4.TabIndex = 15
		Me.ToolTip1.SetToolTip(Me.txtDist_4, "Distance from reference object")
		Me.cboObject_3.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_3.Location = New System.Drawing.Point(224, 168)
		Me.cboObject_3.Name = "cboObject_3"
		Me.cboObject_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_3.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_3.Sorted = True
		Me.cboObject_3.TabIndex = 14
		Me.ToolTip1.SetToolTip(Me.cboObject_3, "Desc of reference object")
		Me.txtDist_3.AcceptsReturn = True
		Me.txtDist_3.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_3.Location = New System.Drawing.Point(8, 168)
		Me.txtDist_3.MaxLength = 0
		Me.txtDist_3.Name = "txtDist_3"
		Me.txtDist_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_3.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_3.TabIndex = 12
		Me.ToolTip1.SetToolTip(Me.txtDist_3, "Distance from reference object")
		Me.cboObject_2.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_2.Location = New System.Drawing.Point(224, 144)
		Me.cboObject_2.Name = "cboObject_2"
		Me.cboObject_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_2.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_2.Sorted = True
		Me.cboObject_2.TabIndex = 11
		Me.ToolTip1.SetToolTip(Me.cboObject_2, "Desc of reference object")
		Me.txtDist_2.AcceptsReturn = True
		Me.txtDist_2.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_2.Location = New System.Drawing.Point(8, 144)
		Me.txtDist_2.MaxLength = 0
		Me.txtDist_2.Name = "txtDist_2"
		Me.txtDist_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_2.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_2.TabIndex = 9
		Me.ToolTip1.SetToolTip(Me.txtDist_2, "Distance from reference object")
		Me.cboObject_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_1.Location = New System.Drawing.Point(224, 120)
		Me.cboObject_1.Name = "cboObject_1"
		Me.cboObject_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_1.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_1.Sorted = True
		Me.cboObject_1.TabIndex = 8
		Me.ToolTip1.SetToolTip(Me.cboObject_1, "Desc of reference object")
		Me.txtDist_1.AcceptsReturn = True
		Me.txtDist_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_1.Location = New System.Drawing.Point(8, 120)
		Me.txtDist_1.MaxLength = 0
		Me.txtDist_1.Name = "txtDist_1"
		Me.txtDist_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_1.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_1.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.txtDist_1, "Distance from reference object")
		Me.cboObject_0.BackColor = System.Drawing.SystemColors.Window
		Me.cboObject_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboObject_0.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboObject_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboObject_0.Location = New System.Drawing.Point(224, 96)
		Me.cboObject_0.Name = "cboObject_0"
		Me.cboObject_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboObject_0.Size = New System.Drawing.Size(409, 24)
		Me.cboObject_0.Sorted = True
		Me.cboObject_0.TabIndex = 5
		Me.ToolTip1.SetToolTip(Me.cboObject_0, "Desc of reference object")
		Me.txtDist_0.AcceptsReturn = True
		Me.txtDist_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtDist_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDist_0.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDist_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDist_0.Location = New System.Drawing.Point(8, 96)
		Me.txtDist_0.MaxLength = 0
		Me.txtDist_0.Name = "txtDist_0"
		Me.txtDist_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDist_0.Size = New System.Drawing.Size(81, 22)
		Me.txtDist_0.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.txtDist_0, "Distance from reference object")
		Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClear.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClear.Location = New System.Drawing.Point(184, 384)
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClear.Size = New System.Drawing.Size(81, 25)
		Me.cmdClear.TabIndex = 31
		Me.cmdClear.Text = "Clear All"
		Me.cmdClear.UseVisualStyleBackColor = False
		Me.cboHighway.BackColor = System.Drawing.SystemColors.Window
		Me.cboHighway.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHighway.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboHighway.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHighway.Location = New System.Drawing.Point(456, 344)
		Me.cboHighway.Name = "cboHighway"
		Me.cboHighway.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboHighway.Size = New System.Drawing.Size(169, 24)
		Me.cboHighway.Sorted = True
		Me.cboHighway.TabIndex = 30
		Me.fraUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.fraUnits.Controls.Add(Me.OptMetric)
		Me.fraUnits.Controls.Add(Me.optEnglish)
		Me.fraUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnits.Location = New System.Drawing.Point(8, 16)
		Me.fraUnits.Name = "fraUnits"
		Me.fraUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUnits.Size = New System.Drawing.Size(200, 49)
		Me.fraUnits.TabIndex = 0
		Me.fraUnits.TabStop = False
		Me.fraUnits.Text = "Units"
		Me.OptMetric.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.OptMetric.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptMetric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptMetric.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptMetric.Location = New System.Drawing.Point(104, 24)
		Me.OptMetric.Name = "OptMetric"
		Me.OptMetric.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptMetric.Size = New System.Drawing.Size(65, 17)
		Me.OptMetric.TabIndex = 2
		Me.OptMetric.TabStop = True
		Me.OptMetric.Text = "Metric"
		Me.OptMetric.UseVisualStyleBackColor = False
		Me.optEnglish.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.optEnglish.Checked = True
		Me.optEnglish.Cursor = System.Windows.Forms.Cursors.Default
		Me.optEnglish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optEnglish.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optEnglish.Location = New System.Drawing.Point(16, 24)
		Me.optEnglish.Name = "optEnglish"
		Me.optEnglish.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optEnglish.Size = New System.Drawing.Size(73, 17)
		Me.optEnglish.TabIndex = 1
		Me.optEnglish.TabStop = True
		Me.optEnglish.Text = "English"
		Me.optEnglish.UseVisualStyleBackColor = False
		Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancel.Location = New System.Drawing.Point(376, 384)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCancel.Size = New System.Drawing.Size(81, 25)
		Me.btnCancel.TabIndex = 33
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseVisualStyleBackColor = False
		Me.cmdOkay.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOkay.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOkay.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOkay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOkay.Location = New System.Drawing.Point(280, 384)
		Me.cmdOkay.Name = "cmdOkay"
		Me.cmdOkay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOkay.Size = New System.Drawing.Size(81, 25)
		Me.cmdOkay.TabIndex = 32
		Me.cmdOkay.Text = "Okay"
		Me.cmdOkay.UseVisualStyleBackColor = False
		Me.lblUnits_6.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_6.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblUnits_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_6.Location = New System.Drawing.Point(90, 245)
		Me.lblUnits_6.Name = "lblUnits_6"
		Me.lblUnits_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_6.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_6.TabIndex = 59
		Me.lblUnits_6.Text = "FT"
		Me.lblUnits_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblOf_6.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_6.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_6.Location = New System.Drawing.Point(187, 245)
		Me.lblOf_6.Name = "lblOf_6"
		Me.lblOf_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_6.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_6.TabIndex = 58
		Me.lblOf_6.Text = "OF"
		Me.lblOf_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_5.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_5.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblUnits_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_5.Location = New System.Drawing.Point(90, 221)
		Me.lblUnits_5.Name = "lblUnits_5"
		Me.lblUnits_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_5.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_5.TabIndex = 57
		Me.lblUnits_5.Text = "FT"
		Me.lblUnits_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblOf_5.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_5.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_5.Location = New System.Drawing.Point(187, 221)
		Me.lblOf_5.Name = "lblOf_5"
		Me.lblOf_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_5.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_5.TabIndex = 56
		Me.lblOf_5.Text = "OF"
		Me.lblOf_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblRecommended.BackColor = System.Drawing.Color.Transparent
		Me.lblRecommended.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRecommended.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRecommended.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRecommended.Location = New System.Drawing.Point(224, 32)
		Me.lblRecommended.Name = "lblRecommended"
		Me.lblRecommended.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRecommended.Size = New System.Drawing.Size(401, 25)
		Me.lblRecommended.TabIndex = 55
		Me.lblRecommended.Text = "FIVE OBJECTS RECOMMENDED "
		Me.lblRecommended.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_8.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_8.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnits_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_8.Location = New System.Drawing.Point(167, 348)
		Me.lblUnits_8.Name = "lblUnits_8"
		Me.lblUnits_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_8.Size = New System.Drawing.Size(41, 17)
		Me.lblUnits_8.TabIndex = 54
		Me.lblUnits_8.Text = "FT"
		Me.lblUnits_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(32, 346)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(65, 17)
		Me.Label4.TabIndex = 53
		Me.Label4.Text = "ABOUT "
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(408, 348)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(41, 17)
		Me.Label3.TabIndex = 52
		Me.Label3.Text = "THE"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(344, 312)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(113, 17)
		Me.Label2.TabIndex = 51
		Me.Label2.Text = "FACE OF THE"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 312)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(265, 17)
		Me.Label1.TabIndex = 50
		Me.Label1.Text = "AND SET VERTICALLY IN THE "
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblOf_4.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_4.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_4.Location = New System.Drawing.Point(187, 197)
		Me.lblOf_4.Name = "lblOf_4"
		Me.lblOf_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_4.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_4.TabIndex = 49
		Me.lblOf_4.Text = "OF"
		Me.lblOf_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblOf_3.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_3.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_3.Location = New System.Drawing.Point(187, 173)
		Me.lblOf_3.Name = "lblOf_3"
		Me.lblOf_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_3.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_3.TabIndex = 48
		Me.lblOf_3.Text = "OF"
		Me.lblOf_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblOf_2.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_2.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_2.Location = New System.Drawing.Point(187, 149)
		Me.lblOf_2.Name = "lblOf_2"
		Me.lblOf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_2.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_2.TabIndex = 47
		Me.lblOf_2.Text = "OF"
		Me.lblOf_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblOf_1.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_1.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_1.Location = New System.Drawing.Point(187, 125)
		Me.lblOf_1.Name = "lblOf_1"
		Me.lblOf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_1.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_1.TabIndex = 46
		Me.lblOf_1.Text = "OF"
		Me.lblOf_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblOf_0.BackColor = System.Drawing.Color.Transparent
		Me.lblOf_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOf_0.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblOf_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOf_0.Location = New System.Drawing.Point(187, 100)
		Me.lblOf_0.Name = "lblOf_0"
		Me.lblOf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOf_0.Size = New System.Drawing.Size(35, 17)
		Me.lblOf_0.TabIndex = 45
		Me.lblOf_0.Text = "OF"
		Me.lblOf_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_7.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnits_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_7.Location = New System.Drawing.Point(367, 275)
		Me.lblUnits_7.Name = "lblUnits_7"
		Me.lblUnits_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_7.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_7.TabIndex = 44
		Me.lblUnits_7.Text = "IN"
		Me.lblUnits_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_4.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_4.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblUnits_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_4.Location = New System.Drawing.Point(90, 197)
		Me.lblUnits_4.Name = "lblUnits_4"
		Me.lblUnits_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_4.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_4.TabIndex = 43
		Me.lblUnits_4.Text = "FT"
		Me.lblUnits_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_3.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_3.Font = New System.Drawing.Font("Courier New", 12.0!)
		Me.lblUnits_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_3.Location = New System.Drawing.Point(90, 173)
		Me.lblUnits_3.Name = "lblUnits_3"
		Me.lblUnits_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_3.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_3.TabIndex = 42
		Me.lblUnits_3.Text = "FT"
		Me.lblUnits_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_2.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnits_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_2.Location = New System.Drawing.Point(90, 145)
		Me.lblUnits_2.Name = "lblUnits_2"
		Me.lblUnits_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_2.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_2.TabIndex = 41
		Me.lblUnits_2.Text = "FT"
		Me.lblUnits_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_0.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_0.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnits_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_0.Location = New System.Drawing.Point(90, 100)
		Me.lblUnits_0.Name = "lblUnits_0"
		Me.lblUnits_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_0.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_0.TabIndex = 40
		Me.lblUnits_0.Text = "FT"
		Me.lblUnits_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblUnits_1.BackColor = System.Drawing.Color.Transparent
		Me.lblUnits_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits_1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnits_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits_1.Location = New System.Drawing.Point(90, 121)
		Me.lblUnits_1.Name = "lblUnits_1"
		Me.lblUnits_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits_1.Size = New System.Drawing.Size(34, 17)
		Me.lblUnits_1.TabIndex = 39
		Me.lblUnits_1.Text = "FT"
		Me.lblUnits_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblPost.BackColor = System.Drawing.Color.Transparent
		Me.lblPost.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPost.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPost.Location = New System.Drawing.Point(488, 275)
		Me.lblPost.Name = "lblPost"
		Me.lblPost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPost.Size = New System.Drawing.Size(145, 17)
		Me.lblPost.TabIndex = 38
		Me.lblPost.Text = "CONCRETE POST"
		Me.lblSetIn.BackColor = System.Drawing.Color.Transparent
		Me.lblSetIn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSetIn.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSetIn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSetIn.Location = New System.Drawing.Point(65, 275)
		Me.lblSetIn.Name = "lblSetIn"
		Me.lblSetIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSetIn.Size = New System.Drawing.Size(241, 17)
		Me.lblSetIn.TabIndex = 37
		Me.lblSetIn.Text = "AND SET IN THE TOP OF A"
		Me.lblSetIn.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblObj.BackColor = System.Drawing.Color.Transparent
		Me.lblObj.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblObj.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblObj.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblObj.Location = New System.Drawing.Point(384, 72)
		Me.lblObj.Name = "lblObj"
		Me.lblObj.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblObj.Size = New System.Drawing.Size(65, 17)
		Me.lblObj.TabIndex = 36
		Me.lblObj.Text = "Object"
		Me.lblObj.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblDir.BackColor = System.Drawing.Color.Transparent
		Me.lblDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDir.Location = New System.Drawing.Point(144, 72)
		Me.lblDir.Name = "lblDir"
		Me.lblDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDir.Size = New System.Drawing.Size(25, 17)
		Me.lblDir.TabIndex = 35
		Me.lblDir.Text = "Dir"
		Me.lblDir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblDist.BackColor = System.Drawing.Color.Transparent
		Me.lblDist.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDist.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDist.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDist.Location = New System.Drawing.Point(12, 72)
		Me.lblDist.Name = "lblDist"
		Me.lblDist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDist.Size = New System.Drawing.Size(77, 17)
		Me.lblDist.TabIndex = 34
		Me.lblDist.Text = "Distance"
		Me.lblDist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(638, 416)
		Me.Controls.Add(Me.txtDist_6)
		Me.Controls.Add(Me.cboObject_6)
		Me.Controls.Add(Me.cboDirection_6)
		Me.Controls.Add(Me.txtDist_5)
		Me.Controls.Add(Me.cboObject_5)
		Me.Controls.Add(Me.cboDirection_5)
		Me.Controls.Add(Me.cmdClear)
		Me.Controls.Add(Me.txtDist_8)
		Me.Controls.Add(Me.cboHigher)
		Me.Controls.Add(Me.cboHighway)
		Me.Controls.Add(Me.cboDirection_7)
		Me.Controls.Add(Me.cboStructure)
		Me.Controls.Add(Me.cboDirection_4)
		Me.Controls.Add(Me.cboDirection_3)
		Me.Controls.Add(Me.cboDirection_2)
		Me.Controls.Add(Me.cboDirection_1)
		Me.Controls.Add(Me.fraUnits)
		Me.Controls.Add(Me.cboDirection_0)
		Me.Controls.Add(Me.cboShape)
		Me.Controls.Add(Me.txtDist_7)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.cmdOkay)
		Me.Controls.Add(Me.cboObject_4)
		Me.Controls.Add(Me.txtDist_4)
		Me.Controls.Add(Me.cboObject_3)
		Me.Controls.Add(Me.txtDist_3)
		Me.Controls.Add(Me.cboObject_2)
		Me.Controls.Add(Me.txtDist_2)
		Me.Controls.Add(Me.cboObject_1)
		Me.Controls.Add(Me.txtDist_1)
		Me.Controls.Add(Me.cboObject_0)
		Me.Controls.Add(Me.txtDist_0)
		Me.Controls.Add(Me.lblUnits_6)
		Me.Controls.Add(Me.lblOf_6)
		Me.Controls.Add(Me.lblUnits_5)
		Me.Controls.Add(Me.lblOf_5)
		Me.Controls.Add(Me.lblRecommended)
		Me.Controls.Add(Me.lblUnits_8)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblOf_4)
		Me.Controls.Add(Me.lblOf_3)
		Me.Controls.Add(Me.lblOf_2)
		Me.Controls.Add(Me.lblOf_1)
		Me.Controls.Add(Me.lblOf_0)
		Me.Controls.Add(Me.lblUnits_7)
		Me.Controls.Add(Me.lblUnits_4)
		Me.Controls.Add(Me.lblUnits_3)
		Me.Controls.Add(Me.lblUnits_2)
		Me.Controls.Add(Me.lblUnits_0)
		Me.Controls.Add(Me.lblUnits_1)
		Me.Controls.Add(Me.lblPost)
		Me.Controls.Add(Me.lblSetIn)
		Me.Controls.Add(Me.lblObj)
		Me.Controls.Add(Me.lblDir)
		Me.Controls.Add(Me.lblDist)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(10, 36)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRefObj"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Reference Objects"
		Me.fraUnits.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
