<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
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

    Friend WithEvents LblProductName As System.Windows.Forms.Label
    Friend WithEvents LblVersionTitle As System.Windows.Forms.Label
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbout))
        Me.LblProductName = New System.Windows.Forms.Label()
        Me.LblVersionTitle = New System.Windows.Forms.Label()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblProductName
        '
        resources.ApplyResources(Me.LblProductName, "LblProductName")
        Me.LblProductName.Name = "LblProductName"
        '
        'LblVersionTitle
        '
        resources.ApplyResources(Me.LblVersionTitle, "LblVersionTitle")
        Me.LblVersionTitle.Name = "LblVersionTitle"
        '
        'LblVersion
        '
        resources.ApplyResources(Me.LblVersion, "LblVersion")
        Me.LblVersion.Name = "LblVersion"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        '
        'FrmAbout
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.LblVersionTitle)
        Me.Controls.Add(Me.LblProductName)
        Me.AcceptButton = Me.BtnOK
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "FrmAbout"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
