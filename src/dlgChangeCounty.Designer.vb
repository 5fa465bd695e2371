Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgChangeCounty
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
    Public WithEvents cmdGoogleView As System.Windows.Forms.Button
    Public WithEvents txtLatitude As System.Windows.Forms.TextBox
    Public WithEvents txtLongitude As System.Windows.Forms.TextBox
    Public WithEvents txtCoNum As System.Windows.Forms.TextBox
    Public WithEvents cboCountyName As System.Windows.Forms.ComboBox
    Public WithEvents cboState As System.Windows.Forms.ComboBox
    Public WithEvents txtStamping As System.Windows.Forms.TextBox
    Public WithEvents txtPid As System.Windows.Forms.TextBox
    Public WithEvents txtDesignation As System.Windows.Forms.TextBox
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents lblLat As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblPid As System.Windows.Forms.Label
    Public WithEvents lblCounty As System.Windows.Forms.Label
    Public WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents lblName As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgChangeCounty))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdGoogleView = New System.Windows.Forms.Button
        Me.txtLatitude = New System.Windows.Forms.TextBox
        Me.txtLongitude = New System.Windows.Forms.TextBox
        Me.txtCoNum = New System.Windows.Forms.TextBox
        Me.cboCountyName = New System.Windows.Forms.ComboBox
        Me.cboState = New System.Windows.Forms.ComboBox
        Me.txtStamping = New System.Windows.Forms.TextBox
        Me.txtPid = New System.Windows.Forms.TextBox
        Me.txtDesignation = New System.Windows.Forms.TextBox
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.lblLat = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblPid = New System.Windows.Forms.Label
        Me.lblCounty = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(209, 174)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(64, 24)
        Me.cmdClear.TabIndex = 9
        Me.cmdClear.Text = "&Clear"
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Clear all entries")
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdGoogleView
        '
        Me.cmdGoogleView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoogleView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoogleView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoogleView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoogleView.Image = CType(resources.GetObject("cmdGoogleView.Image"), System.Drawing.Image)
        Me.cmdGoogleView.Location = New System.Drawing.Point(424, 48)
        Me.cmdGoogleView.Name = "cmdGoogleView"
        Me.cmdGoogleView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoogleView.Size = New System.Drawing.Size(41, 41)
        Me.cmdGoogleView.TabIndex = 17
        Me.cmdGoogleView.TabStop = False
        Me.cmdGoogleView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdGoogleView, "Display in Google Earth")
        Me.cmdGoogleView.UseVisualStyleBackColor = False
        Me.cmdGoogleView.Visible = False
        '
        'txtLatitude
        '
        Me.txtLatitude.AcceptsReturn = True
        Me.txtLatitude.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatitude.Location = New System.Drawing.Point(64, 72)
        Me.txtLatitude.MaxLength = 0
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.ReadOnly = True
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatitude.Size = New System.Drawing.Size(129, 22)
        Me.txtLatitude.TabIndex = 3
        Me.txtLatitude.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtLatitude, "Ex.: N380530.2")
        '
        'txtLongitude
        '
        Me.txtLongitude.AcceptsReturn = True
        Me.txtLongitude.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLongitude.Location = New System.Drawing.Point(280, 72)
        Me.txtLongitude.MaxLength = 0
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.ReadOnly = True
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLongitude.Size = New System.Drawing.Size(137, 22)
        Me.txtLongitude.TabIndex = 4
        Me.txtLongitude.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtLongitude, "Ex.: W0754431.5")
        '
        'txtCoNum
        '
        Me.txtCoNum.AcceptsReturn = True
        Me.txtCoNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtCoNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCoNum.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCoNum.Location = New System.Drawing.Point(424, 144)
        Me.txtCoNum.MaxLength = 0
        Me.txtCoNum.Name = "txtCoNum"
        Me.txtCoNum.ReadOnly = True
        Me.txtCoNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCoNum.Size = New System.Drawing.Size(57, 22)
        Me.txtCoNum.TabIndex = 7
        Me.txtCoNum.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtCoNum, "Point identy number")
        '
        'cboCountyName
        '
        Me.cboCountyName.BackColor = System.Drawing.SystemColors.Window
        Me.cboCountyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCountyName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountyName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCountyName.Location = New System.Drawing.Point(65, 144)
        Me.cboCountyName.Name = "cboCountyName"
        Me.cboCountyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCountyName.Size = New System.Drawing.Size(353, 24)
        Me.cboCountyName.Sorted = True
        Me.cboCountyName.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboCountyName, "Recovering agency")
        '
        'cboState
        '
        Me.cboState.BackColor = System.Drawing.SystemColors.Window
        Me.cboState.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboState.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboState.Location = New System.Drawing.Point(64, 120)
        Me.cboState.Name = "cboState"
        Me.cboState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboState.Size = New System.Drawing.Size(353, 24)
        Me.cboState.Sorted = True
        Me.cboState.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboState, "Recovering agency")
        '
        'txtStamping
        '
        Me.txtStamping.AcceptsReturn = True
        Me.txtStamping.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtStamping.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStamping.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStamping.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStamping.Location = New System.Drawing.Point(64, 48)
        Me.txtStamping.MaxLength = 0
        Me.txtStamping.Name = "txtStamping"
        Me.txtStamping.ReadOnly = True
        Me.txtStamping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStamping.Size = New System.Drawing.Size(353, 22)
        Me.txtStamping.TabIndex = 2
        Me.txtStamping.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtStamping, " Name and date stamped into mark")
        '
        'txtPid
        '
        Me.txtPid.AcceptsReturn = True
        Me.txtPid.BackColor = System.Drawing.SystemColors.Window
        Me.txtPid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPid.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPid.Location = New System.Drawing.Point(64, 0)
        Me.txtPid.MaxLength = 0
        Me.txtPid.Name = "txtPid"
        Me.txtPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPid.Size = New System.Drawing.Size(65, 22)
        Me.txtPid.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPid, "Point identy number")
        '
        'txtDesignation
        '
        Me.txtDesignation.AcceptsReturn = True
        Me.txtDesignation.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtDesignation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesignation.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesignation.Location = New System.Drawing.Point(64, 24)
        Me.txtDesignation.MaxLength = 0
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.ReadOnly = True
        Me.txtDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesignation.Size = New System.Drawing.Size(353, 22)
        Me.txtDesignation.TabIndex = 1
        Me.txtDesignation.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDesignation, "Name of mark")
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(289, 174)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.TabIndex = 10
        Me.CancelButton_Renamed.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.CancelButton_Renamed, "Close window and submit saved data to NGS")
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(113, 174)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 8
        Me.OKButton.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.OKButton, "Save data for submission to NGS")
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'cboCountry
        '
        Me.cboCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cboCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCountry.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCountry.Location = New System.Drawing.Point(65, 96)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCountry.Size = New System.Drawing.Size(353, 24)
        Me.cboCountry.Sorted = True
        Me.cboCountry.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboCountry, "Recovering agency")
        '
        'lblLat
        '
        Me.lblLat.BackColor = System.Drawing.Color.Transparent
        Me.lblLat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLat.Location = New System.Drawing.Point(8, 72)
        Me.lblLat.Name = "lblLat"
        Me.lblLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLat.Size = New System.Drawing.Size(49, 25)
        Me.lblLat.TabIndex = 16
        Me.lblLat.Text = "Lat:"
        Me.lblLat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(232, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Lon:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(0, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(57, 25)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Stamp:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPid
        '
        Me.lblPid.BackColor = System.Drawing.Color.Transparent
        Me.lblPid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPid.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPid.Location = New System.Drawing.Point(24, 0)
        Me.lblPid.Name = "lblPid"
        Me.lblPid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPid.Size = New System.Drawing.Size(33, 17)
        Me.lblPid.TabIndex = 13
        Me.lblPid.Text = "PID:"
        Me.lblPid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCounty
        '
        Me.lblCounty.BackColor = System.Drawing.Color.Transparent
        Me.lblCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCounty.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCounty.Location = New System.Drawing.Point(2, 148)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCounty.Size = New System.Drawing.Size(57, 25)
        Me.lblCounty.TabIndex = 12
        Me.lblCounty.Text = "County:"
        Me.lblCounty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblState.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(8, 123)
        Me.lblState.Name = "lblState"
        Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblState.Size = New System.Drawing.Size(49, 25)
        Me.lblState.TabIndex = 11
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(8, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(49, 25)
        Me.lblName.TabIndex = 10
        Me.lblName.Text = "Desig:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountry.Location = New System.Drawing.Point(-3, 98)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountry.Size = New System.Drawing.Size(60, 25)
        Me.lblCountry.TabIndex = 20
        Me.lblCountry.Text = "Country:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dlgChangeCounty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(480, 205)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdGoogleView)
        Me.Controls.Add(Me.txtLatitude)
        Me.Controls.Add(Me.txtLongitude)
        Me.Controls.Add(Me.txtCoNum)
        Me.Controls.Add(Me.cboCountyName)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.txtStamping)
        Me.Controls.Add(Me.txtPid)
        Me.Controls.Add(Me.txtDesignation)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.lblLat)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblPid)
        Me.Controls.Add(Me.lblCounty)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgChangeCounty"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Submit State/County Correction"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cboCountry As System.Windows.Forms.ComboBox
    Public WithEvents lblCountry As System.Windows.Forms.Label
#End Region
End Class
