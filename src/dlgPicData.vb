' Declares the fields of a Windows Forms dialog for photo and mark data: text boxes, combo boxes,
' three photo-number radio buttons, command buttons, labels and a date picker, plus a few private
' and public state fields. The controls are declared WithEvents, so handlers can bind to them with
' Handles clauses. The constructor must run InitializeComponent before any control field is used,
' and Dispose releases the components container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dlgPicData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container released in Dispose; it may stay Nothing, which the check in Dispose allows.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to this tooltip's events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboSetClass As System.Windows.Forms.ComboBox
    Public WithEvents cmdGoogleViewNeighbors As System.Windows.Forms.Button
    Public WithEvents cmdNeighbors As System.Windows.Forms.Button
    Public WithEvents fraNeighbors As System.Windows.Forms.GroupBox
    Public WithEvents txtStamping As System.Windows.Forms.TextBox
    Public WithEvents cmdViewPhotos As System.Windows.Forms.Button
    Public WithEvents cboIDBPhotos As System.Windows.Forms.ComboBox
    Public WithEvents txtUID As System.Windows.Forms.TextBox
    Public WithEvents cboAgcyInsc As System.Windows.Forms.ComboBox
    Public WithEvents cboSurfType As System.Windows.Forms.ComboBox
    Public WithEvents cmdDeletePhoto As System.Windows.Forms.Button
    Public WithEvents txtState As System.Windows.Forms.TextBox
    Public WithEvents txtCounty As System.Windows.Forms.TextBox
    Public WithEvents txtLon As System.Windows.Forms.TextBox
    Public WithEvents txtLat As System.Windows.Forms.TextBox
    Public WithEvents CmdRecHistory As System.Windows.Forms.Button
    Public WithEvents txtCond As System.Windows.Forms.TextBox
    Public WithEvents txtRecDt As System.Windows.Forms.TextBox
    Public WithEvents txtRecBy As System.Windows.Forms.TextBox
    Public WithEvents cmdGoogleView As System.Windows.Forms.Button
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents cboDirection As System.Windows.Forms.ComboBox
    Public WithEvents optPhotoNum3 As System.Windows.Forms.RadioButton
    Public WithEvents optPhotoNum2 As System.Windows.Forms.RadioButton
    Public WithEvents optPhotoNum1 As System.Windows.Forms.RadioButton
    Public WithEvents fraPhotoType As System.Windows.Forms.GroupBox
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents txtDesignation As System.Windows.Forms.TextBox
    Public WithEvents txtPid As System.Windows.Forms.TextBox
    Public WithEvents lblSetClass As System.Windows.Forms.Label
    Public WithEvents lblMethod As System.Windows.Forms.Label
    Public WithEvents lblStamp As System.Windows.Forms.Label
    Public WithEvents lblIDBPhoto As System.Windows.Forms.Label
    Public WithEvents lblUID As System.Windows.Forms.Label
    Public WithEvents lbLogo As System.Windows.Forms.Label
    Public WithEvents lblMkType As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend rather than Public, so this picker is reachable only inside the assembly.
    ''' </summary>
    Friend WithEvents DTPicker1 As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' A Boolean field starts as False until some code assigns it.
    ''' </summary>
    Private blnOkay As Boolean
    Public DateMethod As Short 'dbl click on date lbl changes orientation, darkened when displayed
    Private strLastPID As String
    ''' <summary>
    ''' The array stays Nothing until it is dimensioned, so check the loaded flag before indexing
    ''' it.
    ''' </summary>
    Private arrDSht() As String 'all ranges on station name pending FM mark seeker ds
    Private blnarrDShtLoaded As Boolean ' indicates array DSht() loaded
    Public blnExif As Boolean
    Public blnShowPhrase As Boolean

    ''' <summary>
    ''' InitializeComponent runs here, and the control fields are Nothing until it returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' AndAlso skips the call when the container was never created, and the container is
        ' disposed only when Disposing is True.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case, so the base form still frees its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
