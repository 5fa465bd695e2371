' Holds the control fields of a Windows Forms window, namely a tab control, a text box, a tooltip
' and a set of menu items, along with private per-instance state for keys, text and the tab index.
' The constructor builds the controls through InitializeComponent. Dispose releases the component
' container before handing off to the base form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRecoveryText
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run here, before any code touches the control fields, which stay
	''' Nothing until it is called.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Contained components are released only on an explicit Dispose call. On the finalizer
		' path (Disposing False) they are skipped because they may already be collected.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths so the form's own window resources are always freed.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets Handles clauses attach to this control's events, and they rebind
	''' automatically if the field is reassigned.
	''' </summary>
	Public WithEvents txtViewHist As System.Windows.Forms.TextBox
	Public WithEvents Page0 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnusep1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSearchNReplace As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRepTheStaIs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnusep2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSep3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditDelete As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDelHistTxt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRecvd As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuLocated As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOwnDash As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInsertOwnRoad As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOwnUSGov As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInsOwnerTemplate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOwnership As System.Windows.Forms.ToolStripMenuItem
#End Region 
	
	Private LastKey As Short 'Keeps track of the last keypress
	Private strLastDTxt As String
	Private intActiveTab As Short
	Private strFromTown As String 'Stores the name of where the wire is coming from
	''' <summary>
	''' Unlike the other state fields this flag is Public, so code outside the form can set it.
	''' </summary>
	Public blnUseMark As Boolean
	
End Class
