' Declares the designer-generated half of a partial Windows Forms class: a constructor that runs
' InitializeComponent after the base form is built, a Dispose override that releases the component
' container before the base form's own cleanup, and fields for the form's controls and working
' state. Option Strict Off permits late binding and implicit narrowing conversions throughout this
' file's code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRecovery
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit dispose (Disposing True); on a
        ' finalizer call (False) they are left alone and only the base cleanup runs.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases and comes last, so the form itself is torn down after
        ' its components.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers bind through Handles clauses; assigning a different control to one
    ''' of these fields moves those handlers to the new instance.
    ''' </summary>
    Public WithEvents cmdGeoFwd As System.Windows.Forms.Button
    Public WithEvents cboApp As System.Windows.Forms.ComboBox
    Public WithEvents cmdNbr As System.Windows.Forms.Button
    Public WithEvents cboPid As System.Windows.Forms.ComboBox
    Public WithEvents cmdPhotoList As System.Windows.Forms.Button
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents txtHemi2 As System.Windows.Forms.TextBox
    Public WithEvents txtHemi1 As System.Windows.Forms.TextBox
    Public WithEvents txtLongitude As System.Windows.Forms.TextBox
    Public WithEvents txtLatitude As System.Windows.Forms.TextBox
    Public WithEvents cmdGoogleView As System.Windows.Forms.Button
    Public WithEvents cboCounty As System.Windows.Forms.ComboBox
    Public WithEvents cboState As System.Windows.Forms.ComboBox
    Public WithEvents cboCountry As System.Windows.Forms.ComboBox
    Public WithEvents cboSatellite As System.Windows.Forms.ComboBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents txtSubmitterName As System.Windows.Forms.TextBox
    Public WithEvents cboCondition As System.Windows.Forms.ComboBox
    Public WithEvents cboRecAgcy As System.Windows.Forms.ComboBox
    Friend WithEvents lblAlias As System.Windows.Forms.Label
    Friend WithEvents lblPid As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Starts as Nothing, and every Boolean flag below starts False, until code assigns them.
    ''' </summary>
    Private arrDSht() As String
    Private blnarrDShtLoaded As Boolean
    Private blnCapIt As Boolean
    Private blnErrors As Boolean
    Public blnOnTop As Boolean
    Private Ln As Integer
    Private RecType As Short
    Private RodFlag As Short
    Public SSN As Integer
    Public blnSaved As Boolean
    Private blnLoaded As Boolean
    Public intCurItem As Short
    Public fstrDSData As String
    Private strCurPid As String 'displayed primaryID
End Class
