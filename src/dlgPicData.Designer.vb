Partial Class dlgPicData
    Inherits System.Windows.Forms.Form

    Public WithEvents lblCond As System.Windows.Forms.Label
    Public WithEvents lblRecDt As System.Windows.Forms.Label
    Public WithEvents lblRecBy As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents lblFileName As System.Windows.Forms.Label
    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents lblDirection As System.Windows.Forms.Label
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblPid As System.Windows.Forms.Label
End Class
