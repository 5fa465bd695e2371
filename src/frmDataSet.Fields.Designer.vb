Partial Class frmDataSet
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdOkay As System.Windows.Forms.Button
    Public WithEvents txtProjTitle As System.Windows.Forms.TextBox
    Public WithEvents txtLine As System.Windows.Forms.TextBox
    Public WithEvents txtAccession As System.Windows.Forms.TextBox
    Public WithEvents txtJobCode As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblCOPInit As System.Windows.Forms.Label
    Public WithEvents lblCOPName As System.Windows.Forms.Label
    Public WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents lblLon As System.Windows.Forms.Label
    Public WithEvents lblLat As System.Windows.Forms.Label
    Public WithEvents lblMax As System.Windows.Forms.Label
    Public WithEvents lblMin As System.Windows.Forms.Label
    Public WithEvents Line2 As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents lblProjLimits As System.Windows.Forms.Label
    Public WithEvents lblCatCode As System.Windows.Forms.Label
    Public WithEvents lblAccCode As System.Windows.Forms.Label
    Public WithEvents lblAgcyName As System.Windows.Forms.Label
    Public WithEvents lblComment As System.Windows.Forms.Label
    Public WithEvents lblProjTitle As System.Windows.Forms.Label
    Public WithEvents lblLine As System.Windows.Forms.Label
    Public WithEvents lblAccession As System.Windows.Forms.Label
    Public WithEvents lblAgency As System.Windows.Forms.Label
    Public WithEvents lblJobCode As System.Windows.Forms.Label
End Class
