<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmBrowser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents tbBtnBack As System.Windows.Forms.ToolStripButton
    Public WithEvents tbBtnForward As System.Windows.Forms.ToolStripButton
    Public WithEvents tbBtnRefresh As System.Windows.Forms.ToolStripButton
    Public WithEvents tbBtnHome As System.Windows.Forms.ToolStripButton
    Public WithEvents tbBtnStop As System.Windows.Forms.ToolStripButton
    Public WithEvents tbBtnAdd As System.Windows.Forms.ToolStripButton
    Public WithEvents tbBtnSearch As System.Windows.Forms.ToolStripButton
    Public WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Public WithEvents brwWebBrowser As System.Windows.Forms.WebBrowser
    Public WithEvents timTimer As System.Windows.Forms.Timer
    Public WithEvents cboAddress As System.Windows.Forms.ComboBox
    Public WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents picAddress As System.Windows.Forms.Panel
    Public WithEvents imlIcons As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowser))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboAddress = New System.Windows.Forms.ComboBox()
        Me.tbToolBar = New System.Windows.Forms.ToolStrip()
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tbBtnAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnBack = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnForward = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnHome = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnSearch = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnStop = New System.Windows.Forms.ToolStripButton()
        Me.brwWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.timTimer = New System.Windows.Forms.Timer(Me.components)
        Me.picAddress = New System.Windows.Forms.Panel()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.tbToolBar.SuspendLayout()
        Me.picAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboAddress
        '
        Me.cboAddress.BackColor = System.Drawing.SystemColors.Window
        Me.cboAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAddress.Location = New System.Drawing.Point(3, 20)
        Me.cboAddress.Name = "cboAddress"
        Me.cboAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAddress.Size = New System.Drawing.Size(624, 22)
        Me.cboAddress.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboAddress, "Web address")
        '
        'tbToolBar
        '
        Me.tbToolBar.ImageList = Me.imlIcons
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbBtnAdd, Me.tbBtnBack, Me.tbBtnForward, Me.tbBtnRefresh, Me.tbBtnHome, Me.tbBtnSearch, Me.tbBtnStop})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 45)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(632, 34)
        Me.tbToolBar.TabIndex = 3
        '
        'imlIcons
        '
        Me.imlIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlIcons.ImageSize = New System.Drawing.Size(24, 24)
        Me.imlIcons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'tbBtnAdd
        '
        Me.tbBtnAdd.AutoSize = False
        Me.tbBtnAdd.Image = CType(resources.GetObject("tbBtnAdd.Image"), System.Drawing.Image)
        Me.tbBtnAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnAdd.Name = "tbBtnAdd"
        Me.tbBtnAdd.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnAdd.ToolTipText = "Search"
        '
        'tbBtnBack
        '
        Me.tbBtnBack.AutoSize = False
        Me.tbBtnBack.Image = CType(resources.GetObject("tbBtnBack.Image"), System.Drawing.Image)
        Me.tbBtnBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnBack.Name = "tbBtnBack"
        Me.tbBtnBack.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnBack.ToolTipText = "Back"
        '
        'tbBtnForward
        '
        Me.tbBtnForward.AutoSize = False
        Me.tbBtnForward.Image = CType(resources.GetObject("tbBtnForward.Image"), System.Drawing.Image)
        Me.tbBtnForward.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnForward.Name = "tbBtnForward"
        Me.tbBtnForward.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnForward.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnForward.ToolTipText = "Forward"
        '
        'tbBtnRefresh
        '
        Me.tbBtnRefresh.AutoSize = False
        Me.tbBtnRefresh.Image = CType(resources.GetObject("tbBtnRefresh.Image"), System.Drawing.Image)
        Me.tbBtnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnRefresh.Name = "tbBtnRefresh"
        Me.tbBtnRefresh.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnRefresh.ToolTipText = "Stop"
        '
        'tbBtnHome
        '
        Me.tbBtnHome.AutoSize = False
        Me.tbBtnHome.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnHome.Name = "tbBtnHome"
        Me.tbBtnHome.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnHome.ToolTipText = "Refresh"
        '
        'tbBtnSearch
        '
        Me.tbBtnSearch.AutoSize = False
        Me.tbBtnSearch.Image = CType(resources.GetObject("tbBtnSearch.Image"), System.Drawing.Image)
        Me.tbBtnSearch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnSearch.Name = "tbBtnSearch"
        Me.tbBtnSearch.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnSearch.ToolTipText = "Add to Favorites"
        '
        'tbBtnStop
        '
        Me.tbBtnStop.AutoSize = False
        Me.tbBtnStop.Image = CType(resources.GetObject("tbBtnStop.Image"), System.Drawing.Image)
        Me.tbBtnStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBtnStop.Name = "tbBtnStop"
        Me.tbBtnStop.Size = New System.Drawing.Size(31, 31)
        Me.tbBtnStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbBtnStop.ToolTipText = "Home"
        '
        'brwWebBrowser
        '
        Me.brwWebBrowser.AllowWebBrowserDrop = False
        Me.brwWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.brwWebBrowser.Location = New System.Drawing.Point(0, 45)
        Me.brwWebBrowser.Name = "brwWebBrowser"
        Me.brwWebBrowser.ScriptErrorsSuppressed = True
        Me.brwWebBrowser.Size = New System.Drawing.Size(632, 552)
        Me.brwWebBrowser.TabIndex = 0
        '
        'timTimer
        '
        Me.timTimer.Interval = 5
        '
        'picAddress
        '
        Me.picAddress.BackColor = System.Drawing.SystemColors.Control
        Me.picAddress.Controls.Add(Me.cboAddress)
        Me.picAddress.Controls.Add(Me.lblAddress)
        Me.picAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.picAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAddress.Location = New System.Drawing.Point(0, 0)
        Me.picAddress.Name = "picAddress"
        Me.picAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picAddress.Size = New System.Drawing.Size(632, 45)
        Me.picAddress.TabIndex = 4
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(3, 4)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(205, 17)
        Me.lblAddress.TabIndex = 1
        Me.lblAddress.Tag = "&Address:"
        Me.lblAddress.Text = "&Address:"
        '
        'frmBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(632, 597)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.brwWebBrowser)
        Me.Controls.Add(Me.picAddress)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(204, 223)
        Me.Name = "frmBrowser"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.picAddress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
