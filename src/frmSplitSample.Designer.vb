Partial Class frmSplitSample
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblUser10 As System.Windows.Forms.Label
    Friend WithEvents lblUser19 As System.Windows.Forms.Label
    Friend WithEvents lblUser20 As System.Windows.Forms.Label
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboOMeasurement As System.Windows.Forms.ComboBox
    Friend WithEvents txtOMass As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents optKeepSample As System.Windows.Forms.RadioButton
    Friend WithEvents optRetireSample As System.Windows.Forms.RadioButton
    Friend WithEvents optDisposeSample As System.Windows.Forms.RadioButton
    Friend WithEvents txtSampleNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSampleNumber2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tabSplit As System.Windows.Forms.TabControl
    Friend WithEvents cboUser01 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser10 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser09 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser08 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser07 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser06 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser05 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser04 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser03 As System.Windows.Forms.ComboBox
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cboUser02 As System.Windows.Forms.ComboBox

End Class
