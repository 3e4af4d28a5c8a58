Public Class FrmCellManage
    Inherits Form
End Class
