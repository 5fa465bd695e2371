<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubmit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubPhoto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWorkOffline As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSupPhotoRename As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents Pb As System.Windows.Forms.ProgressBar
    Public WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents PD1 As System.Windows.Forms.PrintDialog
    Public WithEvents FtD1 As System.Windows.Forms.FontDialog
    Public WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubmit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubPhoto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWorkOffline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSupPhotoRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.sbStatusBar = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Pb = New System.Windows.Forms.ProgressBar
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.PD1 = New System.Windows.Forms.PrintDialog
        Me.FtD1 = New System.Windows.Forms.FontDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.MenuStrip1.SuspendLayout()
        Me.sbStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuSubmit, Me.mnuOptions, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        '
        'mnuSubmit
        '
        Me.mnuSubmit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSubPhoto})
        Me.mnuSubmit.Name = "mnuSubmit"
        Me.mnuSubmit.Text = "&Submit"
        '
        'mnuSubPhoto
        '
        Me.mnuSubPhoto.Name = "mnuSubPhoto"
        Me.mnuSubPhoto.Text = "Submit &Photo..."
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWorkOffline, Me.mnuSupPhotoRename, Me.mnuFont})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Text = "&Options"
        '
        'mnuWorkOffline
        '
        Me.mnuWorkOffline.CheckOnClick = True
        Me.mnuWorkOffline.Enabled = False
        Me.mnuWorkOffline.Name = "mnuWorkOffline"
        Me.mnuWorkOffline.Text = "Work &offline"
        '
        'mnuSupPhotoRename
        '
        Me.mnuSupPhotoRename.CheckOnClick = True
        Me.mnuSupPhotoRename.Name = "mnuSupPhotoRename"
        Me.mnuSupPhotoRename.Text = "Suppress photo &rename"
        '
        'mnuFont
        '
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Text = "&Font..."
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Text = "&Contents"
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 378)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.Size = New System.Drawing.Size(640, 22)
        Me.sbStatusBar.TabIndex = 1
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'Pb
        '
        Me.Pb.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pb.Location = New System.Drawing.Point(0, 360)
        Me.Pb.Name = "Pb"
        Me.Pb.Size = New System.Drawing.Size(640, 18)
        Me.Pb.TabIndex = 2
        Me.Pb.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.Pb)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "OblaLor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.sbStatusBar.ResumeLayout(False)
        Me.sbStatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
