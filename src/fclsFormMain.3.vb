Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

End Class
