Partial Public Class GTE3
    Inherits System.Windows.Forms.Form

End Class
