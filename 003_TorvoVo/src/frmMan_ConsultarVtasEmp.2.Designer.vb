Partial Class frmMan_ConsultarVtasEmp
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotEntSal As System.Windows.Forms.Label
    Friend WithEvents lblTotComp As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblCob As System.Windows.Forms.Label

End Class
