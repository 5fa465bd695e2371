Partial Class frmRecovery
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecovery))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdGeoFwd = New System.Windows.Forms.Button()
        Me.cboApp = New System.Windows.Forms.ComboBox()
        Me.cmdNbr = New System.Windows.Forms.Button()
        Me.cmdPhotoList = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.txtHemi2 = New System.Windows.Forms.TextBox()
        Me.txtHemi1 = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.cmdGoogleView = New System.Windows.Forms.Button()
        Me.cboCounty = New System.Windows.Forms.ComboBox()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.cboSatellite = New System.Windows.Forms.ComboBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtSubmitterName = New System.Windows.Forms.TextBox()
        Me.cboCondition = New System.Windows.Forms.ComboBox()
        Me.cboRecAgcy = New System.Windows.Forms.ComboBox()
        Me.cboRcvrAgcyGrp = New System.Windows.Forms.ComboBox()
        Me.txtDateRec = New System.Windows.Forms.TextBox()
        Me.txtRecCOP = New System.Windows.Forms.TextBox()
        Me.cboAgcyInsc = New System.Windows.Forms.ComboBox()
        Me.cboLogoGroup = New System.Windows.Forms.ComboBox()
        Me.cboSurfSet = New System.Windows.Forms.ComboBox()
        Me.cboStabOver = New System.Windows.Forms.ComboBox()
        Me.cboSurfMag = New System.Windows.Forms.ComboBox()
        Me.cboSurfType = New System.Windows.Forms.ComboBox()
        Me.cboSurfCat = New System.Windows.Forms.ComboBox()
        Me.cboFPRCode = New System.Windows.Forms.ComboBox()
        Me.cboFPRUnits = New System.Windows.Forms.ComboBox()
        Me.txtFPRHt = New System.Windows.Forms.TextBox()
        Me.txtSetPhrase = New System.Windows.Forms.TextBox()
        Me.txtStamp = New System.Windows.Forms.TextBox()
        Me.lblFPR = New System.Windows.Forms.Label()
        Me.cmdTextForm = New System.Windows.Forms.Button()
        Me.txtAlias = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtDesignation = New System.Windows.Forms.TextBox()
        Me.cboPid = New System.Windows.Forms.ComboBox()
        Me.fraRecovery = New System.Windows.Forms.GroupBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lbSubmitterName = New System.Windows.Forms.Label()
        Me.lblAgency = New System.Windows.Forms.Label()
        Me.lblDatRec = New System.Windows.Forms.Label()
        Me.lblCop = New System.Windows.Forms.Label()
        Me.lblCondition = New System.Windows.Forms.Label()
        Me.fraSurfMk = New System.Windows.Forms.GroupBox()
        Me.lblSurfCat = New System.Windows.Forms.Label()
        Me.lblslash = New System.Windows.Forms.Label()
        Me.lblStamp = New System.Windows.Forms.Label()
        Me.lblInscrAgcy = New System.Windows.Forms.Label()
        Me.lblStabOver = New System.Windows.Forms.Label()
        Me.lblSurfSet = New System.Windows.Forms.Label()
        Me.lblSurfMag = New System.Windows.Forms.Label()
        Me.lblSurfType = New System.Windows.Forms.Label()
        Me.lblApp = New System.Windows.Forms.Label()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.lblLongitude = New System.Windows.Forms.Label()
        Me.lblCounty = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblSatellite = New System.Windows.Forms.Label()
        Me.lblAlias = New System.Windows.Forms.Label()
        Me.lblPid = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.fraRecovery.SuspendLayout()
        Me.fraSurfMk.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdGeoFwd
        '
        Me.cmdGeoFwd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGeoFwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGeoFwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGeoFwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGeoFwd.Location = New System.Drawing.Point(520, 44)
        Me.cmdGeoFwd.Name = "cmdGeoFwd"
        Me.cmdGeoFwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGeoFwd.Size = New System.Drawing.Size(24, 22)
        Me.cmdGeoFwd.TabIndex = 65
        Me.cmdGeoFwd.TabStop = False
        Me.cmdGeoFwd.Text = "G"
        Me.ToolTip1.SetToolTip(Me.cmdGeoFwd, "Geodetic Forward/Inverse")
        Me.cmdGeoFwd.UseVisualStyleBackColor = False
        '
        'cboApp
        '
        Me.cboApp.BackColor = System.Drawing.SystemColors.Window
        Me.cboApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboApp.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboApp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboApp.Location = New System.Drawing.Point(384, 22)
        Me.cboApp.Name = "cboApp"
        Me.cboApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboApp.Size = New System.Drawing.Size(38, 22)
        Me.cboApp.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cboApp, "Special application")
        '
        'cmdNbr
        '
        Me.cmdNbr.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNbr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNbr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNbr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNbr.Location = New System.Drawing.Point(544, 44)
        Me.cmdNbr.Name = "cmdNbr"
        Me.cmdNbr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNbr.Size = New System.Drawing.Size(24, 22)
        Me.cmdNbr.TabIndex = 13
        Me.cmdNbr.TabStop = False
        Me.cmdNbr.Text = "N"
        Me.ToolTip1.SetToolTip(Me.cmdNbr, "List neighbors in NGS IDB")
        Me.cmdNbr.UseVisualStyleBackColor = False
        '
        'cmdPhotoList
        '
        Me.cmdPhotoList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPhotoList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPhotoList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPhotoList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPhotoList.Location = New System.Drawing.Point(568, 44)
        Me.cmdPhotoList.Name = "cmdPhotoList"
        Me.cmdPhotoList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPhotoList.Size = New System.Drawing.Size(24, 22)
        Me.cmdPhotoList.TabIndex = 14
        Me.cmdPhotoList.TabStop = False
        Me.cmdPhotoList.Text = "W"
        Me.ToolTip1.SetToolTip(Me.cmdPhotoList, "View photos in NGS IDB")
        Me.cmdPhotoList.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(336, 214)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(64, 22)
        Me.cmdClear.TabIndex = 39
        Me.cmdClear.Text = "&Clear"
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Clear all entries")
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'txtHemi2
        '
        Me.txtHemi2.AcceptsReturn = True
        Me.txtHemi2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHemi2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHemi2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHemi2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHemi2.Location = New System.Drawing.Point(568, 22)
        Me.txtHemi2.MaxLength = 0
        Me.txtHemi2.Name = "txtHemi2"
        Me.txtHemi2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHemi2.Size = New System.Drawing.Size(25, 20)
        Me.txtHemi2.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtHemi2, "Req-W-West Longitude, E-East Longitude")
        '
        'txtHemi1
        '
        Me.txtHemi1.AcceptsReturn = True
        Me.txtHemi1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHemi1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHemi1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHemi1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHemi1.Location = New System.Drawing.Point(568, 0)
        Me.txtHemi1.MaxLength = 0
        Me.txtHemi1.Name = "txtHemi1"
        Me.txtHemi1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHemi1.Size = New System.Drawing.Size(25, 20)
        Me.txtHemi1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtHemi1, "Req-N-North Latitude, S-South Latitude")
        '
        'txtLongitude
        '
        Me.txtLongitude.AcceptsReturn = True
        Me.txtLongitude.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLongitude.Location = New System.Drawing.Point(464, 22)
        Me.txtLongitude.MaxLength = 0
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLongitude.Size = New System.Drawing.Size(105, 20)
        Me.txtLongitude.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtLongitude, "Click here and press F2 to enter as DDDMM.mmm")
        '
        'txtLatitude
        '
        Me.txtLatitude.AcceptsReturn = True
        Me.txtLatitude.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatitude.Location = New System.Drawing.Point(472, 0)
        Me.txtLatitude.MaxLength = 0
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatitude.Size = New System.Drawing.Size(97, 20)
        Me.txtLatitude.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtLatitude, "Click here and press F2 to enter as DDMM.mmm")
        '
        'cmdGoogleView
        '
        Me.cmdGoogleView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoogleView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoogleView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoogleView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoogleView.Image = CType(resources.GetObject("cmdGoogleView.Image"), System.Drawing.Image)
        Me.cmdGoogleView.Location = New System.Drawing.Point(480, 44)
        Me.cmdGoogleView.Name = "cmdGoogleView"
        Me.cmdGoogleView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoogleView.Size = New System.Drawing.Size(33, 30)
        Me.cmdGoogleView.TabIndex = 12
        Me.cmdGoogleView.TabStop = False
        Me.cmdGoogleView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdGoogleView, "Display in Google Earth")
        Me.cmdGoogleView.UseVisualStyleBackColor = False
        '
        'cboCounty
        '
        Me.cboCounty.BackColor = System.Drawing.SystemColors.Window
        Me.cboCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCounty.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCounty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCounty.Location = New System.Drawing.Point(240, 44)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCounty.Size = New System.Drawing.Size(233, 22)
        Me.cboCounty.Sorted = True
        Me.cboCounty.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cboCounty, "County where mark is located")
        '
        'cboState
        '
        Me.cboState.BackColor = System.Drawing.SystemColors.Window
        Me.cboState.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboState.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboState.Location = New System.Drawing.Point(145, 44)
        Me.cboState.Name = "cboState"
        Me.cboState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboState.Size = New System.Drawing.Size(41, 22)
        Me.cboState.Sorted = True
        Me.cboState.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboState, "State where mark is located")
        '
        'cboCountry
        '
        Me.cboCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cboCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCountry.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCountry.Location = New System.Drawing.Point(62, 44)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCountry.Size = New System.Drawing.Size(41, 22)
        Me.cboCountry.Sorted = True
        Me.cboCountry.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cboCountry, "Country where mark is located")
        '
        'cboSatellite
        '
        Me.cboSatellite.BackColor = System.Drawing.SystemColors.Window
        Me.cboSatellite.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSatellite.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSatellite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSatellite.Location = New System.Drawing.Point(40, 22)
        Me.cboSatellite.Name = "cboSatellite"
        Me.cboSatellite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSatellite.Size = New System.Drawing.Size(38, 22)
        Me.cboSatellite.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboSatellite, "Suitability for GPS observations")
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(200, 214)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(64, 22)
        Me.cmdSave.TabIndex = 38
        Me.cmdSave.Text = "&Save"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save data for submission to NGS")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = True
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Location = New System.Drawing.Point(272, 36)
        Me.txtEmail.MaxLength = 0
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(313, 20)
        Me.txtEmail.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.txtEmail, "Submitters email address")
        '
        'txtSubmitterName
        '
        Me.txtSubmitterName.AcceptsReturn = True
        Me.txtSubmitterName.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubmitterName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubmitterName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubmitterName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSubmitterName.Location = New System.Drawing.Point(62, 36)
        Me.txtSubmitterName.MaxLength = 0
        Me.txtSubmitterName.Name = "txtSubmitterName"
        Me.txtSubmitterName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubmitterName.Size = New System.Drawing.Size(163, 20)
        Me.txtSubmitterName.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtSubmitterName, "Submitters name")
        '
        'cboCondition
        '
        Me.cboCondition.BackColor = System.Drawing.SystemColors.Window
        Me.cboCondition.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCondition.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCondition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCondition.Location = New System.Drawing.Point(548, 14)
        Me.cboCondition.Name = "cboCondition"
        Me.cboCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCondition.Size = New System.Drawing.Size(38, 22)
        Me.cboCondition.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.cboCondition, "Physical condition of mark")
        '
        'cboRecAgcy
        '
        Me.cboRecAgcy.BackColor = System.Drawing.SystemColors.Window
        Me.cboRecAgcy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRecAgcy.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRecAgcy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRecAgcy.Location = New System.Drawing.Point(108, 14)
        Me.cboRecAgcy.Name = "cboRecAgcy"
        Me.cboRecAgcy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRecAgcy.Size = New System.Drawing.Size(69, 22)
        Me.cboRecAgcy.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboRecAgcy, "Recovering agency code ex: GEOCAC")
        '
        'cboRcvrAgcyGrp
        '
        Me.cboRcvrAgcyGrp.BackColor = System.Drawing.SystemColors.Window
        Me.cboRcvrAgcyGrp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRcvrAgcyGrp.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRcvrAgcyGrp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRcvrAgcyGrp.Location = New System.Drawing.Point(72, 14)
        Me.cboRcvrAgcyGrp.Name = "cboRcvrAgcyGrp"
        Me.cboRcvrAgcyGrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRcvrAgcyGrp.Size = New System.Drawing.Size(38, 22)
        Me.cboRcvrAgcyGrp.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cboRcvrAgcyGrp, "Category of recovering agency ex: L")
        '
        'txtDateRec
        '
        Me.txtDateRec.AcceptsReturn = True
        Me.txtDateRec.BackColor = System.Drawing.SystemColors.Window
        Me.txtDateRec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDateRec.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateRec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDateRec.Location = New System.Drawing.Point(296, 14)
        Me.txtDateRec.MaxLength = 0
        Me.txtDateRec.Name = "txtDateRec"
        Me.txtDateRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDateRec.Size = New System.Drawing.Size(69, 20)
        Me.txtDateRec.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtDateRec, "(YYYYMMDD)")
        '
        'txtRecCOP
        '
        Me.txtRecCOP.AcceptsReturn = True
        Me.txtRecCOP.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecCOP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecCOP.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecCOP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecCOP.Location = New System.Drawing.Point(444, 14)
        Me.txtRecCOP.MaxLength = 0
        Me.txtRecCOP.Name = "txtRecCOP"
        Me.txtRecCOP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecCOP.Size = New System.Drawing.Size(33, 20)
        Me.txtRecCOP.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.txtRecCOP, "Person responsible for recovering mark")
        '
        'cboAgcyInsc
        '
        Me.cboAgcyInsc.BackColor = System.Drawing.SystemColors.Window
        Me.cboAgcyInsc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAgcyInsc.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgcyInsc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAgcyInsc.Location = New System.Drawing.Point(78, 58)
        Me.cboAgcyInsc.Name = "cboAgcyInsc"
        Me.cboAgcyInsc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAgcyInsc.Size = New System.Drawing.Size(69, 22)
        Me.cboAgcyInsc.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.cboAgcyInsc, "Agency symbol")
        '
        'cboLogoGroup
        '
        Me.cboLogoGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cboLogoGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLogoGroup.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLogoGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLogoGroup.Location = New System.Drawing.Point(40, 56)
        Me.cboLogoGroup.Name = "cboLogoGroup"
        Me.cboLogoGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLogoGroup.Size = New System.Drawing.Size(38, 22)
        Me.cboLogoGroup.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.cboLogoGroup, "Category of the agency cast in the mark")
        '
        'cboSurfSet
        '
        Me.cboSurfSet.BackColor = System.Drawing.SystemColors.Window
        Me.cboSurfSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSurfSet.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSurfSet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSurfSet.Location = New System.Drawing.Point(80, 36)
        Me.cboSurfSet.Name = "cboSurfSet"
        Me.cboSurfSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSurfSet.Size = New System.Drawing.Size(49, 22)
        Me.cboSurfSet.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cboSurfSet, "Class of marker")
        '
        'cboStabOver
        '
        Me.cboStabOver.BackColor = System.Drawing.SystemColors.Window
        Me.cboStabOver.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStabOver.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStabOver.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStabOver.Location = New System.Drawing.Point(355, 14)
        Me.cboStabOver.Name = "cboStabOver"
        Me.cboStabOver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStabOver.Size = New System.Drawing.Size(38, 22)
        Me.cboStabOver.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.cboStabOver, "Resistance to vertical movement")
        '
        'cboSurfMag
        '
        Me.cboSurfMag.BackColor = System.Drawing.SystemColors.Window
        Me.cboSurfMag.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSurfMag.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSurfMag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSurfMag.Location = New System.Drawing.Point(240, 14)
        Me.cboSurfMag.Name = "cboSurfMag"
        Me.cboSurfMag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSurfMag.Size = New System.Drawing.Size(38, 22)
        Me.cboSurfMag.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.cboSurfMag, "Magnetic property")
        '
        'cboSurfType
        '
        Me.cboSurfType.BackColor = System.Drawing.SystemColors.Window
        Me.cboSurfType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSurfType.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSurfType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSurfType.Location = New System.Drawing.Point(112, 14)
        Me.cboSurfType.Name = "cboSurfType"
        Me.cboSurfType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSurfType.Size = New System.Drawing.Size(49, 22)
        Me.cboSurfType.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.cboSurfType, "Type of monument")
        '
        'cboSurfCat
        '
        Me.cboSurfCat.BackColor = System.Drawing.SystemColors.Window
        Me.cboSurfCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSurfCat.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSurfCat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSurfCat.Location = New System.Drawing.Point(36, 14)
        Me.cboSurfCat.Name = "cboSurfCat"
        Me.cboSurfCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSurfCat.Size = New System.Drawing.Size(38, 22)
        Me.cboSurfCat.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.cboSurfCat, "Category")
        '
        'cboFPRCode
        '
        Me.cboFPRCode.BackColor = System.Drawing.SystemColors.Window
        Me.cboFPRCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFPRCode.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFPRCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFPRCode.Items.AddRange(New Object() {"F", "P", "R"})
        Me.cboFPRCode.Location = New System.Drawing.Point(476, 12)
        Me.cboFPRCode.Name = "cboFPRCode"
        Me.cboFPRCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFPRCode.Size = New System.Drawing.Size(38, 22)
        Me.cboFPRCode.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.cboFPRCode, "Flush, Projecting or Recessed with the ground")
        '
        'cboFPRUnits
        '
        Me.cboFPRUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cboFPRUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFPRUnits.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFPRUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFPRUnits.Items.AddRange(New Object() {"IN", "CM", "FT"})
        Me.cboFPRUnits.Location = New System.Drawing.Point(544, 12)
        Me.cboFPRUnits.Name = "cboFPRUnits"
        Me.cboFPRUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFPRUnits.Size = New System.Drawing.Size(41, 22)
        Me.cboFPRUnits.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.cboFPRUnits, "Units of measure")
        '
        'txtFPRHt
        '
        Me.txtFPRHt.AcceptsReturn = True
        Me.txtFPRHt.BackColor = System.Drawing.SystemColors.Window
        Me.txtFPRHt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFPRHt.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFPRHt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFPRHt.Location = New System.Drawing.Point(512, 12)
        Me.txtFPRHt.MaxLength = 0
        Me.txtFPRHt.Name = "txtFPRHt"
        Me.txtFPRHt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFPRHt.Size = New System.Drawing.Size(33, 20)
        Me.txtFPRHt.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.txtFPRHt, "Ht above/below ground surface")
        '
        'txtSetPhrase
        '
        Me.txtSetPhrase.AcceptsReturn = True
        Me.txtSetPhrase.BackColor = System.Drawing.SystemColors.Window
        Me.txtSetPhrase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSetPhrase.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetPhrase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSetPhrase.Location = New System.Drawing.Point(240, 36)
        Me.txtSetPhrase.MaxLength = 0
        Me.txtSetPhrase.Name = "txtSetPhrase"
        Me.txtSetPhrase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSetPhrase.Size = New System.Drawing.Size(345, 20)
        Me.txtSetPhrase.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.txtSetPhrase, "Specific setting phrase for certain types of markers")
        '
        'txtStamp
        '
        Me.txtStamp.AcceptsReturn = True
        Me.txtStamp.BackColor = System.Drawing.SystemColors.Window
        Me.txtStamp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStamp.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStamp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStamp.Location = New System.Drawing.Point(240, 56)
        Me.txtStamp.MaxLength = 0
        Me.txtStamp.Name = "txtStamp"
        Me.txtStamp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStamp.Size = New System.Drawing.Size(345, 20)
        Me.txtStamp.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.txtStamp, "Letters and numbers stamped into the mark")
        '
        'lblFPR
        '
        Me.lblFPR.BackColor = System.Drawing.Color.Transparent
        Me.lblFPR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFPR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFPR.Location = New System.Drawing.Point(408, 17)
        Me.lblFPR.Name = "lblFPR"
        Me.lblFPR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFPR.Size = New System.Drawing.Size(65, 17)
        Me.lblFPR.TabIndex = 59
        Me.lblFPR.Text = "Fl/Proj/Rec.:"
        Me.lblFPR.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblFPR, "Is the mark flush with the ground, projecting or recessed?")
        '
        'cmdTextForm
        '
        Me.cmdTextForm.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTextForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTextForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTextForm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTextForm.Location = New System.Drawing.Point(64, 214)
        Me.cmdTextForm.Name = "cmdTextForm"
        Me.cmdTextForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTextForm.Size = New System.Drawing.Size(64, 22)
        Me.cmdTextForm.TabIndex = 37
        Me.cmdTextForm.Text = "&Text"
        Me.ToolTip1.SetToolTip(Me.cmdTextForm, "Enter descriptive text")
        Me.cmdTextForm.UseVisualStyleBackColor = False
        '
        'txtAlias
        '
        Me.txtAlias.AcceptsReturn = True
        Me.txtAlias.BackColor = System.Drawing.SystemColors.Window
        Me.txtAlias.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAlias.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlias.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlias.Location = New System.Drawing.Point(131, 22)
        Me.txtAlias.MaxLength = 0
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAlias.Size = New System.Drawing.Size(214, 20)
        Me.txtAlias.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtAlias, "Mark also known as ...")
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(464, 214)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(64, 22)
        Me.cmdCancel.TabIndex = 40
        Me.cmdCancel.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Close window and submit saved data to NGS")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtDesignation
        '
        Me.txtDesignation.AcceptsReturn = True
        Me.txtDesignation.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesignation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesignation.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesignation.Location = New System.Drawing.Point(179, 0)
        Me.txtDesignation.MaxLength = 0
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesignation.Size = New System.Drawing.Size(241, 20)
        Me.txtDesignation.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDesignation, "Name of mark")
        '
        'cboPid
        '
        Me.cboPid.BackColor = System.Drawing.SystemColors.Window
        Me.cboPid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPid.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPid.Location = New System.Drawing.Point(40, 0)
        Me.cboPid.Name = "cboPid"
        Me.cboPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPid.Size = New System.Drawing.Size(69, 22)
        Me.cboPid.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboPid, "Permanent Identifier")
        '
        'fraRecovery
        '
        Me.fraRecovery.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraRecovery.Controls.Add(Me.txtEmail)
        Me.fraRecovery.Controls.Add(Me.txtSubmitterName)
        Me.fraRecovery.Controls.Add(Me.cboCondition)
        Me.fraRecovery.Controls.Add(Me.cboRecAgcy)
        Me.fraRecovery.Controls.Add(Me.cboRcvrAgcyGrp)
        Me.fraRecovery.Controls.Add(Me.txtDateRec)
        Me.fraRecovery.Controls.Add(Me.txtRecCOP)
        Me.fraRecovery.Controls.Add(Me.lblEmail)
        Me.fraRecovery.Controls.Add(Me.lbSubmitterName)
        Me.fraRecovery.Controls.Add(Me.lblAgency)
        Me.fraRecovery.Controls.Add(Me.lblDatRec)
        Me.fraRecovery.Controls.Add(Me.lblCop)
        Me.fraRecovery.Controls.Add(Me.lblCondition)
        Me.fraRecovery.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraRecovery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRecovery.Location = New System.Drawing.Point(0, 70)
        Me.fraRecovery.Name = "fraRecovery"
        Me.fraRecovery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRecovery.Size = New System.Drawing.Size(593, 60)
        Me.fraRecovery.TabIndex = 16
        Me.fraRecovery.TabStop = False
        Me.fraRecovery.Text = "Recovery Information"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(232, 40)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmail.Size = New System.Drawing.Size(33, 17)
        Me.lblEmail.TabIndex = 54
        Me.lblEmail.Text = "email:"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbSubmitterName
        '
        Me.lbSubmitterName.BackColor = System.Drawing.Color.Transparent
        Me.lbSubmitterName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbSubmitterName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSubmitterName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbSubmitterName.Location = New System.Drawing.Point(8, 41)
        Me.lbSubmitterName.Name = "lbSubmitterName"
        Me.lbSubmitterName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbSubmitterName.Size = New System.Drawing.Size(39, 17)
        Me.lbSubmitterName.TabIndex = 53
        Me.lbSubmitterName.Text = "Name:"
        Me.lbSubmitterName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAgency
        '
        Me.lblAgency.BackColor = System.Drawing.Color.Transparent
        Me.lblAgency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgency.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAgency.Location = New System.Drawing.Point(8, 19)
        Me.lblAgency.Name = "lblAgency"
        Me.lblAgency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgency.Size = New System.Drawing.Size(65, 17)
        Me.lblAgency.TabIndex = 49
        Me.lblAgency.Text = "Rec. Agcy:"
        '
        'lblDatRec
        '
        Me.lblDatRec.BackColor = System.Drawing.Color.Transparent
        Me.lblDatRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatRec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatRec.Location = New System.Drawing.Point(216, 19)
        Me.lblDatRec.Name = "lblDatRec"
        Me.lblDatRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatRec.Size = New System.Drawing.Size(73, 17)
        Me.lblDatRec.TabIndex = 50
        Me.lblDatRec.Text = "Date Rcvd:"
        Me.lblDatRec.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCop
        '
        Me.lblCop.BackColor = System.Drawing.Color.Transparent
        Me.lblCop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCop.Location = New System.Drawing.Point(396, 19)
        Me.lblCop.Name = "lblCop"
        Me.lblCop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCop.Size = New System.Drawing.Size(41, 17)
        Me.lblCop.TabIndex = 51
        Me.lblCop.Text = "C.O.P.:"
        Me.lblCop.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCondition
        '
        Me.lblCondition.BackColor = System.Drawing.Color.Transparent
        Me.lblCondition.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCondition.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCondition.Location = New System.Drawing.Point(500, 19)
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCondition.Size = New System.Drawing.Size(41, 17)
        Me.lblCondition.TabIndex = 52
        Me.lblCondition.Text = "Cond:"
        Me.lblCondition.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraSurfMk
        '
        Me.fraSurfMk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraSurfMk.Controls.Add(Me.cboAgcyInsc)
        Me.fraSurfMk.Controls.Add(Me.cboLogoGroup)
        Me.fraSurfMk.Controls.Add(Me.cboSurfSet)
        Me.fraSurfMk.Controls.Add(Me.cboStabOver)
        Me.fraSurfMk.Controls.Add(Me.cboSurfMag)
        Me.fraSurfMk.Controls.Add(Me.cboSurfType)
        Me.fraSurfMk.Controls.Add(Me.cboSurfCat)
        Me.fraSurfMk.Controls.Add(Me.cboFPRCode)
        Me.fraSurfMk.Controls.Add(Me.cboFPRUnits)
        Me.fraSurfMk.Controls.Add(Me.txtFPRHt)
        Me.fraSurfMk.Controls.Add(Me.txtSetPhrase)
        Me.fraSurfMk.Controls.Add(Me.txtStamp)
        Me.fraSurfMk.Controls.Add(Me.lblFPR)
        Me.fraSurfMk.Controls.Add(Me.lblSurfCat)
        Me.fraSurfMk.Controls.Add(Me.lblslash)
        Me.fraSurfMk.Controls.Add(Me.lblStamp)
        Me.fraSurfMk.Controls.Add(Me.lblInscrAgcy)
        Me.fraSurfMk.Controls.Add(Me.lblStabOver)
        Me.fraSurfMk.Controls.Add(Me.lblSurfSet)
        Me.fraSurfMk.Controls.Add(Me.lblSurfMag)
        Me.fraSurfMk.Controls.Add(Me.lblSurfType)
        Me.fraSurfMk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSurfMk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSurfMk.Location = New System.Drawing.Point(0, 128)
        Me.fraSurfMk.Name = "fraSurfMk"
        Me.fraSurfMk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSurfMk.Size = New System.Drawing.Size(593, 83)
        Me.fraSurfMk.TabIndex = 24
        Me.fraSurfMk.TabStop = False
        Me.fraSurfMk.Text = "Surface Marker"
        '
        'lblSurfCat
        '
        Me.lblSurfCat.BackColor = System.Drawing.Color.Transparent
        Me.lblSurfCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSurfCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurfCat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSurfCat.Location = New System.Drawing.Point(8, 19)
        Me.lblSurfCat.Name = "lblSurfCat"
        Me.lblSurfCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSurfCat.Size = New System.Drawing.Size(25, 17)
        Me.lblSurfCat.TabIndex = 55
        Me.lblSurfCat.Text = "Cat:"
        '
        'lblslash
        '
        Me.lblslash.BackColor = System.Drawing.Color.Transparent
        Me.lblslash.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblslash.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblslash.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblslash.Location = New System.Drawing.Point(152, 41)
        Me.lblslash.Name = "lblslash"
        Me.lblslash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblslash.Size = New System.Drawing.Size(81, 17)
        Me.lblslash.TabIndex = 61
        Me.lblslash.Text = " Setting Phrase:"
        Me.lblslash.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStamp
        '
        Me.lblStamp.BackColor = System.Drawing.Color.Transparent
        Me.lblStamp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStamp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStamp.Location = New System.Drawing.Point(176, 63)
        Me.lblStamp.Name = "lblStamp"
        Me.lblStamp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStamp.Size = New System.Drawing.Size(57, 17)
        Me.lblStamp.TabIndex = 63
        Me.lblStamp.Text = "Stamping:"
        Me.lblStamp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInscrAgcy
        '
        Me.lblInscrAgcy.BackColor = System.Drawing.Color.Transparent
        Me.lblInscrAgcy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInscrAgcy.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInscrAgcy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInscrAgcy.Location = New System.Drawing.Point(0, 63)
        Me.lblInscrAgcy.Name = "lblInscrAgcy"
        Me.lblInscrAgcy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInscrAgcy.Size = New System.Drawing.Size(33, 17)
        Me.lblInscrAgcy.TabIndex = 62
        Me.lblInscrAgcy.Text = "Logo:"
        Me.lblInscrAgcy.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStabOver
        '
        Me.lblStabOver.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStabOver.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStabOver.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStabOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStabOver.Location = New System.Drawing.Point(288, 19)
        Me.lblStabOver.Name = "lblStabOver"
        Me.lblStabOver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStabOver.Size = New System.Drawing.Size(61, 17)
        Me.lblStabOver.TabIndex = 58
        Me.lblStabOver.Text = "Stability:"
        Me.lblStabOver.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSurfSet
        '
        Me.lblSurfSet.BackColor = System.Drawing.Color.Transparent
        Me.lblSurfSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSurfSet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurfSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSurfSet.Location = New System.Drawing.Point(8, 41)
        Me.lblSurfSet.Name = "lblSurfSet"
        Me.lblSurfSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSurfSet.Size = New System.Drawing.Size(65, 17)
        Me.lblSurfSet.TabIndex = 60
        Me.lblSurfSet.Text = "Setting Code:"
        '
        'lblSurfMag
        '
        Me.lblSurfMag.BackColor = System.Drawing.Color.Transparent
        Me.lblSurfMag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSurfMag.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurfMag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSurfMag.Location = New System.Drawing.Point(176, 19)
        Me.lblSurfMag.Name = "lblSurfMag"
        Me.lblSurfMag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSurfMag.Size = New System.Drawing.Size(57, 17)
        Me.lblSurfMag.TabIndex = 57
        Me.lblSurfMag.Text = "Mag Code:"
        Me.lblSurfMag.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSurfType
        '
        Me.lblSurfType.BackColor = System.Drawing.Color.Transparent
        Me.lblSurfType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSurfType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurfType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSurfType.Location = New System.Drawing.Point(80, 19)
        Me.lblSurfType.Name = "lblSurfType"
        Me.lblSurfType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSurfType.Size = New System.Drawing.Size(33, 17)
        Me.lblSurfType.TabIndex = 56
        Me.lblSurfType.Text = "Type:"
        '
        'lblApp
        '
        Me.lblApp.BackColor = System.Drawing.Color.Transparent
        Me.lblApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblApp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApp.Location = New System.Drawing.Point(352, 27)
        Me.lblApp.Name = "lblApp"
        Me.lblApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblApp.Size = New System.Drawing.Size(33, 17)
        Me.lblApp.TabIndex = 64
        Me.lblApp.Text = "App:"
        Me.lblApp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLatitude
        '
        Me.lblLatitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLatitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLatitude.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLatitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLatitude.Location = New System.Drawing.Point(440, 6)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLatitude.Size = New System.Drawing.Size(25, 17)
        Me.lblLatitude.TabIndex = 42
        Me.lblLatitude.Text = "Lat:"
        Me.lblLatitude.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLongitude
        '
        Me.lblLongitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLongitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLongitude.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLongitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLongitude.Location = New System.Drawing.Point(432, 28)
        Me.lblLongitude.Name = "lblLongitude"
        Me.lblLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLongitude.Size = New System.Drawing.Size(25, 17)
        Me.lblLongitude.TabIndex = 45
        Me.lblLongitude.Text = "Lon:"
        Me.lblLongitude.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCounty
        '
        Me.lblCounty.BackColor = System.Drawing.Color.Transparent
        Me.lblCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCounty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCounty.Location = New System.Drawing.Point(192, 50)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCounty.Size = New System.Drawing.Size(41, 17)
        Me.lblCounty.TabIndex = 48
        Me.lblCounty.Text = "County:"
        Me.lblCounty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblState.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(109, 50)
        Me.lblState.Name = "lblState"
        Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblState.Size = New System.Drawing.Size(33, 17)
        Me.lblState.TabIndex = 47
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCountry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountry.Location = New System.Drawing.Point(8, 50)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountry.Size = New System.Drawing.Size(48, 17)
        Me.lblCountry.TabIndex = 46
        Me.lblCountry.Text = "Country:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSatellite
        '
        Me.lblSatellite.BackColor = System.Drawing.Color.Transparent
        Me.lblSatellite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSatellite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSatellite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSatellite.Location = New System.Drawing.Point(0, 28)
        Me.lblSatellite.Name = "lblSatellite"
        Me.lblSatellite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSatellite.Size = New System.Drawing.Size(33, 17)
        Me.lblSatellite.TabIndex = 43
        Me.lblSatellite.Text = "GPS:"
        Me.lblSatellite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAlias
        '
        Me.lblAlias.BackColor = System.Drawing.Color.Transparent
        Me.lblAlias.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlias.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlias.Location = New System.Drawing.Point(88, 27)
        Me.lblAlias.Name = "lblAlias"
        Me.lblAlias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlias.Size = New System.Drawing.Size(37, 17)
        Me.lblAlias.TabIndex = 44
        Me.lblAlias.Text = "Alias:"
        Me.lblAlias.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPid
        '
        Me.lblPid.BackColor = System.Drawing.Color.Transparent
        Me.lblPid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPid.Location = New System.Drawing.Point(8, 6)
        Me.lblPid.Name = "lblPid"
        Me.lblPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPid.Size = New System.Drawing.Size(25, 17)
        Me.lblPid.TabIndex = 15
        Me.lblPid.Text = "PID:"
        Me.lblPid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(136, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(41, 17)
        Me.lblName.TabIndex = 41
        Me.lblName.Text = "Desig:"
        '
        'frmRecovery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(596, 238)
        Me.Controls.Add(Me.cmdGeoFwd)
        Me.Controls.Add(Me.cboApp)
        Me.Controls.Add(Me.cmdNbr)
        Me.Controls.Add(Me.cboPid)
        Me.Controls.Add(Me.cmdPhotoList)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.txtHemi2)
        Me.Controls.Add(Me.txtHemi1)
        Me.Controls.Add(Me.txtLongitude)
        Me.Controls.Add(Me.txtLatitude)
        Me.Controls.Add(Me.cmdGoogleView)
        Me.Controls.Add(Me.cboCounty)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.cboSatellite)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.fraRecovery)
        Me.Controls.Add(Me.fraSurfMk)
        Me.Controls.Add(Me.cmdTextForm)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtDesignation)
        Me.Controls.Add(Me.lblApp)
        Me.Controls.Add(Me.lblLatitude)
        Me.Controls.Add(Me.lblLongitude)
        Me.Controls.Add(Me.lblCounty)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.lblSatellite)
        Me.Controls.Add(Me.lblAlias)
        Me.Controls.Add(Me.lblPid)
        Me.Controls.Add(Me.lblName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.Name = "frmRecovery"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Mark Recovery Form"
        Me.fraRecovery.ResumeLayout(False)
        Me.fraRecovery.PerformLayout()
        Me.fraSurfMk.ResumeLayout(False)
        Me.fraSurfMk.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
