Partial Public Class frmHaushaltsbuch_50
    Inherits Form

End Class
