<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSelectionCriteria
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtOffset As System.Windows.Forms.TextBox
    Public WithEvents txtEndPID As System.Windows.Forms.TextBox
    Public WithEvents txtStartPID As System.Windows.Forms.TextBox
    Public WithEvents chkHHPos As System.Windows.Forms.CheckBox
    Public WithEvents chkDestroyed As System.Windows.Forms.CheckBox
    Public WithEvents chkPlotNR As System.Windows.Forms.CheckBox
    Public WithEvents fraPlot As System.Windows.Forms.GroupBox
    Public WithEvents cboType As System.Windows.Forms.ComboBox
    Public WithEvents cboState As System.Windows.Forms.ComboBox
    Public WithEvents cboCounty As System.Windows.Forms.ComboBox
    Public WithEvents txtLat As System.Windows.Forms.TextBox
    Public WithEvents txtLon As System.Windows.Forms.TextBox
    Public WithEvents txtRadius As System.Windows.Forms.TextBox
    Public WithEvents txtProjID As System.Windows.Forms.TextBox
    Public WithEvents cboStab As System.Windows.Forms.ComboBox
    Public WithEvents txtDesig As System.Windows.Forms.TextBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents Label1_11 As System.Windows.Forms.Label
    Public WithEvents Label1_10 As System.Windows.Forms.Label
    Public WithEvents Label1_9 As System.Windows.Forms.Label
    Public WithEvents Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label1_6 As System.Windows.Forms.Label
    Public WithEvents Label1_2 As System.Windows.Forms.Label
    Public WithEvents Label1_4 As System.Windows.Forms.Label
    Public WithEvents Label1_3 As System.Windows.Forms.Label
    Public WithEvents Label1_5 As System.Windows.Forms.Label
    Public WithEvents Label1_7 As System.Windows.Forms.Label
    Public WithEvents Label1_8 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtOffset = New System.Windows.Forms.TextBox()
        Me.txtEndPID = New System.Windows.Forms.TextBox()
        Me.txtStartPID = New System.Windows.Forms.TextBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.cboCounty = New System.Windows.Forms.ComboBox()
        Me.txtLat = New System.Windows.Forms.TextBox()
        Me.txtLon = New System.Windows.Forms.TextBox()
        Me.txtRadius = New System.Windows.Forms.TextBox()
        Me.txtProjID = New System.Windows.Forms.TextBox()
        Me.cboStab = New System.Windows.Forms.ComboBox()
        Me.txtDesig = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.fraPlot = New System.Windows.Forms.GroupBox()
        Me.chkHHPos = New System.Windows.Forms.CheckBox()
        Me.chkDestroyed = New System.Windows.Forms.CheckBox()
        Me.chkPlotNR = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Label1_11 = New System.Windows.Forms.Label()
        Me.Label1_10 = New System.Windows.Forms.Label()
        Me.Label1_9 = New System.Windows.Forms.Label()
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.Label1_6 = New System.Windows.Forms.Label()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.Label1_4 = New System.Windows.Forms.Label()
        Me.Label1_3 = New System.Windows.Forms.Label()
        Me.Label1_5 = New System.Windows.Forms.Label()
        Me.Label1_7 = New System.Windows.Forms.Label()
        Me.Label1_8 = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.fraPlot.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOffset
        '
        Me.txtOffset.AcceptsReturn = True
        Me.txtOffset.BackColor = System.Drawing.SystemColors.Window
        Me.txtOffset.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOffset.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtOffset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOffset.Location = New System.Drawing.Point(529, 329)
        Me.txtOffset.MaxLength = 0
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOffset.Size = New System.Drawing.Size(53, 26)
        Me.txtOffset.TabIndex = 28
        Me.txtOffset.Tag = "11"
        Me.txtOffset.Text = " "
        Me.ToolTip1.SetToolTip(Me.txtOffset, "The name of the mark")
        Me.txtOffset.Visible = False
        '
        'txtEndPID
        '
        Me.txtEndPID.AcceptsReturn = True
        Me.txtEndPID.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndPID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndPID.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtEndPID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndPID.Location = New System.Drawing.Point(324, 329)
        Me.txtEndPID.MaxLength = 0
        Me.txtEndPID.Name = "txtEndPID"
        Me.txtEndPID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndPID.Size = New System.Drawing.Size(73, 26)
        Me.txtEndPID.TabIndex = 27
        Me.txtEndPID.Tag = "10"
        Me.ToolTip1.SetToolTip(Me.txtEndPID, "The name of the mark")
        Me.txtEndPID.Visible = False
        '
        'txtStartPID
        '
        Me.txtStartPID.AcceptsReturn = True
        Me.txtStartPID.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartPID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStartPID.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtStartPID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartPID.Location = New System.Drawing.Point(121, 329)
        Me.txtStartPID.MaxLength = 0
        Me.txtStartPID.Name = "txtStartPID"
        Me.txtStartPID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStartPID.Size = New System.Drawing.Size(73, 26)
        Me.txtStartPID.TabIndex = 26
        Me.txtStartPID.Tag = "9"
        Me.ToolTip1.SetToolTip(Me.txtStartPID, "The name of the mark")
        Me.txtStartPID.Visible = False
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.cboType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboType.Location = New System.Drawing.Point(189, 233)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(257, 26)
        Me.cboType.Sorted = True
        Me.cboType.TabIndex = 23
        Me.cboType.Tag = "6"
        Me.ToolTip1.SetToolTip(Me.cboType, "Type of marks to display")
        Me.cboType.Visible = False
        '
        'cboState
        '
        Me.cboState.BackColor = System.Drawing.SystemColors.Window
        Me.cboState.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboState.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboState.Location = New System.Drawing.Point(189, 41)
        Me.cboState.Name = "cboState"
        Me.cboState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboState.Size = New System.Drawing.Size(401, 26)
        Me.cboState.Sorted = True
        Me.cboState.TabIndex = 17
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
        Me.cboCounty.Location = New System.Drawing.Point(189, 73)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCounty.Size = New System.Drawing.Size(401, 26)
        Me.cboCounty.Sorted = True
        Me.cboCounty.TabIndex = 18
        Me.cboCounty.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.cboCounty, "County")
        Me.cboCounty.Visible = False
        '
        'txtLat
        '
        Me.txtLat.AcceptsReturn = True
        Me.txtLat.BackColor = System.Drawing.SystemColors.Window
        Me.txtLat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLat.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtLat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLat.Location = New System.Drawing.Point(189, 105)
        Me.txtLat.MaxLength = 0
        Me.txtLat.Name = "txtLat"
        Me.txtLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLat.Size = New System.Drawing.Size(217, 26)
        Me.txtLat.TabIndex = 19
        Me.txtLat.Tag = "2"
        Me.ToolTip1.SetToolTip(Me.txtLat, "Ex: N380240")
        Me.txtLat.Visible = False
        '
        'txtLon
        '
        Me.txtLon.AcceptsReturn = True
        Me.txtLon.BackColor = System.Drawing.SystemColors.Window
        Me.txtLon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLon.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtLon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLon.Location = New System.Drawing.Point(189, 137)
        Me.txtLon.MaxLength = 0
        Me.txtLon.Name = "txtLon"
        Me.txtLon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLon.Size = New System.Drawing.Size(217, 26)
        Me.txtLon.TabIndex = 20
        Me.txtLon.Tag = "3"
        Me.ToolTip1.SetToolTip(Me.txtLon, "Ex: W0754430")
        Me.txtLon.Visible = False
        '
        'txtRadius
        '
        Me.txtRadius.AcceptsReturn = True
        Me.txtRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRadius.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRadius.Location = New System.Drawing.Point(189, 169)
        Me.txtRadius.MaxLength = 0
        Me.txtRadius.Name = "txtRadius"
        Me.txtRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRadius.Size = New System.Drawing.Size(57, 26)
        Me.txtRadius.TabIndex = 21
        Me.txtRadius.Tag = "4"
        Me.ToolTip1.SetToolTip(Me.txtRadius, "30.0 Miles Maximum")
        Me.txtRadius.Visible = False
        '
        'txtProjID
        '
        Me.txtProjID.AcceptsReturn = True
        Me.txtProjID.BackColor = System.Drawing.SystemColors.Window
        Me.txtProjID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProjID.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtProjID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProjID.Location = New System.Drawing.Point(189, 201)
        Me.txtProjID.MaxLength = 0
        Me.txtProjID.Name = "txtProjID"
        Me.txtProjID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProjID.Size = New System.Drawing.Size(129, 26)
        Me.txtProjID.TabIndex = 22
        Me.txtProjID.Tag = "5"
        Me.ToolTip1.SetToolTip(Me.txtProjID, "Ex: L27001")
        Me.txtProjID.Visible = False
        '
        'cboStab
        '
        Me.cboStab.BackColor = System.Drawing.SystemColors.Window
        Me.cboStab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStab.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.cboStab.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStab.Location = New System.Drawing.Point(189, 265)
        Me.cboStab.Name = "cboStab"
        Me.cboStab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStab.Size = New System.Drawing.Size(257, 26)
        Me.cboStab.TabIndex = 24
        Me.cboStab.Tag = "7"
        Me.ToolTip1.SetToolTip(Me.cboStab, "Vertical stability")
        Me.cboStab.Visible = False
        '
        'txtDesig
        '
        Me.txtDesig.AcceptsReturn = True
        Me.txtDesig.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesig.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.txtDesig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesig.Location = New System.Drawing.Point(189, 297)
        Me.txtDesig.MaxLength = 0
        Me.txtDesig.Name = "txtDesig"
        Me.txtDesig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesig.Size = New System.Drawing.Size(361, 26)
        Me.txtDesig.TabIndex = 25
        Me.txtDesig.Tag = "8"
        Me.ToolTip1.SetToolTip(Me.txtDesig, "The name of the mark")
        Me.txtDesig.Visible = False
        '
        'cboCountry
        '
        Me.cboCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cboCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCountry.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.cboCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCountry.Location = New System.Drawing.Point(189, 9)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCountry.Size = New System.Drawing.Size(401, 26)
        Me.cboCountry.Sorted = True
        Me.cboCountry.TabIndex = 16
        Me.cboCountry.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.cboCountry, "State or territory")
        Me.cboCountry.Visible = False
        '
        'fraPlot
        '
        Me.fraPlot.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraPlot.Controls.Add(Me.chkHHPos)
        Me.fraPlot.Controls.Add(Me.chkDestroyed)
        Me.fraPlot.Controls.Add(Me.chkPlotNR)
        Me.fraPlot.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPlot.Location = New System.Drawing.Point(421, 113)
        Me.fraPlot.Name = "fraPlot"
        Me.fraPlot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPlot.Size = New System.Drawing.Size(185, 105)
        Me.fraPlot.TabIndex = 12
        Me.fraPlot.TabStop = False
        Me.fraPlot.Text = "INCLUDE"
        '
        'chkHHPos
        '
        Me.chkHHPos.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkHHPos.Checked = True
        Me.chkHHPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHHPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHHPos.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHHPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHHPos.Location = New System.Drawing.Point(16, 72)
        Me.chkHHPos.Name = "chkHHPos"
        Me.chkHHPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHHPos.Size = New System.Drawing.Size(145, 20)
        Me.chkHHPos.TabIndex = 15
        Me.chkHHPos.Text = "Marks w/HH pos"
        Me.chkHHPos.UseVisualStyleBackColor = False
        '
        'chkDestroyed
        '
        Me.chkDestroyed.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkDestroyed.Checked = True
        Me.chkDestroyed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDestroyed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDestroyed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDestroyed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDestroyed.Location = New System.Drawing.Point(16, 48)
        Me.chkDestroyed.Name = "chkDestroyed"
        Me.chkDestroyed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDestroyed.Size = New System.Drawing.Size(153, 20)
        Me.chkDestroyed.TabIndex = 14
        Me.chkDestroyed.Text = "Destroyed Marks"
        Me.chkDestroyed.UseVisualStyleBackColor = False
        '
        'chkPlotNR
        '
        Me.chkPlotNR.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkPlotNR.Checked = True
        Me.chkPlotNR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlotNR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotNR.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlotNR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotNR.Location = New System.Drawing.Point(16, 24)
        Me.chkPlotNR.Name = "chkPlotNR"
        Me.chkPlotNR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotNR.Size = New System.Drawing.Size(153, 20)
        Me.chkPlotNR.TabIndex = 13
        Me.chkPlotNR.Text = "Not Rec Marks"
        Me.chkPlotNR.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(341, 394)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(81, 25)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(181, 394)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 29
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'Label1_11
        '
        Me.Label1_11.BackColor = System.Drawing.Color.Transparent
        Me.Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_11.Location = New System.Drawing.Point(418, 337)
        Me.Label1_11.Name = "Label1_11"
        Me.Label1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_11.Size = New System.Drawing.Size(105, 17)
        Me.Label1_11.TabIndex = 11
        Me.Label1_11.Tag = "11"
        Me.Label1_11.Text = "OFFSET  (MI):"
        Me.Label1_11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_11.Visible = False
        '
        'Label1_10
        '
        Me.Label1_10.BackColor = System.Drawing.Color.Transparent
        Me.Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_10.Location = New System.Drawing.Point(213, 337)
        Me.Label1_10.Name = "Label1_10"
        Me.Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_10.Size = New System.Drawing.Size(105, 17)
        Me.Label1_10.TabIndex = 10
        Me.Label1_10.Tag = "10"
        Me.Label1_10.Text = "ENDING PID:"
        Me.Label1_10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_10.Visible = False
        '
        'Label1_9
        '
        Me.Label1_9.BackColor = System.Drawing.Color.Transparent
        Me.Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_9.Location = New System.Drawing.Point(5, 337)
        Me.Label1_9.Name = "Label1_9"
        Me.Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_9.Size = New System.Drawing.Size(110, 17)
        Me.Label1_9.TabIndex = 9
        Me.Label1_9.Tag = "9"
        Me.Label1_9.Text = "STARTING PID:"
        Me.Label1_9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_9.Visible = False
        '
        'Label1_0
        '
        Me.Label1_0.BackColor = System.Drawing.Color.Transparent
        Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_0.Location = New System.Drawing.Point(53, 49)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_0.Size = New System.Drawing.Size(129, 17)
        Me.Label1_0.TabIndex = 0
        Me.Label1_0.Tag = "0"
        Me.Label1_0.Text = "SELECT STATE:"
        Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_0.Visible = False
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.Color.Transparent
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(37, 81)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(145, 17)
        Me.Label1_1.TabIndex = 1
        Me.Label1_1.Tag = "1"
        Me.Label1_1.Text = "SELECT COUNTY:"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_1.Visible = False
        '
        'Label1_6
        '
        Me.Label1_6.BackColor = System.Drawing.Color.Transparent
        Me.Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_6.Location = New System.Drawing.Point(61, 241)
        Me.Label1_6.Name = "Label1_6"
        Me.Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_6.Size = New System.Drawing.Size(121, 17)
        Me.Label1_6.TabIndex = 6
        Me.Label1_6.Tag = "6"
        Me.Label1_6.Text = "SELECT TYPE:"
        Me.Label1_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_6.UseMnemonic = False
        Me.Label1_6.Visible = False
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.Color.Transparent
        Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_2.Location = New System.Drawing.Point(61, 113)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_2.Size = New System.Drawing.Size(121, 17)
        Me.Label1_2.TabIndex = 2
        Me.Label1_2.Tag = "3"
        Me.Label1_2.Text = "LATITUDE:"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_2.Visible = False
        '
        'Label1_4
        '
        Me.Label1_4.BackColor = System.Drawing.Color.Transparent
        Me.Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_4.Location = New System.Drawing.Point(5, 177)
        Me.Label1_4.Name = "Label1_4"
        Me.Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_4.Size = New System.Drawing.Size(177, 17)
        Me.Label1_4.TabIndex = 4
        Me.Label1_4.Tag = "4"
        Me.Label1_4.Text = "RADIUS (30 MI MAX):"
        Me.Label1_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_4.Visible = False
        '
        'Label1_3
        '
        Me.Label1_3.BackColor = System.Drawing.Color.Transparent
        Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_3.Location = New System.Drawing.Point(61, 145)
        Me.Label1_3.Name = "Label1_3"
        Me.Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_3.Size = New System.Drawing.Size(121, 17)
        Me.Label1_3.TabIndex = 3
        Me.Label1_3.Tag = "3"
        Me.Label1_3.Text = "LONGITUDE:"
        Me.Label1_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_3.Visible = False
        '
        'Label1_5
        '
        Me.Label1_5.BackColor = System.Drawing.Color.Transparent
        Me.Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_5.Location = New System.Drawing.Point(61, 209)
        Me.Label1_5.Name = "Label1_5"
        Me.Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_5.Size = New System.Drawing.Size(121, 17)
        Me.Label1_5.TabIndex = 5
        Me.Label1_5.Tag = "5"
        Me.Label1_5.Text = "PROJECT ID:"
        Me.Label1_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_5.Visible = False
        '
        'Label1_7
        '
        Me.Label1_7.BackColor = System.Drawing.Color.Transparent
        Me.Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_7.Location = New System.Drawing.Point(21, 273)
        Me.Label1_7.Name = "Label1_7"
        Me.Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_7.Size = New System.Drawing.Size(161, 17)
        Me.Label1_7.TabIndex = 7
        Me.Label1_7.Tag = "7"
        Me.Label1_7.Text = "SELECT STABILITY:"
        Me.Label1_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_7.Visible = False
        '
        'Label1_8
        '
        Me.Label1_8.BackColor = System.Drawing.Color.Transparent
        Me.Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_8.Location = New System.Drawing.Point(13, 305)
        Me.Label1_8.Name = "Label1_8"
        Me.Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_8.Size = New System.Drawing.Size(169, 17)
        Me.Label1_8.TabIndex = 8
        Me.Label1_8.Tag = "8"
        Me.Label1_8.Text = "MARK DESIGNATION:"
        Me.Label1_8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1_8.Visible = False
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountry.Location = New System.Drawing.Point(16, 14)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountry.Size = New System.Drawing.Size(166, 17)
        Me.lblCountry.TabIndex = 31
        Me.lblCountry.Tag = "0"
        Me.lblCountry.Text = "SELECT COUNTRY:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCountry.Visible = False
        '
        'dlgSelectionCriteria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(614, 428)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.txtOffset)
        Me.Controls.Add(Me.txtEndPID)
        Me.Controls.Add(Me.txtStartPID)
        Me.Controls.Add(Me.fraPlot)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.cboCounty)
        Me.Controls.Add(Me.txtLat)
        Me.Controls.Add(Me.txtLon)
        Me.Controls.Add(Me.txtRadius)
        Me.Controls.Add(Me.txtProjID)
        Me.Controls.Add(Me.cboStab)
        Me.Controls.Add(Me.txtDesig)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Label1_11)
        Me.Controls.Add(Me.Label1_10)
        Me.Controls.Add(Me.Label1_9)
        Me.Controls.Add(Me.Label1_0)
        Me.Controls.Add(Me.Label1_1)
        Me.Controls.Add(Me.Label1_6)
        Me.Controls.Add(Me.Label1_2)
        Me.Controls.Add(Me.Label1_4)
        Me.Controls.Add(Me.Label1_3)
        Me.Controls.Add(Me.Label1_5)
        Me.Controls.Add(Me.Label1_7)
        Me.Controls.Add(Me.Label1_8)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelectionCriteria"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Selection Criteria"
        Me.fraPlot.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblCountry As System.Windows.Forms.Label
    Public WithEvents cboCountry As System.Windows.Forms.ComboBox
End Class
