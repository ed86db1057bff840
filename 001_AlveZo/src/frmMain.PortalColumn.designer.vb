Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Portal As DataGridViewTextBoxColumn
End Class
