<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDataSet
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCompShift As System.Windows.Forms.Button
    Public WithEvents txtShiftLon As System.Windows.Forms.TextBox
    Public WithEvents txtShiftLat As System.Windows.Forms.TextBox
    Public WithEvents cmdPhotoDir As System.Windows.Forms.Button
    Public WithEvents txtPhotoDir As System.Windows.Forms.TextBox
    Public WithEvents txtMaxEl As System.Windows.Forms.TextBox
    Public WithEvents txtCOPInit As System.Windows.Forms.TextBox
    Public WithEvents txtCOPName As System.Windows.Forms.TextBox
    Public WithEvents cboState As System.Windows.Forms.ComboBox
    Public WithEvents cboAgency As System.Windows.Forms.ComboBox
    Public WithEvents cmdCompute As System.Windows.Forms.Button
    Public WithEvents cboMinHemi2 As System.Windows.Forms.ComboBox
    Public WithEvents cboMaxHemi2 As System.Windows.Forms.ComboBox
    Public WithEvents cboMaxHemi1 As System.Windows.Forms.ComboBox
    Public WithEvents cboMinHemi1 As System.Windows.Forms.ComboBox
    Public WithEvents txtMaxLon As System.Windows.Forms.TextBox
    Public WithEvents txtMinLon As System.Windows.Forms.TextBox
    Public WithEvents txtMaxLat As System.Windows.Forms.TextBox
    Public WithEvents txtMinLat As System.Windows.Forms.TextBox
    Public WithEvents txtAgcyName As System.Windows.Forms.TextBox
    Public WithEvents cboAgcyGrp As System.Windows.Forms.ComboBox
    Public WithEvents cboAccType As System.Windows.Forms.ComboBox
    Friend WithEvents GBH As System.Windows.Forms.GroupBox
    Friend WithEvents GBV As System.Windows.Forms.GroupBox
End Class
