Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

End Class
