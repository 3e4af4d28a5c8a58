Public Class FrmResponseTime
    Inherits Form
End Class
