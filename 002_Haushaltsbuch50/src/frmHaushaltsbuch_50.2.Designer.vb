Partial Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

End Class
