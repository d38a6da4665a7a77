Partial Class frmUserFields
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkMand10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkMand20 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand19 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand18 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand17 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMand11 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDD6 As System.Windows.Forms.Button
End Class
