Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

End Class
