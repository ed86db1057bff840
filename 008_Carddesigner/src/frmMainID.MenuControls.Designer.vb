Partial Class frmMainID
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsmiBlood As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEmployeeID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiJobTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDetail1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDetail2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDetail3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDetail4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDetail5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbuttonUserImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbuttonfreetext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbuttonFreeImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbuttonPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbuttonPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents toolstripDateFormat As System.Windows.Forms.ToolStrip
    Friend WithEvents tslabelDateFormat As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscomboDate2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscomboDate1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscomboDate3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscomboDateTimeFormat As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tstextDateSeparator As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tslabeltDateSeparator As System.Windows.Forms.ToolStripLabel
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Enum ControlTypes As Integer
        NoControl = 0
        ShapedPanel = 1
        DataLabel = 2
        DateTimeLabel = 3
        DataPictureBox = 4
        TextLabel = 5
        FreePictureBox = 6
    End Enum

    Private Enum DateTimeFormats As Integer
        DateOnly = 0
        DateAndTime = 1
        TimeAndDate = 2
    End Enum
End Class
