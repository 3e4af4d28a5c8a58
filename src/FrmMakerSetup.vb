Public Class FrmMakerSetup
    Inherits Form
End Class
