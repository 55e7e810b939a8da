Partial Class frmMan_ConsultarNota
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents btnUrlSku As System.Windows.Forms.Button
    Friend WithEvents txtSvrVta As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkHabTxt As System.Windows.Forms.CheckBox
    Friend WithEvents txtLoc As System.Windows.Forms.TextBox

End Class
