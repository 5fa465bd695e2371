<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeoInvOblaLor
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
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents OptInverse As System.Windows.Forms.RadioButton
	Public WithEvents OptForward As System.Windows.Forms.RadioButton
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdCompute As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents optMeters As System.Windows.Forms.RadioButton
	Public WithEvents optFt As System.Windows.Forms.RadioButton
	Public WithEvents txtBkAz As System.Windows.Forms.TextBox
	Public WithEvents txtFdAz As System.Windows.Forms.TextBox
	Public WithEvents txtEllpDistM As System.Windows.Forms.TextBox
	Public WithEvents lblBkAz As System.Windows.Forms.Label
	Public WithEvents lblFdAz As System.Windows.Forms.Label
	Public WithEvents lblGeodDist As System.Windows.Forms.Label
	Public WithEvents FraExact As System.Windows.Forms.GroupBox
	Public WithEvents cboToPid As System.Windows.Forms.ComboBox
	Public WithEvents txtToDesig As System.Windows.Forms.TextBox
	Public WithEvents CmdSavePos As System.Windows.Forms.Button
	Public WithEvents txtEHt2 As System.Windows.Forms.TextBox
	Public WithEvents txtToSource As System.Windows.Forms.TextBox
	Public WithEvents txtToLat As System.Windows.Forms.TextBox
	Public WithEvents txtToLon As System.Windows.Forms.TextBox
	Public WithEvents lblEHt2 As System.Windows.Forms.Label
	Public WithEvents lblToSource As System.Windows.Forms.Label
	Public WithEvents lblToPID As System.Windows.Forms.Label
	Public WithEvents lblToLat As System.Windows.Forms.Label
	Public WithEvents lblToLon As System.Windows.Forms.Label
	Public WithEvents fraTo As System.Windows.Forms.GroupBox
	Public WithEvents cboFromPid As System.Windows.Forms.ComboBox
	Public WithEvents txtFromDesig As System.Windows.Forms.TextBox
	Public WithEvents txtEHt1 As System.Windows.Forms.TextBox
	Public WithEvents txtFromSource As System.Windows.Forms.TextBox
	Public WithEvents txtLongitude As System.Windows.Forms.TextBox
	Public WithEvents txtLatitude As System.Windows.Forms.TextBox
	Public WithEvents lblEHt1 As System.Windows.Forms.Label
	Public WithEvents lblFromSource As System.Windows.Forms.Label
	Public WithEvents lblLong As System.Windows.Forms.Label
	Public WithEvents lblLat As System.Windows.Forms.Label
	Public WithEvents lblPID As System.Windows.Forms.Label
	Public WithEvents fraFrom As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeoInvOblaLor))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.txtBkAz = New System.Windows.Forms.TextBox
