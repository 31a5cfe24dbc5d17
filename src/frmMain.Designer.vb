Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdID3Rename As System.Windows.Forms.Button
    Friend WithEvents lblID3Example As System.Windows.Forms.Label
    Friend WithEvents chkAdvancedTwoTexts As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedDeleteText As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedInsertText As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedReplaceText As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedOnlyNthInstance As System.Windows.Forms.CheckBox
    Friend WithEvents txtAdvancedInsertText As System.Windows.Forms.TextBox
    Friend WithEvents numAdvancedDeleteLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAdvancedInsertPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAdvancedSecondText As System.Windows.Forms.TextBox
    Friend WithEvents txtAdvancedFirstText As System.Windows.Forms.TextBox
    Friend WithEvents txtAdvancedTwoTextsResult As System.Windows.Forms.TextBox
    Friend WithEvents numAdvancedNthInstance As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAdvancedFromText As System.Windows.Forms.TextBox
    Friend WithEvents txtAdvancedToText As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents numAdvancedDeleteFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents prbMainProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdID3ShowCurrent As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents numAdvancedMoveLengthPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAdvancedMoveStartPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numAdvancedMoveDestinationPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAdvancedMoveCopyAndNotMove As System.Windows.Forms.CheckBox
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
    Friend WithEvents chkAdvancedMoveText As System.Windows.Forms.CheckBox
End Class
