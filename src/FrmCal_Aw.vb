Public Class FrmCal_Aw
    Inherits Form
End Class