Me.txtFdAz = New System.Windows.Forms.TextBox
Me.txtEllpDistM = New System.Windows.Forms.TextBox
Me.txtToDesig = New System.Windows.Forms.TextBox
Me.txtEHt2 = New System.Windows.Forms.TextBox
Me.txtToSource = New System.Windows.Forms.TextBox
Me.txtToLat = New System.Windows.Forms.TextBox
Me.txtToLon = New System.Windows.Forms.TextBox
Me.txtFromDesig = New System.Windows.Forms.TextBox
Me.txtEHt1 = New System.Windows.Forms.TextBox
Me.txtFromSource = New System.Windows.Forms.TextBox
Me.txtLongitude = New System.Windows.Forms.TextBox
Me.txtLatitude = New System.Windows.Forms.TextBox
Me.cmdClear = New System.Windows.Forms.Button
Me.OptInverse = New System.Windows.Forms.RadioButton
Me.OptForward = New System.Windows.Forms.RadioButton
Me.cmdPrint = New System.Windows.Forms.Button
Me.cmdCompute = New System.Windows.Forms.Button
Me.cmdExit = New System.Windows.Forms.Button
Me.FraExact = New System.Windows.Forms.GroupBox
Me.optMeters = New System.Windows.Forms.RadioButton
Me.optFt = New System.Windows.Forms.RadioButton
Me.lblBkAz = New System.Windows.Forms.Label
Me.lblFdAz = New System.Windows.Forms.Label
Me.lblGeodDist = New System.Windows.Forms.Label
Me.fraTo = New System.Windows.Forms.GroupBox
Me.cboToPid = New System.Windows.Forms.ComboBox
Me.CmdSavePos = New System.Windows.Forms.Button
Me.lblEHt2 = New System.Windows.Forms.Label
Me.lblToSource = New System.Windows.Forms.Label
Me.lblToPID = New System.Windows.Forms.Label
Me.lblToLat = New System.Windows.Forms.Label
Me.lblToLon = New System.Windows.Forms.Label
Me.fraFrom = New System.Windows.Forms.GroupBox
Me.cboFromPid = New System.Windows.Forms.ComboBox
Me.lblEHt1 = New System.Windows.Forms.Label
Me.lblFromSource = New System.Windows.Forms.Label
Me.lblLong = New System.Windows.Forms.Label
Me.lblLat = New System.Windows.Forms.Label
Me.lblPID = New System.Windows.Forms.Label
Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
Me.FraExact.SuspendLayout()
Me.fraTo.SuspendLayout()
Me.fraFrom.SuspendLayout()
Me.SuspendLayout()
'
'txtBkAz
'
Me.txtBkAz.AcceptsReturn = True
Me.txtBkAz.BackColor = System.Drawing.Color.FromARGB(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.txtBkAz.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtBkAz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtBkAz.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtBkAz.Location = New System.Drawing.Point(335, 24)
Me.txtBkAz.MaxLength = 0
Me.txtBkAz.Name = "txtBkAz"
Me.txtBkAz.ReadOnly = True
Me.txtBkAz.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtBkAz.Size = New System.Drawing.Size(113, 22)
Me.txtBkAz.TabIndex = 11
Me.txtBkAz.TabStop = False
Me.ToolTip1.SetToolTip(Me.txtBkAz, "Geodetic azimuth from north")
'
'txtFdAz
'
Me.txtFdAz.AcceptsReturn = True
Me.txtFdAz.BackColor = System.Drawing.Color.White
Me.txtFdAz.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtFdAz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtFdAz.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtFdAz.Location = New System.Drawing.Point(103, 18)
Me.txtFdAz.MaxLength = 0
Me.txtFdAz.Name = "txtFdAz"
Me.txtFdAz.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtFdAz.Size = New System.Drawing.Size(113, 22)
Me.txtFdAz.TabIndex = 10
Me.ToolTip1.SetToolTip(Me.txtFdAz, "Geodetic azimuth from north")
'
'txtEllpDistM
'
Me.txtEllpDistM.AcceptsReturn = True
Me.txtEllpDistM.BackColor = System.Drawing.Color.White
Me.txtEllpDistM.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtEllpDistM.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtEllpDistM.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtEllpDistM.Location = New System.Drawing.Point(152, 48)
Me.txtEllpDistM.MaxLength = 0
Me.txtEllpDistM.Name = "txtEllpDistM"
Me.txtEllpDistM.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtEllpDistM.Size = New System.Drawing.Size(137, 22)
Me.txtEllpDistM.TabIndex = 12
Me.ToolTip1.SetToolTip(Me.txtEllpDistM, "Distance on the surface of the ellipsoid")
'
'txtToDesig
'
Me.txtToDesig.AcceptsReturn = True
Me.txtToDesig.BackColor = System.Drawing.SystemColors.Window
Me.txtToDesig.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtToDesig.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtToDesig.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtToDesig.Location = New System.Drawing.Point(128, 24)
Me.txtToDesig.MaxLength = 0
Me.txtToDesig.Name = "txtToDesig"
Me.txtToDesig.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtToDesig.Size = New System.Drawing.Size(241, 22)
Me.txtToDesig.TabIndex = 34
Me.ToolTip1.SetToolTip(Me.txtToDesig, "Name of mark")
'
'txtEHt2
'
Me.txtEHt2.AcceptsReturn = True
Me.txtEHt2.BackColor = System.Drawing.Color.White
Me.txtEHt2.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtEHt2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtEHt2.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtEHt2.Location = New System.Drawing.Point(376, 56)
Me.txtEHt2.MaxLength = 0
Me.txtEHt2.Name = "txtEHt2"
Me.txtEHt2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtEHt2.Size = New System.Drawing.Size(89, 22)
Me.txtEHt2.TabIndex = 9
Me.ToolTip1.SetToolTip(Me.txtEHt2, "Longitude of mark (DDDMMSS.sssss)")
'
'txtToSource
'
Me.txtToSource.AcceptsReturn = True
Me.txtToSource.BackColor = System.Drawing.Color.FromARGB(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.txtToSource.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtToSource.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtToSource.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtToSource.Location = New System.Drawing.Point(440, 24)
Me.txtToSource.MaxLength = 0
Me.txtToSource.Name = "txtToSource"
Me.txtToSource.ReadOnly = True
Me.txtToSource.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtToSource.Size = New System.Drawing.Size(25, 22)
Me.txtToSource.TabIndex = 6
Me.txtToSource.TabStop = False
Me.ToolTip1.SetToolTip(Me.txtToSource, "A-Adjusted, S-Scaled")
'
'txtToLat
'
Me.txtToLat.AcceptsReturn = True
Me.txtToLat.BackColor = System.Drawing.Color.White
Me.txtToLat.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtToLat.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtToLat.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtToLat.Location = New System.Drawing.Point(40, 56)
Me.txtToLat.MaxLength = 0
Me.txtToLat.Name = "txtToLat"
Me.txtToLat.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtToLat.Size = New System.Drawing.Size(113, 22)
Me.txtToLat.TabIndex = 7
Me.ToolTip1.SetToolTip(Me.txtToLat, "Latitude of mark (DDMMSS.sssss)")
'
'txtToLon
'
Me.txtToLon.AcceptsReturn = True
Me.txtToLon.BackColor = System.Drawing.Color.White
Me.txtToLon.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtToLon.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtToLon.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtToLon.Location = New System.Drawing.Point(200, 56)
Me.txtToLon.MaxLength = 0
Me.txtToLon.Name = "txtToLon"
Me.txtToLon.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtToLon.Size = New System.Drawing.Size(121, 22)
Me.txtToLon.TabIndex = 8
Me.ToolTip1.SetToolTip(Me.txtToLon, "Longitude of mark (DDDMMSS.sssss)")
'
'txtFromDesig
'
Me.txtFromDesig.AcceptsReturn = True
Me.txtFromDesig.BackColor = System.Drawing.SystemColors.Window
Me.txtFromDesig.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtFromDesig.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtFromDesig.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtFromDesig.Location = New System.Drawing.Point(128, 24)
Me.txtFromDesig.MaxLength = 0
Me.txtFromDesig.Name = "txtFromDesig"
Me.txtFromDesig.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtFromDesig.Size = New System.Drawing.Size(241, 22)
Me.txtFromDesig.TabIndex = 33
Me.ToolTip1.SetToolTip(Me.txtFromDesig, "Name of mark")
'
'txtEHt1
'
Me.txtEHt1.AcceptsReturn = True
Me.txtEHt1.BackColor = System.Drawing.Color.White
Me.txtEHt1.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtEHt1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtEHt1.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtEHt1.Location = New System.Drawing.Point(376, 56)
Me.txtEHt1.MaxLength = 0
Me.txtEHt1.Name = "txtEHt1"
Me.txtEHt1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtEHt1.Size = New System.Drawing.Size(89, 22)
Me.txtEHt1.TabIndex = 5
Me.ToolTip1.SetToolTip(Me.txtEHt1, "Longitude of mark (DDDMMSS.sssss)")
'
'txtFromSource
'
Me.txtFromSource.AcceptsReturn = True
Me.txtFromSource.BackColor = System.Drawing.Color.FromARGB(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.txtFromSource.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtFromSource.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtFromSource.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtFromSource.Location = New System.Drawing.Point(440, 24)
Me.txtFromSource.MaxLength = 0
Me.txtFromSource.Name = "txtFromSource"
Me.txtFromSource.ReadOnly = True
Me.txtFromSource.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtFromSource.Size = New System.Drawing.Size(25, 22)
Me.txtFromSource.TabIndex = 2
Me.txtFromSource.TabStop = False
Me.ToolTip1.SetToolTip(Me.txtFromSource, "A-Adjusted, S-Scaled")
'
'txtLongitude
'
Me.txtLongitude.AcceptsReturn = True
Me.txtLongitude.BackColor = System.Drawing.Color.White
Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtLongitude.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtLongitude.Location = New System.Drawing.Point(200, 56)
Me.txtLongitude.MaxLength = 0
Me.txtLongitude.Name = "txtLongitude"
Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLongitude.Size = New System.Drawing.Size(121, 22)
Me.txtLongitude.TabIndex = 4
Me.ToolTip1.SetToolTip(Me.txtLongitude, "Longitude of mark (DDDMMSS.sssss)")
'
'txtLatitude
'
Me.txtLatitude.AcceptsReturn = True
Me.txtLatitude.BackColor = System.Drawing.Color.White
Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtLatitude.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtLatitude.Location = New System.Drawing.Point(40, 56)
Me.txtLatitude.MaxLength = 0
Me.txtLatitude.Name = "txtLatitude"
Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLatitude.Size = New System.Drawing.Size(113, 22)
Me.txtLatitude.TabIndex = 3
Me.ToolTip1.SetToolTip(Me.txtLatitude, "Latitude of mark (DDMMSS.sssss)")
'
'cmdClear
'
Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClear.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdClear.Location = New System.Drawing.Point(266, 352)
Me.cmdClear.Name = "cmdClear"
Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClear.Size = New System.Drawing.Size(81, 25)
Me.cmdClear.TabIndex = 35
Me.cmdClear.Text = "Clear"
Me.cmdClear.UseVisualStyleBackColor = False
'
'OptInverse
'
Me.OptInverse.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.OptInverse.Cursor = System.Windows.Forms.Cursors.Default
Me.OptInverse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.OptInverse.ForeColor = System.Drawing.SystemColors.ControlText
Me.OptInverse.Location = New System.Drawing.Point(248, 8)
Me.OptInverse.Name = "OptInverse"
Me.OptInverse.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.OptInverse.Size = New System.Drawing.Size(137, 17)
Me.OptInverse.TabIndex = 1
Me.OptInverse.TabStop = True
Me.OptInverse.Text = "Geodetic Inverse"
Me.OptInverse.UseVisualStyleBackColor = False
'
'OptForward
'
Me.OptForward.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.OptForward.Checked = True
Me.OptForward.Cursor = System.Windows.Forms.Cursors.Default
Me.OptForward.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.OptForward.ForeColor = System.Drawing.SystemColors.ControlText
Me.OptForward.Location = New System.Drawing.Point(80, 8)
Me.OptForward.Name = "OptForward"
Me.OptForward.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.OptForward.Size = New System.Drawing.Size(137, 17)
Me.OptForward.TabIndex = 0
Me.OptForward.TabStop = True
Me.OptForward.Text = "Geodetic Forward"
Me.OptForward.UseVisualStyleBackColor = False
'
'cmdPrint
'
Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdPrint.Location = New System.Drawing.Point(160, 352)
Me.cmdPrint.Name = "cmdPrint"
Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdPrint.Size = New System.Drawing.Size(81, 25)
Me.cmdPrint.TabIndex = 14
Me.cmdPrint.Text = "&Print"
Me.cmdPrint.UseVisualStyleBackColor = False
'
'cmdCompute
'
Me.cmdCompute.BackColor = System.Drawing.SystemColors.Control
Me.cmdCompute.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdCompute.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCompute.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdCompute.Location = New System.Drawing.Point(48, 352)
Me.cmdCompute.Name = "cmdCompute"
Me.cmdCompute.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdCompute.Size = New System.Drawing.Size(81, 25)
Me.cmdCompute.TabIndex = 13
Me.cmdCompute.Text = "&Comp"
Me.cmdCompute.UseVisualStyleBackColor = False
'
'cmdExit
'
Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdExit.Location = New System.Drawing.Point(375, 351)
Me.cmdExit.Name = "cmdExit"
Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdExit.Size = New System.Drawing.Size(81, 25)
Me.cmdExit.TabIndex = 15
Me.cmdExit.Text = "E&xit"
Me.cmdExit.UseVisualStyleBackColor = False
'
'FraExact
'
Me.FraExact.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.FraExact.Controls.Add(Me.optMeters)
Me.FraExact.Controls.Add(Me.optFt)
Me.FraExact.Controls.Add(Me.txtBkAz)
Me.FraExact.Controls.Add(Me.txtFdAz)
Me.FraExact.Controls.Add(Me.txtEllpDistM)
Me.FraExact.Controls.Add(Me.lblBkAz)
Me.FraExact.Controls.Add(Me.lblFdAz)
Me.FraExact.Controls.Add(Me.lblGeodDist)
Me.FraExact.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FraExact.ForeColor = System.Drawing.SystemColors.ControlText
Me.FraExact.Location = New System.Drawing.Point(8, 128)
Me.FraExact.Name = "FraExact"
Me.FraExact.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.FraExact.Size = New System.Drawing.Size(490, 81)
Me.FraExact.TabIndex = 31
Me.FraExact.TabStop = False
Me.FraExact.Text = "Course Data"
'
'optMeters
'
Me.optMeters.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.optMeters.Checked = True
Me.optMeters.Cursor = System.Windows.Forms.Cursors.Default
Me.optMeters.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optMeters.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMeters.Location = New System.Drawing.Point(392, 50)
Me.optMeters.Name = "optMeters"
Me.optMeters.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMeters.Size = New System.Drawing.Size(73, 17)
Me.optMeters.TabIndex = 39
Me.optMeters.TabStop = True
Me.optMeters.Text = "Meters"
Me.optMeters.UseVisualStyleBackColor = False
'
'optFt
'
Me.optFt.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.optFt.Cursor = System.Windows.Forms.Cursors.Default
Me.optFt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optFt.ForeColor = System.Drawing.SystemColors.ControlText
Me.optFt.Location = New System.Drawing.Point(320, 50)
Me.optFt.Name = "optFt"
Me.optFt.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optFt.Size = New System.Drawing.Size(57, 17)
Me.optFt.TabIndex = 38
Me.optFt.TabStop = True
Me.optFt.Text = "Feet"
Me.optFt.UseVisualStyleBackColor = False
'
'lblBkAz
'
Me.lblBkAz.BackColor = System.Drawing.Color.Transparent
Me.lblBkAz.Cursor = System.Windows.Forms.Cursors.Default
Me.lblBkAz.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblBkAz.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblBkAz.Location = New System.Drawing.Point(264, 24)
Me.lblBkAz.Name = "lblBkAz"
Me.lblBkAz.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblBkAz.Size = New System.Drawing.Size(65, 17)
Me.lblBkAz.TabIndex = 24
Me.lblBkAz.Text = "Back Az:"
'
'lblFdAz
'
Me.lblFdAz.BackColor = System.Drawing.Color.Transparent
Me.lblFdAz.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFdAz.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblFdAz.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFdAz.Location = New System.Drawing.Point(16, 24)
Me.lblFdAz.Name = "lblFdAz"
Me.lblFdAz.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblFdAz.Size = New System.Drawing.Size(81, 17)
Me.lblFdAz.TabIndex = 23
Me.lblFdAz.Text = "Forward Az:"
'
'lblGeodDist
'
Me.lblGeodDist.BackColor = System.Drawing.Color.Transparent
Me.lblGeodDist.Cursor = System.Windows.Forms.Cursors.Default
Me.lblGeodDist.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblGeodDist.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblGeodDist.Location = New System.Drawing.Point(16, 48)
Me.lblGeodDist.Name = "lblGeodDist"
Me.lblGeodDist.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblGeodDist.Size = New System.Drawing.Size(129, 17)
Me.lblGeodDist.TabIndex = 22
Me.lblGeodDist.Text = "Ellipsoidal Distance:"
'
'fraTo
'
Me.fraTo.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.fraTo.Controls.Add(Me.cboToPid)
Me.fraTo.Controls.Add(Me.txtToDesig)
Me.fraTo.Controls.Add(Me.CmdSavePos)
Me.fraTo.Controls.Add(Me.txtEHt2)
Me.fraTo.Controls.Add(Me.txtToSource)
Me.fraTo.Controls.Add(Me.txtToLat)
Me.fraTo.Controls.Add(Me.txtToLon)
Me.fraTo.Controls.Add(Me.lblEHt2)
Me.fraTo.Controls.Add(Me.lblToSource)
Me.fraTo.Controls.Add(Me.lblToPID)
Me.fraTo.Controls.Add(Me.lblToLat)
Me.fraTo.Controls.Add(Me.lblToLon)
Me.fraTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraTo.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraTo.Location = New System.Drawing.Point(8, 216)
Me.fraTo.Name = "fraTo"
Me.fraTo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraTo.Size = New System.Drawing.Size(490, 129)
Me.fraTo.TabIndex = 30
Me.fraTo.TabStop = False
Me.fraTo.Text = "To Station"
'
'cboToPid
'
Me.cboToPid.BackColor = System.Drawing.SystemColors.Window
Me.cboToPid.Cursor = System.Windows.Forms.Cursors.Default
Me.cboToPid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboToPid.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboToPid.Location = New System.Drawing.Point(40, 24)
Me.cboToPid.Name = "cboToPid"
Me.cboToPid.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboToPid.Size = New System.Drawing.Size(73, 24)
Me.cboToPid.TabIndex = 37
'
'CmdSavePos
'
Me.CmdSavePos.BackColor = System.Drawing.SystemColors.Control
Me.CmdSavePos.Cursor = System.Windows.Forms.Cursors.Default
Me.CmdSavePos.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.CmdSavePos.ForeColor = System.Drawing.SystemColors.ControlText
Me.CmdSavePos.Location = New System.Drawing.Point(168, 98)
Me.CmdSavePos.Name = "CmdSavePos"
Me.CmdSavePos.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CmdSavePos.Size = New System.Drawing.Size(153, 25)
Me.CmdSavePos.TabIndex = 32
Me.CmdSavePos.Text = "Send to NGS"
Me.CmdSavePos.UseVisualStyleBackColor = False
'
'lblEHt2
'
Me.lblEHt2.BackColor = System.Drawing.Color.Transparent
Me.lblEHt2.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEHt2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEHt2.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblEHt2.Location = New System.Drawing.Point(327, 56)
Me.lblEHt2.Name = "lblEHt2"
Me.lblEHt2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEHt2.Size = New System.Drawing.Size(42, 17)
Me.lblEHt2.TabIndex = 27
Me.lblEHt2.Text = "E Ht:"
Me.lblEHt2.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblToSource
'
Me.lblToSource.BackColor = System.Drawing.Color.Transparent
Me.lblToSource.Cursor = System.Windows.Forms.Cursors.Default
Me.lblToSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblToSource.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblToSource.Location = New System.Drawing.Point(368, 24)
Me.lblToSource.Name = "lblToSource"
Me.lblToSource.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblToSource.Size = New System.Drawing.Size(57, 17)
Me.lblToSource.TabIndex = 26
Me.lblToSource.Text = "Source:"
Me.lblToSource.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblToPID
'
Me.lblToPID.BackColor = System.Drawing.Color.Transparent
Me.lblToPID.Cursor = System.Windows.Forms.Cursors.Default
Me.lblToPID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblToPID.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblToPID.Location = New System.Drawing.Point(4, 26)
Me.lblToPID.Name = "lblToPID"
Me.lblToPID.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblToPID.Size = New System.Drawing.Size(33, 17)
Me.lblToPID.TabIndex = 21
Me.lblToPID.Text = "PID:"
Me.lblToPID.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblToLat
'
Me.lblToLat.BackColor = System.Drawing.Color.Transparent
Me.lblToLat.Cursor = System.Windows.Forms.Cursors.Default
Me.lblToLat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblToLat.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblToLat.Location = New System.Drawing.Point(3, 56)
Me.lblToLat.Name = "lblToLat"
Me.lblToLat.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblToLat.Size = New System.Drawing.Size(30, 17)
Me.lblToLat.TabIndex = 20
Me.lblToLat.Text = "Lat:"
Me.lblToLat.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblToLon
'
Me.lblToLon.BackColor = System.Drawing.Color.Transparent
Me.lblToLon.Cursor = System.Windows.Forms.Cursors.Default
Me.lblToLon.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblToLon.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblToLon.Location = New System.Drawing.Point(160, 56)
Me.lblToLon.Name = "lblToLon"
Me.lblToLon.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblToLon.Size = New System.Drawing.Size(33, 17)
Me.lblToLon.TabIndex = 19
Me.lblToLon.Text = "Lon:"
Me.lblToLon.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'fraFrom
'
Me.fraFrom.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.fraFrom.Controls.Add(Me.cboFromPid)
Me.fraFrom.Controls.Add(Me.txtFromDesig)
Me.fraFrom.Controls.Add(Me.txtEHt1)
Me.fraFrom.Controls.Add(Me.txtFromSource)
Me.fraFrom.Controls.Add(Me.txtLongitude)
Me.fraFrom.Controls.Add(Me.txtLatitude)
Me.fraFrom.Controls.Add(Me.lblEHt1)
Me.fraFrom.Controls.Add(Me.lblFromSource)
Me.fraFrom.Controls.Add(Me.lblLong)
Me.fraFrom.Controls.Add(Me.lblLat)
Me.fraFrom.Controls.Add(Me.lblPID)
Me.fraFrom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraFrom.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraFrom.Location = New System.Drawing.Point(8, 32)
Me.fraFrom.Name = "fraFrom"
Me.fraFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraFrom.Size = New System.Drawing.Size(490, 89)
Me.fraFrom.TabIndex = 29
Me.fraFrom.TabStop = False
Me.fraFrom.Text = "From Station"
'
'cboFromPid
'
Me.cboFromPid.BackColor = System.Drawing.SystemColors.Window
Me.cboFromPid.Cursor = System.Windows.Forms.Cursors.Default
Me.cboFromPid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboFromPid.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboFromPid.Location = New System.Drawing.Point(40, 24)
Me.cboFromPid.Name = "cboFromPid"
Me.cboFromPid.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboFromPid.Size = New System.Drawing.Size(73, 24)
Me.cboFromPid.TabIndex = 36
'
'lblEHt1
'
Me.lblEHt1.BackColor = System.Drawing.Color.Transparent
Me.lblEHt1.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEHt1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEHt1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblEHt1.Location = New System.Drawing.Point(327, 56)
Me.lblEHt1.Name = "lblEHt1"
Me.lblEHt1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEHt1.Size = New System.Drawing.Size(42, 17)
Me.lblEHt1.TabIndex = 28
Me.lblEHt1.Text = "E Ht:"
Me.lblEHt1.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblFromSource
'
Me.lblFromSource.BackColor = System.Drawing.Color.Transparent
Me.lblFromSource.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFromSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblFromSource.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFromSource.Location = New System.Drawing.Point(368, 24)
Me.lblFromSource.Name = "lblFromSource"
Me.lblFromSource.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblFromSource.Size = New System.Drawing.Size(57, 17)
Me.lblFromSource.TabIndex = 25
Me.lblFromSource.Text = "Source:"
Me.lblFromSource.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblLong
'
Me.lblLong.BackColor = System.Drawing.Color.Transparent
Me.lblLong.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLong.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblLong.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblLong.Location = New System.Drawing.Point(160, 56)
Me.lblLong.Name = "lblLong"
Me.lblLong.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLong.Size = New System.Drawing.Size(33, 17)
Me.lblLong.TabIndex = 18
Me.lblLong.Text = "Lon:"
Me.lblLong.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblLat
'
Me.lblLat.BackColor = System.Drawing.Color.Transparent
Me.lblLat.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblLat.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblLat.Location = New System.Drawing.Point(0, 56)
Me.lblLat.Name = "lblLat"
Me.lblLat.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLat.Size = New System.Drawing.Size(33, 17)
Me.lblLat.TabIndex = 17
Me.lblLat.Text = "Lat:"
Me.lblLat.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblPID
'
Me.lblPID.BackColor = System.Drawing.Color.Transparent
Me.lblPID.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPID.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPID.Location = New System.Drawing.Point(4, 26)
Me.lblPID.Name = "lblPID"
Me.lblPID.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPID.Size = New System.Drawing.Size(33, 17)
Me.lblPID.TabIndex = 16
Me.lblPID.Text = "PID:"
Me.lblPID.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'PrintForm1
'
Me.PrintForm1.DocumentName = "document"
Me.PrintForm1.Form = Me
Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
Me.PrintForm1.PrintFileName = Nothing
'
'frmGeoInvOblaLor
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(505, 393)
Me.Controls.Add(Me.cmdClear)
Me.Controls.Add(Me.OptInverse)
Me.Controls.Add(Me.OptForward)
Me.Controls.Add(Me.cmdPrint)
Me.Controls.Add(Me.cmdCompute)
Me.Controls.Add(Me.cmdExit)
Me.Controls.Add(Me.FraExact)
Me.Controls.Add(Me.fraTo)
Me.Controls.Add(Me.fraFrom)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(3, 28)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmGeoInvOblaLor"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Geodetic Forward/Inverse"
Me.FraExact.ResumeLayout(False)
Me.FraExact.PerformLayout()
Me.fraTo.ResumeLayout(False)
Me.fraTo.PerformLayout()
Me.fraFrom.ResumeLayout(False)
Me.fraFrom.PerformLayout()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
#End Region 
End Class
