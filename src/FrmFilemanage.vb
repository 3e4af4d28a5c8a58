Public Class FrmFilemanage
    Inherits Form
End Class
