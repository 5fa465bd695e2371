<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGPPC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtZ As System.Windows.Forms.TextBox
    Public WithEvents txtY As System.Windows.Forms.TextBox
    Public WithEvents txtX As System.Windows.Forms.TextBox
    Public WithEvents lblZ As System.Windows.Forms.Label
    Public WithEvents lblY As System.Windows.Forms.Label
    Public WithEvents lblX As System.Windows.Forms.Label
    Public WithEvents fraXYZ As System.Windows.Forms.GroupBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cboDestination As System.Windows.Forms.ComboBox
    Public WithEvents cboSource As System.Windows.Forms.ComboBox
    Public WithEvents txtStaName As System.Windows.Forms.TextBox
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents txtGrid As System.Windows.Forms.TextBox
    Public WithEvents txtUnits As System.Windows.Forms.TextBox
    Public WithEvents txtTheta As System.Windows.Forms.TextBox
    Public WithEvents txtScale As System.Windows.Forms.TextBox
    Public WithEvents txtEast As System.Windows.Forms.TextBox
    Public WithEvents txtNorth As System.Windows.Forms.TextBox
    Public WithEvents lblGrid As System.Windows.Forms.Label
    Public WithEvents lblUnits As System.Windows.Forms.Label
    Public WithEvents lblScale As System.Windows.Forms.Label
    Public WithEvents lblTheta As System.Windows.Forms.Label
    Public WithEvents lblEast As System.Windows.Forms.Label
    Public WithEvents lblNorth As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents cboSPCZone As System.Windows.Forms.ComboBox
    Public WithEvents optSPCFt As System.Windows.Forms.RadioButton
    Public WithEvents OptSPCMt As System.Windows.Forms.RadioButton
    Public WithEvents OptUTM As System.Windows.Forms.RadioButton
    Public WithEvents lblUTMZone As System.Windows.Forms.Label
    Public WithEvents fraOptions As System.Windows.Forms.GroupBox
    Public WithEvents txtEllipHt As System.Windows.Forms.TextBox
    Public WithEvents txtGeoid As System.Windows.Forms.TextBox
    Public WithEvents txtElM As System.Windows.Forms.TextBox
    Public WithEvents txtLongitude As System.Windows.Forms.TextBox
    Public WithEvents txtLatitude As System.Windows.Forms.TextBox
    Public WithEvents lblEllipHt As System.Windows.Forms.Label
    Public WithEvents lblGeoidHt As System.Windows.Forms.Label
    Public WithEvents lblElM As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblLatitude As System.Windows.Forms.Label
    Public WithEvents frmInput As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblSource As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGPPC))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtZ = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.txtEllipHt = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.fraXYZ = New System.Windows.Forms.GroupBox()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cboDestination = New System.Windows.Forms.ComboBox()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.txtStaName = New System.Windows.Forms.TextBox()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.txtGrid = New System.Windows.Forms.TextBox()
        Me.txtUnits = New System.Windows.Forms.TextBox()
        Me.txtTheta = New System.Windows.Forms.TextBox()
        Me.txtScale = New System.Windows.Forms.TextBox()
        Me.txtEast = New System.Windows.Forms.TextBox()
        Me.txtNorth = New System.Windows.Forms.TextBox()
        Me.lblGrid = New System.Windows.Forms.Label()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.lblTheta = New System.Windows.Forms.Label()
        Me.lblEast = New System.Windows.Forms.Label()
        Me.lblNorth = New System.Windows.Forms.Label()
        Me.fraOptions = New System.Windows.Forms.GroupBox()
        Me.cboSPCZone = New System.Windows.Forms.ComboBox()
        Me.optSPCFt = New System.Windows.Forms.RadioButton()
        Me.OptSPCMt = New System.Windows.Forms.RadioButton()
        Me.OptUTM = New System.Windows.Forms.RadioButton()
        Me.lblUTMZone = New System.Windows.Forms.Label()
        Me.frmInput = New System.Windows.Forms.GroupBox()
        Me.txtGeoid = New System.Windows.Forms.TextBox()
        Me.txtElM = New System.Windows.Forms.TextBox()
        Me.lblEllipHt = New System.Windows.Forms.Label()
        Me.lblGeoidHt = New System.Windows.Forms.Label()
        Me.lblElM = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.fraXYZ.SuspendLayout
        Me.Frame3.SuspendLayout
        Me.fraOptions.SuspendLayout
        Me.frmInput.SuspendLayout
        Me.SuspendLayout
        '
        'txtZ
        '
        Me.txtZ.AcceptsReturn = true
        Me.txtZ.AllowDrop = true
        Me.txtZ.BackColor = System.Drawing.SystemColors.Window
        Me.txtZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZ.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZ.Location = New System.Drawing.Point(424, 40)
        Me.txtZ.MaxLength = 0
        Me.txtZ.Name = "txtZ"
        Me.txtZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZ.Size = New System.Drawing.Size(113, 22)
        Me.txtZ.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtZ, "If South Latitude, use '-'")
        '
        'txtY
        '
        Me.txtY.AcceptsReturn = true
        Me.txtY.AllowDrop = true
        Me.txtY.BackColor = System.Drawing.SystemColors.Window
        Me.txtY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtY.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtY.Location = New System.Drawing.Point(232, 40)
        Me.txtY.MaxLength = 0
        Me.txtY.Name = "txtY"
        Me.txtY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtY.Size = New System.Drawing.Size(121, 22)
        Me.txtY.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtY, "If South Latitude, use '-'")
        '
        'txtX
        '
        Me.txtX.AcceptsReturn = true
        Me.txtX.AllowDrop = true
        Me.txtX.BackColor = System.Drawing.SystemColors.Window
        Me.txtX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtX.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtX.Location = New System.Drawing.Point(40, 40)
        Me.txtX.MaxLength = 0
        Me.txtX.Name = "txtX"
        Me.txtX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtX.Size = New System.Drawing.Size(121, 22)
        Me.txtX.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtX, "If South Latitude, use '-'")
        '
        'txtEllipHt
        '
        Me.txtEllipHt.AcceptsReturn = true
        Me.txtEllipHt.BackColor = System.Drawing.SystemColors.Window
        Me.txtEllipHt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEllipHt.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtEllipHt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEllipHt.Location = New System.Drawing.Point(216, 80)
        Me.txtEllipHt.MaxLength = 0
        Me.txtEllipHt.Name = "txtEllipHt"
        Me.txtEllipHt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEllipHt.Size = New System.Drawing.Size(105, 22)
        Me.txtEllipHt.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtEllipHt, "Use West Longitude")
        '
        'txtLongitude
        '
        Me.txtLongitude.AcceptsReturn = true
        Me.txtLongitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLongitude.Location = New System.Drawing.Point(216, 48)
        Me.txtLongitude.MaxLength = 0
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLongitude.Size = New System.Drawing.Size(169, 22)
        Me.txtLongitude.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtLongitude, "Use West Longitude")
        '
        'txtLatitude
        '
        Me.txtLatitude.AcceptsReturn = true
        Me.txtLatitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatitude.Location = New System.Drawing.Point(216, 16)
        Me.txtLatitude.MaxLength = 0
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatitude.Size = New System.Drawing.Size(169, 22)
        Me.txtLatitude.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtLatitude, "If South Latitude, use '-'")
        '
        'fraXYZ
        '
        Me.fraXYZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.fraXYZ.Controls.Add(Me.txtZ)
        Me.fraXYZ.Controls.Add(Me.txtY)
        Me.fraXYZ.Controls.Add(Me.txtX)
        Me.fraXYZ.Controls.Add(Me.lblZ)
        Me.fraXYZ.Controls.Add(Me.lblY)
        Me.fraXYZ.Controls.Add(Me.lblX)
        Me.fraXYZ.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.fraXYZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraXYZ.Location = New System.Drawing.Point(8, 240)
        Me.fraXYZ.Name = "fraXYZ"
        Me.fraXYZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraXYZ.Size = New System.Drawing.Size(585, 73)
        Me.fraXYZ.TabIndex = 42
        Me.fraXYZ.TabStop = false
        Me.fraXYZ.Text = "XYZ"
        '
        'lblZ
        '
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        Me.lblZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZ.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZ.Location = New System.Drawing.Point(464, 16)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZ.Size = New System.Drawing.Size(41, 25)
        Me.lblZ.TabIndex = 45
        Me.lblZ.Text = "Z (M)"
        '
        'lblY
        '
        Me.lblY.BackColor = System.Drawing.Color.Transparent
        Me.lblY.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblY.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblY.Location = New System.Drawing.Point(280, 16)
        Me.lblY.Name = "lblY"
        Me.lblY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblY.Size = New System.Drawing.Size(41, 25)
        Me.lblY.TabIndex = 44
        Me.lblY.Text = "Y (M)"
        '
        'lblX
        '
        Me.lblX.BackColor = System.Drawing.Color.Transparent
        Me.lblX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblX.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.Location = New System.Drawing.Point(80, 16)
        Me.lblX.Name = "lblX"
        Me.lblX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblX.Size = New System.Drawing.Size(41, 25)
        Me.lblX.TabIndex = 43
        Me.lblX.Text = "X (M)"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(312, 456)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 33)
        Me.cmdSave.TabIndex = 23
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = false
        '
        'cboDestination
        '
        Me.cboDestination.BackColor = System.Drawing.SystemColors.Window
        Me.cboDestination.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDestination.DropDownHeight = 400
        Me.cboDestination.DropDownWidth = 300
        Me.cboDestination.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboDestination.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDestination.IntegralHeight = false
        Me.cboDestination.Location = New System.Drawing.Point(512, 40)
        Me.cboDestination.Name = "cboDestination"
        Me.cboDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDestination.Size = New System.Drawing.Size(81, 28)
        Me.cboDestination.TabIndex = 5
        '
        'cboSource
        '
        Me.cboSource.BackColor = System.Drawing.SystemColors.Window
        Me.cboSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSource.DropDownHeight = 400
        Me.cboSource.DropDownWidth = 300
        Me.cboSource.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSource.IntegralHeight = false
        Me.cboSource.Location = New System.Drawing.Point(512, 8)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSource.Size = New System.Drawing.Size(81, 28)
        Me.cboSource.TabIndex = 4
        '
        'txtStaName
        '
        Me.txtStaName.AcceptsReturn = true
        Me.txtStaName.BackColor = System.Drawing.SystemColors.Window
        Me.txtStaName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStaName.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtStaName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStaName.Location = New System.Drawing.Point(320, 80)
        Me.txtStaName.MaxLength = 0
        Me.txtStaName.Name = "txtStaName"
        Me.txtStaName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStaName.Size = New System.Drawing.Size(273, 26)
        Me.txtStaName.TabIndex = 6
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(88, 456)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(81, 33)
        Me.cmdClear.TabIndex = 21
        Me.cmdClear.Text = "&Clear"
        Me.cmdClear.UseVisualStyleBackColor = false
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(200, 456)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 33)
        Me.cmdPrint.TabIndex = 22
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.UseVisualStyleBackColor = false
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(424, 456)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(81, 33)
        Me.cmdExit.TabIndex = 24
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = false
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Frame3.Controls.Add(Me.txtGrid)
        Me.Frame3.Controls.Add(Me.txtUnits)
        Me.Frame3.Controls.Add(Me.txtTheta)
        Me.Frame3.Controls.Add(Me.txtScale)
        Me.Frame3.Controls.Add(Me.txtEast)
        Me.Frame3.Controls.Add(Me.txtNorth)
        Me.Frame3.Controls.Add(Me.lblGrid)
        Me.Frame3.Controls.Add(Me.lblUnits)
        Me.Frame3.Controls.Add(Me.lblScale)
        Me.Frame3.Controls.Add(Me.lblTheta)
        Me.Frame3.Controls.Add(Me.lblEast)
        Me.Frame3.Controls.Add(Me.lblNorth)
        Me.Frame3.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 320)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(585, 121)
        Me.Frame3.TabIndex = 27
        Me.Frame3.TabStop = false
        Me.Frame3.Text = "Output"
        '
        'txtGrid
        '
        Me.txtGrid.AcceptsReturn = true
        Me.txtGrid.BackColor = System.Drawing.SystemColors.Window
        Me.txtGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGrid.Location = New System.Drawing.Point(416, 80)
        Me.txtGrid.MaxLength = 0
        Me.txtGrid.Name = "txtGrid"
        Me.txtGrid.ReadOnly = true
        Me.txtGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrid.Size = New System.Drawing.Size(153, 22)
        Me.txtGrid.TabIndex = 20
        Me.txtGrid.TabStop = false
        '
        'txtUnits
        '
        Me.txtUnits.AcceptsReturn = true
        Me.txtUnits.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnits.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnits.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnits.Location = New System.Drawing.Point(64, 80)
        Me.txtUnits.MaxLength = 0
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.ReadOnly = true
        Me.txtUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnits.Size = New System.Drawing.Size(121, 22)
        Me.txtUnits.TabIndex = 17
        Me.txtUnits.TabStop = false
        '
        'txtTheta
        '
        Me.txtTheta.AcceptsReturn = true
        Me.txtTheta.BackColor = System.Drawing.SystemColors.Window
        Me.txtTheta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTheta.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTheta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTheta.Location = New System.Drawing.Point(416, 16)
        Me.txtTheta.MaxLength = 0
        Me.txtTheta.Name = "txtTheta"
        Me.txtTheta.ReadOnly = true
        Me.txtTheta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTheta.Size = New System.Drawing.Size(153, 22)
        Me.txtTheta.TabIndex = 18
        Me.txtTheta.TabStop = false
        '
        'txtScale
        '
        Me.txtScale.AcceptsReturn = true
        Me.txtScale.BackColor = System.Drawing.SystemColors.Window
        Me.txtScale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScale.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtScale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.Location = New System.Drawing.Point(416, 48)
        Me.txtScale.MaxLength = 0
        Me.txtScale.Name = "txtScale"
        Me.txtScale.ReadOnly = true
        Me.txtScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScale.Size = New System.Drawing.Size(153, 22)
        Me.txtScale.TabIndex = 19
        Me.txtScale.TabStop = false
        '
        'txtEast
        '
        Me.txtEast.AcceptsReturn = true
        Me.txtEast.AllowDrop = true
        Me.txtEast.BackColor = System.Drawing.SystemColors.Window
        Me.txtEast.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEast.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtEast.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEast.Location = New System.Drawing.Point(64, 48)
        Me.txtEast.MaxLength = 0
        Me.txtEast.Name = "txtEast"
        Me.txtEast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEast.Size = New System.Drawing.Size(145, 22)
        Me.txtEast.TabIndex = 16
        '
        'txtNorth
        '
        Me.txtNorth.AcceptsReturn = true
        Me.txtNorth.AllowDrop = true
        Me.txtNorth.BackColor = System.Drawing.SystemColors.Window
        Me.txtNorth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNorth.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtNorth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNorth.Location = New System.Drawing.Point(64, 16)
        Me.txtNorth.MaxLength = 0
        Me.txtNorth.Name = "txtNorth"
        Me.txtNorth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNorth.Size = New System.Drawing.Size(145, 22)
        Me.txtNorth.TabIndex = 15
        Me.txtNorth.TabStop = false
        '
        'lblGrid
        '
        Me.lblGrid.BackColor = System.Drawing.Color.Transparent
        Me.lblGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrid.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrid.Location = New System.Drawing.Point(288, 88)
        Me.lblGrid.Name = "lblGrid"
        Me.lblGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrid.Size = New System.Drawing.Size(113, 17)
        Me.lblGrid.TabIndex = 37
        Me.lblGrid.Text = "Combined Factor"
        Me.lblGrid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUnits
        '
        Me.lblUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnits.Location = New System.Drawing.Point(8, 88)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnits.Size = New System.Drawing.Size(41, 17)
        Me.lblUnits.TabIndex = 35
        Me.lblUnits.Text = "Units"
        Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblScale
        '
        Me.lblScale.BackColor = System.Drawing.Color.Transparent
        Me.lblScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScale.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.Location = New System.Drawing.Point(288, 56)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScale.Size = New System.Drawing.Size(113, 17)
        Me.lblScale.TabIndex = 33
        Me.lblScale.Text = "Scale Factor"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTheta
        '
        Me.lblTheta.BackColor = System.Drawing.Color.Transparent
        Me.lblTheta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTheta.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTheta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTheta.Location = New System.Drawing.Point(312, 24)
        Me.lblTheta.Name = "lblTheta"
        Me.lblTheta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTheta.Size = New System.Drawing.Size(97, 17)
        Me.lblTheta.TabIndex = 32
        Me.lblTheta.Text = "Convergance"
        Me.lblTheta.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEast
        '
        Me.lblEast.BackColor = System.Drawing.Color.Transparent
        Me.lblEast.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblEast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEast.Location = New System.Drawing.Point(6, 56)
        Me.lblEast.Name = "lblEast"
        Me.lblEast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEast.Size = New System.Drawing.Size(43, 25)
        Me.lblEast.TabIndex = 31
        Me.lblEast.Text = "East"
        Me.lblEast.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNorth
        '
        Me.lblNorth.BackColor = System.Drawing.Color.Transparent
        Me.lblNorth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblNorth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorth.Location = New System.Drawing.Point(8, 24)
        Me.lblNorth.Name = "lblNorth"
        Me.lblNorth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorth.Size = New System.Drawing.Size(41, 25)
        Me.lblNorth.TabIndex = 30
        Me.lblNorth.Text = "North"
        Me.lblNorth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraOptions
        '
        Me.fraOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.fraOptions.Controls.Add(Me.cboSPCZone)
        Me.fraOptions.Controls.Add(Me.optSPCFt)
        Me.fraOptions.Controls.Add(Me.OptSPCMt)
        Me.fraOptions.Controls.Add(Me.OptUTM)
        Me.fraOptions.Controls.Add(Me.lblUTMZone)
        Me.fraOptions.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptions.Location = New System.Drawing.Point(8, 8)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(297, 105)
        Me.fraOptions.TabIndex = 25
        Me.fraOptions.TabStop = false
        Me.fraOptions.Text = "Settings"
        '
        'cboSPCZone
        '
        Me.cboSPCZone.BackColor = System.Drawing.SystemColors.Window
        Me.cboSPCZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSPCZone.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboSPCZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSPCZone.Location = New System.Drawing.Point(136, 56)
        Me.cboSPCZone.Name = "cboSPCZone"
        Me.cboSPCZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSPCZone.Size = New System.Drawing.Size(137, 24)
        Me.cboSPCZone.TabIndex = 3
        '
        'optSPCFt
        '
        Me.optSPCFt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.optSPCFt.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSPCFt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.optSPCFt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSPCFt.Location = New System.Drawing.Point(16, 72)
        Me.optSPCFt.Name = "optSPCFt"
        Me.optSPCFt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSPCFt.Size = New System.Drawing.Size(89, 17)
        Me.optSPCFt.TabIndex = 2
        Me.optSPCFt.TabStop = true
        Me.optSPCFt.Text = "SPC Feet"
        Me.optSPCFt.UseVisualStyleBackColor = false
        '
        'OptSPCMt
        '
        Me.OptSPCMt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.OptSPCMt.Checked = true
        Me.OptSPCMt.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptSPCMt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.OptSPCMt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSPCMt.Location = New System.Drawing.Point(16, 48)
        Me.OptSPCMt.Name = "OptSPCMt"
        Me.OptSPCMt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptSPCMt.Size = New System.Drawing.Size(97, 17)
        Me.OptSPCMt.TabIndex = 1
        Me.OptSPCMt.TabStop = true
        Me.OptSPCMt.Text = "SPC Meters"
        Me.OptSPCMt.UseVisualStyleBackColor = false
        '
        'OptUTM
        '
        Me.OptUTM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.OptUTM.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptUTM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.OptUTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptUTM.Location = New System.Drawing.Point(16, 24)
        Me.OptUTM.Name = "OptUTM"
        Me.OptUTM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptUTM.Size = New System.Drawing.Size(105, 17)
        Me.OptUTM.TabIndex = 0
        Me.OptUTM.TabStop = true
        Me.OptUTM.Text = "UTM Meters"
        Me.OptUTM.UseVisualStyleBackColor = false
        '
        'lblUTMZone
        '
        Me.lblUTMZone.BackColor = System.Drawing.Color.White
        Me.lblUTMZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUTMZone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblUTMZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUTMZone.Location = New System.Drawing.Point(160, 24)
        Me.lblUTMZone.Name = "lblUTMZone"
        Me.lblUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUTMZone.Size = New System.Drawing.Size(89, 17)
        Me.lblUTMZone.TabIndex = 34
        Me.lblUTMZone.Text = "UTM Zone"
        Me.lblUTMZone.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblUTMZone.Visible = false
        '
        'frmInput
        '
        Me.frmInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.frmInput.Controls.Add(Me.txtEllipHt)
        Me.frmInput.Controls.Add(Me.txtGeoid)
        Me.frmInput.Controls.Add(Me.txtElM)
        Me.frmInput.Controls.Add(Me.txtLongitude)
        Me.frmInput.Controls.Add(Me.txtLatitude)
        Me.frmInput.Controls.Add(Me.lblEllipHt)
        Me.frmInput.Controls.Add(Me.lblGeoidHt)
        Me.frmInput.Controls.Add(Me.lblElM)
        Me.frmInput.Controls.Add(Me.Label2)
        Me.frmInput.Controls.Add(Me.lblLatitude)
        Me.frmInput.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.frmInput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmInput.Location = New System.Drawing.Point(8, 120)
        Me.frmInput.Name = "frmInput"
        Me.frmInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmInput.Size = New System.Drawing.Size(585, 113)
        Me.frmInput.TabIndex = 26
        Me.frmInput.TabStop = false
        Me.frmInput.Text = "Input"
        '
        'txtGeoid
        '
        Me.txtGeoid.AcceptsReturn = true
        Me.txtGeoid.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeoid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeoid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtGeoid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeoid.Location = New System.Drawing.Point(472, 48)
        Me.txtGeoid.MaxLength = 0
        Me.txtGeoid.Name = "txtGeoid"
        Me.txtGeoid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeoid.Size = New System.Drawing.Size(105, 22)
        Me.txtGeoid.TabIndex = 11
        '
        'txtElM
        '
        Me.txtElM.AcceptsReturn = true
        Me.txtElM.BackColor = System.Drawing.SystemColors.Window
        Me.txtElM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtElM.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtElM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtElM.Location = New System.Drawing.Point(472, 16)
        Me.txtElM.MaxLength = 0
        Me.txtElM.Name = "txtElM"
        Me.txtElM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtElM.Size = New System.Drawing.Size(105, 22)
        Me.txtElM.TabIndex = 10
        '
        'lblEllipHt
        '
        Me.lblEllipHt.BackColor = System.Drawing.Color.Transparent
        Me.lblEllipHt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEllipHt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblEllipHt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEllipHt.Location = New System.Drawing.Point(107, 88)
        Me.lblEllipHt.Name = "lblEllipHt"
        Me.lblEllipHt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEllipHt.Size = New System.Drawing.Size(102, 25)
        Me.lblEllipHt.TabIndex = 41
        Me.lblEllipHt.Text = "Ellipsoid Ht (M)"
        '
        'lblGeoidHt
        '
        Me.lblGeoidHt.BackColor = System.Drawing.Color.Transparent
        Me.lblGeoidHt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeoidHt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGeoidHt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeoidHt.Location = New System.Drawing.Point(400, 56)
        Me.lblGeoidHt.Name = "lblGeoidHt"
        Me.lblGeoidHt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeoidHt.Size = New System.Drawing.Size(65, 17)
        Me.lblGeoidHt.TabIndex = 39
        Me.lblGeoidHt.Text = "Geoid (M)"
        '
        'lblElM
        '
        Me.lblElM.BackColor = System.Drawing.Color.Transparent
        Me.lblElM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblElM.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblElM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblElM.Location = New System.Drawing.Point(400, 24)
        Me.lblElM.Name = "lblElM"
        Me.lblElM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblElM.Size = New System.Drawing.Size(57, 17)
        Me.lblElM.TabIndex = 38
        Me.lblElM.Text = "Elev (M)"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(193, 25)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Longitude (DDD-MM-SS.sssss)"
        '
        'lblLatitude
        '
        Me.lblLatitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLatitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLatitude.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblLatitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLatitude.Location = New System.Drawing.Point(16, 24)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLatitude.Size = New System.Drawing.Size(185, 25)
        Me.lblLatitude.TabIndex = 28
        Me.lblLatitude.Text = "Latitude (DD-MM-SS.sssss)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(336, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(153, 17)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Save position to  point"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSource
        '
        Me.lblSource.BackColor = System.Drawing.Color.Transparent
        Me.lblSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSource.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSource.Location = New System.Drawing.Point(336, 16)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSource.Size = New System.Drawing.Size(153, 17)
        Me.lblSource.TabIndex = 36
        Me.lblSource.Text = "Get position from point"
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmGPPC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(600, 497)
        Me.Controls.Add(Me.fraXYZ)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cboDestination)
        Me.Controls.Add(Me.cboSource)
        Me.Controls.Add(Me.txtStaName)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.fraOptions)
        Me.Controls.Add(Me.frmInput)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSource)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(3, 28)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmGPPC"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GP-PC  PC-GP Computations    (F3 for PC-GP)"
        Me.fraXYZ.ResumeLayout(false)
        Me.fraXYZ.PerformLayout
        Me.Frame3.ResumeLayout(false)
        Me.Frame3.PerformLayout
        Me.fraOptions.ResumeLayout(false)
        Me.frmInput.ResumeLayout(false)
        Me.frmInput.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
