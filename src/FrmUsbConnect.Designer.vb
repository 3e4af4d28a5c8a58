<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUsbConnect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblDeviceCountTitle As System.Windows.Forms.Label
    Friend WithEvents LblDeviceCount As System.Windows.Forms.Label
    Friend WithEvents BtnCheck As System.Windows.Forms.Button
    Friend WithEvents LblConnectOK As System.Windows.Forms.Label
    Friend WithEvents LblConnectError As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUsbConnect))
        Me.LblDeviceCountTitle = New System.Windows.Forms.Label()
        Me.LblDeviceCount = New System.Windows.Forms.Label()
        Me.BtnCheck = New System.Windows.Forms.Button()
        Me.LblConnectOK = New System.Windows.Forms.Label()
        Me.LblConnectError = New System.Windows.Forms.Label()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblDeviceCountTitle
        '
        resources.ApplyResources(Me.LblDeviceCountTitle, "LblDeviceCountTitle")
        Me.LblDeviceCountTitle.Name = "LblDeviceCountTitle"
        '
        'LblDeviceCount
        '
        resources.ApplyResources(Me.LblDeviceCount, "LblDeviceCount")
        Me.LblDeviceCount.Name = "LblDeviceCount"
        '
        'BtnCheck
        '
        resources.ApplyResources(Me.BtnCheck, "BtnCheck")
        Me.BtnCheck.Name = "BtnCheck"
        '
        'LblConnectOK
        '
        resources.ApplyResources(Me.LblConnectOK, "LblConnectOK")
        Me.LblConnectOK.Name = "LblConnectOK"
        '
        'LblConnectError
        '
        resources.ApplyResources(Me.LblConnectError, "LblConnectError")
        Me.LblConnectError.Name = "LblConnectError"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'FrmUsbConnect
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.LblConnectError)
        Me.Controls.Add(Me.LblConnectOK)
        Me.Controls.Add(Me.BtnCheck)
        Me.Controls.Add(Me.LblDeviceCount)
        Me.Controls.Add(Me.LblDeviceCountTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "FrmUsbConnect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
