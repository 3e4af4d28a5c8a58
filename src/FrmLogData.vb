Public Class FrmLogData
    Inherits Form
End Class
