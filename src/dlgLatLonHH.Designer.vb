<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLatLonHH
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TLP = New System.Windows.Forms.TableLayoutPanel()
        Me.btnParentPID = New System.Windows.Forms.Button()
        Me.btnGoogleEarth = New System.Windows.Forms.Button()
        Me.btnRecHist = New System.Windows.Forms.Button()
        Me.btnPosRM = New System.Windows.Forms.Button()
        Me.btnChild = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtPid = New System.Windows.Forms.TextBox()
        Me.lblPid = New System.Windows.Forms.Label()
        Me.cboAgcy = New System.Windows.Forms.ComboBox()
        Me.lblAgcy = New System.Windows.Forms.Label()
        Me.txtDesignation = New System.Windows.Forms.TextBox()
        Me.lblDesignation = New System.Windows.Forms.Label()
        Me.lblMkType = New System.Windows.Forms.Label()
        Me.lblSC = New System.Windows.Forms.Label()
        Me.lblLogo = New System.Windows.Forms.Label()
        Me.lblStamping = New System.Windows.Forms.Label()
        Me.txtStamping = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblCounty = New System.Windows.Forms.Label()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.txtMkType = New System.Windows.Forms.TextBox()
        Me.txtSetClass = New System.Windows.Forms.TextBox()
        Me.txtLogo = New System.Windows.Forms.TextBox()
        Me.lblNGSPos = New System.Windows.Forms.Label()
        Me.txtIDBLat = New System.Windows.Forms.TextBox()
        Me.txtHemi2 = New System.Windows.Forms.TextBox()
        Me.txtIDBLon = New System.Windows.Forms.TextBox()
        Me.txtHemi1 = New System.Windows.Forms.TextBox()
        Me.gbNewHHPos = New System.Windows.Forms.GroupBox()
        Me.lblLongitude = New System.Windows.Forms.Label()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.btnNbr = New System.Windows.Forms.Button()
        Me.txtNewLon = New System.Windows.Forms.TextBox()
        Me.txtNewLat = New System.Windows.Forms.TextBox()
        Me.rbDDMMSSs = New System.Windows.Forms.RadioButton()
        Me.rbDDMMmmm = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSetPhrase = New System.Windows.Forms.TextBox()
        Me.lblSetPhrase = New System.Windows.Forms.Label()
        Me.TLP.SuspendLayout()
        Me.gbNewHHPos.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP
        '
        Me.TLP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TLP.ColumnCount = 8
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TLP.Controls.Add(Me.btnParentPID, 7, 0)
        Me.TLP.Controls.Add(Me.btnGoogleEarth, 6, 0)
        Me.TLP.Controls.Add(Me.btnRecHist, 2, 0)
        Me.TLP.Controls.Add(Me.btnPosRM, 1, 0)
        Me.TLP.Controls.Add(Me.btnChild, 0, 0)
        Me.TLP.Controls.Add(Me.btnSave, 3, 0)
        Me.TLP.Controls.Add(Me.btnClose, 5, 0)
        Me.TLP.Controls.Add(Me.btnClear, 4, 0)
        Me.TLP.Location = New System.Drawing.Point(13, 266)
        Me.TLP.Margin = New System.Windows.Forms.Padding(4)
        Me.TLP.Name = "TLP"
        Me.TLP.RowCount = 1
        Me.TLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP.Size = New System.Drawing.Size(424, 34)
        Me.TLP.TabIndex = 0
        '
        'btnParentPID
        '
        Me.btnParentPID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnParentPID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParentPID.Location = New System.Drawing.Point(375, 4)
        Me.btnParentPID.Margin = New System.Windows.Forms.Padding(4)
        Me.btnParentPID.Name = "btnParentPID"
        Me.btnParentPID.Size = New System.Drawing.Size(42, 26)
        Me.btnParentPID.TabIndex = 7
        Me.btnParentPID.Text = "PP"
        '
        'btnGoogleEarth
        '
        Me.btnGoogleEarth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGoogleEarth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoogleEarth.Location = New System.Drawing.Point(322, 4)
        Me.btnGoogleEarth.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGoogleEarth.Name = "btnGoogleEarth"
        Me.btnGoogleEarth.Size = New System.Drawing.Size(42, 26)
        Me.btnGoogleEarth.TabIndex = 6
        Me.btnGoogleEarth.Text = "GE"
        '
        'btnRecHist
        '
        Me.btnRecHist.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRecHist.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecHist.Location = New System.Drawing.Point(76, 4)
        Me.btnRecHist.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRecHist.Name = "btnRecHist"
        Me.btnRecHist.Size = New System.Drawing.Size(28, 26)
        Me.btnRecHist.TabIndex = 5
        Me.btnRecHist.Text = "T"
        '
        'btnPosRM
        '
        Me.btnPosRM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPosRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPosRM.Location = New System.Drawing.Point(40, 4)
        Me.btnPosRM.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPosRM.Name = "btnPosRM"
        Me.btnPosRM.Size = New System.Drawing.Size(28, 26)
        Me.btnPosRM.TabIndex = 4
        Me.btnPosRM.Text = "P"
        '
        'btnChild
        '
        Me.btnChild.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnChild.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChild.Location = New System.Drawing.Point(4, 4)
        Me.btnChild.Margin = New System.Windows.Forms.Padding(4)
        Me.btnChild.Name = "btnChild"
        Me.btnChild.Size = New System.Drawing.Size(28, 26)
        Me.btnChild.TabIndex = 3
        Me.btnChild.Text = "C"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(112, 4)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(62, 26)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(252, 4)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 26)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(182, 4)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(62, 26)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        '
        'txtPid
        '
        Me.txtPid.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPid.Location = New System.Drawing.Point(47, 2)
        Me.txtPid.Name = "txtPid"
        Me.txtPid.Size = New System.Drawing.Size(74, 22)
        Me.txtPid.TabIndex = 1
        '
        'lblPid
        '
        Me.lblPid.AutoSize = True
        Me.lblPid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPid.Location = New System.Drawing.Point(12, 5)
        Me.lblPid.Name = "lblPid"
        Me.lblPid.Size = New System.Drawing.Size(30, 16)
        Me.lblPid.TabIndex = 2
        Me.lblPid.Text = "PID"
        '
        'cboAgcy
        '
        Me.cboAgcy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgcy.FormattingEnabled = True
        Me.cboAgcy.Location = New System.Drawing.Point(310, 2)
        Me.cboAgcy.Name = "cboAgcy"
        Me.cboAgcy.Size = New System.Drawing.Size(121, 24)
        Me.cboAgcy.Sorted = True
        Me.cboAgcy.TabIndex = 3
        '
        'lblAgcy
        '
        Me.lblAgcy.AutoSize = True
        Me.lblAgcy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgcy.Location = New System.Drawing.Point(184, 5)
        Me.lblAgcy.Name = "lblAgcy"
        Me.lblAgcy.Size = New System.Drawing.Size(119, 16)
        Me.lblAgcy.TabIndex = 4
        Me.lblAgcy.Text = "Submitting Agency"
        '
        'txtDesignation
        '
        Me.txtDesignation.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDesignation.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesignation.Location = New System.Drawing.Point(96, 28)
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.ReadOnly = True
        Me.txtDesignation.Size = New System.Drawing.Size(336, 22)
        Me.txtDesignation.TabIndex = 5
        '
        'lblDesignation
        '
        Me.lblDesignation.AutoSize = True
        Me.lblDesignation.Location = New System.Drawing.Point(12, 30)
        Me.lblDesignation.Name = "lblDesignation"
        Me.lblDesignation.Size = New System.Drawing.Size(80, 16)
        Me.lblDesignation.TabIndex = 6
        Me.lblDesignation.Text = "Designation"
        '
        'lblMkType
        '
        Me.lblMkType.AutoSize = True
        Me.lblMkType.Location = New System.Drawing.Point(64, 55)
        Me.lblMkType.Name = "lblMkType"
        Me.lblMkType.Size = New System.Drawing.Size(28, 16)
        Me.lblMkType.TabIndex = 10
        Me.lblMkType.Text = "MT"
        '
        'lblSC
        '
        Me.lblSC.AutoSize = True
        Me.lblSC.Location = New System.Drawing.Point(166, 55)
        Me.lblSC.Name = "lblSC"
        Me.lblSC.Size = New System.Drawing.Size(26, 16)
        Me.lblSC.TabIndex = 11
        Me.lblSC.Text = "SC"
        '
        'lblLogo
        '
        Me.lblLogo.AutoSize = True
        Me.lblLogo.Location = New System.Drawing.Point(264, 55)
        Me.lblLogo.Name = "lblLogo"
        Me.lblLogo.Size = New System.Drawing.Size(39, 16)
        Me.lblLogo.TabIndex = 12
        Me.lblLogo.Text = "Logo"
        '
        'lblStamping
        '
        Me.lblStamping.AutoSize = True
        Me.lblStamping.Location = New System.Drawing.Point(24, 106)
        Me.lblStamping.Name = "lblStamping"
        Me.lblStamping.Size = New System.Drawing.Size(65, 16)
        Me.lblStamping.TabIndex = 14
        Me.lblStamping.Text = "Stamping"
        '
        'txtStamping
        '
        Me.txtStamping.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStamping.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStamping.Location = New System.Drawing.Point(95, 104)
        Me.txtStamping.Name = "txtStamping"
        Me.txtStamping.ReadOnly = True
        Me.txtStamping.Size = New System.Drawing.Size(337, 22)
        Me.txtStamping.TabIndex = 13
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(50, 130)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(39, 16)
        Me.lblState.TabIndex = 16
        Me.lblState.Text = "State"
        '
        'txtState
        '
        Me.txtState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtState.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.Location = New System.Drawing.Point(96, 128)
        Me.txtState.Name = "txtState"
        Me.txtState.ReadOnly = True
        Me.txtState.Size = New System.Drawing.Size(44, 22)
        Me.txtState.TabIndex = 15
        '
        'lblCounty
        '
        Me.lblCounty.AutoSize = True
        Me.lblCounty.Location = New System.Drawing.Point(40, 154)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Size = New System.Drawing.Size(49, 16)
        Me.lblCounty.TabIndex = 18
        Me.lblCounty.Text = "County"
        '
        'txtCounty
        '
        Me.txtCounty.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCounty.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCounty.Location = New System.Drawing.Point(95, 152)
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.ReadOnly = True
        Me.txtCounty.Size = New System.Drawing.Size(332, 22)
        Me.txtCounty.TabIndex = 17
        '
        'txtMkType
        '
        Me.txtMkType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMkType.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMkType.Location = New System.Drawing.Point(96, 53)
        Me.txtMkType.Name = "txtMkType"
        Me.txtMkType.ReadOnly = True
        Me.txtMkType.Size = New System.Drawing.Size(44, 22)
        Me.txtMkType.TabIndex = 19
        '
        'txtSetClass
        '
        Me.txtSetClass.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSetClass.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetClass.Location = New System.Drawing.Point(198, 53)
        Me.txtSetClass.Name = "txtSetClass"
        Me.txtSetClass.ReadOnly = True
        Me.txtSetClass.Size = New System.Drawing.Size(44, 22)
        Me.txtSetClass.TabIndex = 20
        '
        'txtLogo
        '
        Me.txtLogo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLogo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogo.Location = New System.Drawing.Point(310, 53)
        Me.txtLogo.Name = "txtLogo"
        Me.txtLogo.ReadOnly = True
        Me.txtLogo.Size = New System.Drawing.Size(120, 22)
        Me.txtLogo.TabIndex = 21
        '
        'lblNGSPos
        '
        Me.lblNGSPos.AutoSize = True
        Me.lblNGSPos.Location = New System.Drawing.Point(0, 178)
        Me.lblNGSPos.Name = "lblNGSPos"
        Me.lblNGSPos.Size = New System.Drawing.Size(89, 16)
        Me.lblNGSPos.TabIndex = 23
        Me.lblNGSPos.Text = "NGS IDB Pos"
        '
        'txtIDBLat
        '
        Me.txtIDBLat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIDBLat.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDBLat.Location = New System.Drawing.Point(95, 176)
        Me.txtIDBLat.Name = "txtIDBLat"
        Me.txtIDBLat.ReadOnly = True
        Me.txtIDBLat.Size = New System.Drawing.Size(127, 22)
        Me.txtIDBLat.TabIndex = 22
        '
        'txtHemi2
        '
        Me.txtHemi2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHemi2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHemi2.Location = New System.Drawing.Point(409, 176)
        Me.txtHemi2.Name = "txtHemi2"
        Me.txtHemi2.ReadOnly = True
        Me.txtHemi2.Size = New System.Drawing.Size(18, 22)
        Me.txtHemi2.TabIndex = 24
        Me.txtHemi2.Text = "W"
        '
        'txtIDBLon
        '
        Me.txtIDBLon.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIDBLon.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDBLon.Location = New System.Drawing.Point(265, 176)
        Me.txtIDBLon.Name = "txtIDBLon"
        Me.txtIDBLon.ReadOnly = True
        Me.txtIDBLon.Size = New System.Drawing.Size(139, 22)
        Me.txtIDBLon.TabIndex = 25
        '
        'txtHemi1
        '
        Me.txtHemi1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHemi1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHemi1.Location = New System.Drawing.Point(228, 176)
        Me.txtHemi1.Name = "txtHemi1"
        Me.txtHemi1.ReadOnly = True
        Me.txtHemi1.Size = New System.Drawing.Size(20, 22)
        Me.txtHemi1.TabIndex = 26
        '
        'gbNewHHPos
        '
        Me.gbNewHHPos.Controls.Add(Me.lblLongitude)
        Me.gbNewHHPos.Controls.Add(Me.lblLatitude)
        Me.gbNewHHPos.Controls.Add(Me.btnNbr)
        Me.gbNewHHPos.Controls.Add(Me.txtNewLon)
        Me.gbNewHHPos.Controls.Add(Me.txtNewLat)
        Me.gbNewHHPos.Controls.Add(Me.rbDDMMSSs)
        Me.gbNewHHPos.Controls.Add(Me.rbDDMMmmm)
        Me.gbNewHHPos.Location = New System.Drawing.Point(8, 200)
        Me.gbNewHHPos.Name = "gbNewHHPos"
        Me.gbNewHHPos.Size = New System.Drawing.Size(424, 61)
        Me.gbNewHHPos.TabIndex = 27
        Me.gbNewHHPos.TabStop = False
        Me.gbNewHHPos.Text = "New HH Position"
        '
        'lblLongitude
        '
        Me.lblLongitude.AutoSize = True
        Me.lblLongitude.Location = New System.Drawing.Point(284, 14)
        Me.lblLongitude.Name = "lblLongitude"
        Me.lblLongitude.Size = New System.Drawing.Size(67, 16)
        Me.lblLongitude.TabIndex = 8
        Me.lblLongitude.Text = "Longitude"
        '
        'lblLatitude
        '
        Me.lblLatitude.AutoSize = True
        Me.lblLatitude.Location = New System.Drawing.Point(151, 14)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.Size = New System.Drawing.Size(55, 16)
        Me.lblLatitude.TabIndex = 7
        Me.lblLatitude.Text = "Latitude"
        '
        'btnNbr
        '
        Me.btnNbr.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnNbr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNbr.Location = New System.Drawing.Point(389, 22)
        Me.btnNbr.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNbr.Name = "btnNbr"
        Me.btnNbr.Size = New System.Drawing.Size(28, 26)
        Me.btnNbr.TabIndex = 5
        Me.btnNbr.Text = "N"
        '
        'txtNewLon
        '
        Me.txtNewLon.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNewLon.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewLon.Location = New System.Drawing.Point(252, 33)
        Me.txtNewLon.Name = "txtNewLon"
        Me.txtNewLon.Size = New System.Drawing.Size(130, 22)
        Me.txtNewLon.TabIndex = 3
        '
        'txtNewLat
        '
        Me.txtNewLat.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNewLat.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewLat.Location = New System.Drawing.Point(126, 33)
        Me.txtNewLat.Name = "txtNewLat"
        Me.txtNewLat.Size = New System.Drawing.Size(110, 22)
        Me.txtNewLat.TabIndex = 2
        '
        'rbDDMMSSs
        '
        Me.rbDDMMSSs.AutoSize = True
        Me.rbDDMMSSs.Location = New System.Drawing.Point(11, 35)
        Me.rbDDMMSSs.Name = "rbDDMMSSs"
        Me.rbDDMMSSs.Size = New System.Drawing.Size(96, 20)
        Me.rbDDMMSSs.TabIndex = 1
        Me.rbDDMMSSs.TabStop = True
        Me.rbDDMMSSs.Text = "DDMMSS.s"
        Me.rbDDMMSSs.UseVisualStyleBackColor = True
        '
        'rbDDMMmmm
        '
        Me.rbDDMMmmm.AutoSize = True
        Me.rbDDMMmmm.Location = New System.Drawing.Point(11, 16)
        Me.rbDDMMmmm.Name = "rbDDMMmmm"
        Me.rbDDMMmmm.Size = New System.Drawing.Size(104, 20)
        Me.rbDDMMmmm.TabIndex = 0
        Me.rbDDMMmmm.TabStop = True
        Me.rbDDMMmmm.Text = "DDMM.mmm"
        Me.rbDDMMmmm.UseVisualStyleBackColor = True
        '
        'txtSetPhrase
        '
        Me.txtSetPhrase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSetPhrase.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetPhrase.Location = New System.Drawing.Point(96, 78)
        Me.txtSetPhrase.Name = "txtSetPhrase"
        Me.txtSetPhrase.ReadOnly = True
        Me.txtSetPhrase.Size = New System.Drawing.Size(336, 22)
        Me.txtSetPhrase.TabIndex = 29
        '
        'lblSetPhrase
        '
        Me.lblSetPhrase.AutoSize = True
        Me.lblSetPhrase.Location = New System.Drawing.Point(40, 80)
        Me.lblSetPhrase.Name = "lblSetPhrase"
        Me.lblSetPhrase.Size = New System.Drawing.Size(48, 16)
        Me.lblSetPhrase.TabIndex = 28
        Me.lblSetPhrase.Text = "Sp Set"
        '
        'dlgLatLonHH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(442, 302)
        Me.Controls.Add(Me.txtSetPhrase)
        Me.Controls.Add(Me.lblSetPhrase)
        Me.Controls.Add(Me.gbNewHHPos)
        Me.Controls.Add(Me.txtHemi1)
        Me.Controls.Add(Me.txtIDBLon)
        Me.Controls.Add(Me.txtHemi2)
        Me.Controls.Add(Me.lblNGSPos)
        Me.Controls.Add(Me.txtIDBLat)
        Me.Controls.Add(Me.txtLogo)
        Me.Controls.Add(Me.txtSetClass)
        Me.Controls.Add(Me.txtMkType)
        Me.Controls.Add(Me.lblCounty)
        Me.Controls.Add(Me.txtCounty)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.lblStamping)
        Me.Controls.Add(Me.txtStamping)
        Me.Controls.Add(Me.lblLogo)
        Me.Controls.Add(Me.lblSC)
        Me.Controls.Add(Me.lblMkType)
        Me.Controls.Add(Me.lblDesignation)
        Me.Controls.Add(Me.txtDesignation)
        Me.Controls.Add(Me.lblAgcy)
        Me.Controls.Add(Me.cboAgcy)
        Me.Controls.Add(Me.lblPid)
        Me.Controls.Add(Me.txtPid)
        Me.Controls.Add(Me.TLP)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgLatLonHH"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Submit HH Position"
        Me.TLP.ResumeLayout(False)
        Me.gbNewHHPos.ResumeLayout(False)
        Me.gbNewHHPos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnParentPID As System.Windows.Forms.Button
    Friend WithEvents btnGoogleEarth As System.Windows.Forms.Button
    Friend WithEvents btnRecHist As System.Windows.Forms.Button
    Friend WithEvents btnPosRM As System.Windows.Forms.Button
    Friend WithEvents btnChild As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents txtPid As System.Windows.Forms.TextBox
    Friend WithEvents lblPid As System.Windows.Forms.Label
    Friend WithEvents cboAgcy As System.Windows.Forms.ComboBox
    Friend WithEvents lblAgcy As System.Windows.Forms.Label
    Friend WithEvents txtDesignation As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignation As System.Windows.Forms.Label
    Friend WithEvents lblMkType As System.Windows.Forms.Label
    Friend WithEvents lblSC As System.Windows.Forms.Label
    Friend WithEvents lblLogo As System.Windows.Forms.Label
    Friend WithEvents lblStamping As System.Windows.Forms.Label
    Friend WithEvents txtStamping As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblCounty As System.Windows.Forms.Label
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtMkType As System.Windows.Forms.TextBox
    Friend WithEvents txtSetClass As System.Windows.Forms.TextBox
    Friend WithEvents txtLogo As System.Windows.Forms.TextBox
    Friend WithEvents lblNGSPos As System.Windows.Forms.Label
    Friend WithEvents txtIDBLat As System.Windows.Forms.TextBox
    Friend WithEvents txtHemi2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIDBLon As System.Windows.Forms.TextBox
    Friend WithEvents txtHemi1 As System.Windows.Forms.TextBox
    Friend WithEvents gbNewHHPos As System.Windows.Forms.GroupBox
    Friend WithEvents lblLongitude As System.Windows.Forms.Label
    Friend WithEvents lblLatitude As System.Windows.Forms.Label
    Friend WithEvents btnNbr As System.Windows.Forms.Button
    Friend WithEvents txtNewLon As System.Windows.Forms.TextBox
    Friend WithEvents txtNewLat As System.Windows.Forms.TextBox
    Friend WithEvents rbDDMMSSs As System.Windows.Forms.RadioButton
    Friend WithEvents rbDDMMmmm As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtSetPhrase As System.Windows.Forms.TextBox
    Friend WithEvents lblSetPhrase As System.Windows.Forms.Label

End Class
