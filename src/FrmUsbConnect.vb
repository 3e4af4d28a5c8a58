Public Class FrmUsbConnect
    Inherits Form
End Class
