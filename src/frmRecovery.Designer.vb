Partial Class frmRecovery
    Inherits System.Windows.Forms.Form

    Public WithEvents cboRcvrAgcyGrp As System.Windows.Forms.ComboBox
    Public WithEvents txtDateRec As System.Windows.Forms.TextBox
    Public WithEvents txtRecCOP As System.Windows.Forms.TextBox
    Public WithEvents lblEmail As System.Windows.Forms.Label
    Public WithEvents lbSubmitterName As System.Windows.Forms.Label
    Public WithEvents lblAgency As System.Windows.Forms.Label
    Public WithEvents lblDatRec As System.Windows.Forms.Label
    Public WithEvents lblCop As System.Windows.Forms.Label
    Public WithEvents lblCondition As System.Windows.Forms.Label
    Public WithEvents fraRecovery As System.Windows.Forms.GroupBox
    Public WithEvents cboAgcyInsc As System.Windows.Forms.ComboBox
    Public WithEvents cboLogoGroup As System.Windows.Forms.ComboBox
    Public WithEvents cboSurfSet As System.Windows.Forms.ComboBox
    Public WithEvents cboStabOver As System.Windows.Forms.ComboBox
    Public WithEvents cboSurfMag As System.Windows.Forms.ComboBox
    Public WithEvents cboSurfType As System.Windows.Forms.ComboBox
    Public WithEvents cboSurfCat As System.Windows.Forms.ComboBox
    Public WithEvents cboFPRCode As System.Windows.Forms.ComboBox
    Public WithEvents cboFPRUnits As System.Windows.Forms.ComboBox
    Public WithEvents txtFPRHt As System.Windows.Forms.TextBox
    Public WithEvents txtSetPhrase As System.Windows.Forms.TextBox
    Public WithEvents txtStamp As System.Windows.Forms.TextBox
    Public WithEvents lblFPR As System.Windows.Forms.Label
    Public WithEvents lblSurfCat As System.Windows.Forms.Label
    Public WithEvents lblslash As System.Windows.Forms.Label
    Public WithEvents lblStamp As System.Windows.Forms.Label
    Public WithEvents lblInscrAgcy As System.Windows.Forms.Label
    Public WithEvents lblStabOver As System.Windows.Forms.Label
    Public WithEvents lblSurfSet As System.Windows.Forms.Label
    Public WithEvents lblSurfMag As System.Windows.Forms.Label
    Public WithEvents lblSurfType As System.Windows.Forms.Label
    Public WithEvents fraSurfMk As System.Windows.Forms.GroupBox
    Public WithEvents cmdTextForm As System.Windows.Forms.Button
    Public WithEvents txtAlias As System.Windows.Forms.TextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtDesignation As System.Windows.Forms.TextBox
    Public WithEvents lblApp As System.Windows.Forms.Label
    Public WithEvents lblLatitude As System.Windows.Forms.Label
    Public WithEvents lblLongitude As System.Windows.Forms.Label
    Public WithEvents lblCounty As System.Windows.Forms.Label
    Public WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents lblCountry As System.Windows.Forms.Label

End Class
