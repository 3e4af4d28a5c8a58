<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCellManage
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

    Friend WithEvents BtnRead As System.Windows.Forms.Button
    Friend WithEvents BtnWrite As System.Windows.Forms.Button
    Friend WithEvents BtnFileLoad As System.Windows.Forms.Button
    Friend WithEvents BtnFileSave As System.Windows.Forms.Button
    Friend WithEvents GrpInit As System.Windows.Forms.GroupBox
    Friend WithEvents ChkQuickSpan As System.Windows.Forms.CheckBox
    Friend WithEvents ChkStabilitySpan As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAdj As System.Windows.Forms.CheckBox
    Friend WithEvents BtnInit As System.Windows.Forms.Button
    Friend WithEvents TxtCellData As System.Windows.Forms.TextBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DlgFileOpen As System.Windows.Forms.OpenFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCellManage))
        Me.BtnRead = New System.Windows.Forms.Button()
        Me.BtnWrite = New System.Windows.Forms.Button()
        Me.BtnFileLoad = New System.Windows.Forms.Button()
        Me.BtnFileSave = New System.Windows.Forms.Button()
        Me.GrpInit = New System.Windows.Forms.GroupBox()
        Me.ChkQuickSpan = New System.Windows.Forms.CheckBox()
        Me.ChkStabilitySpan = New System.Windows.Forms.CheckBox()
        Me.ChkAdj = New System.Windows.Forms.CheckBox()
        Me.BtnInit = New System.Windows.Forms.Button()
        Me.TxtCellData = New System.Windows.Forms.TextBox()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.DlgFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.GrpInit.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnRead
        '
        resources.ApplyResources(Me.BtnRead, "BtnRead")
        Me.BtnRead.Name = "BtnRead"
        '
        'BtnWrite
        '
        resources.ApplyResources(Me.BtnWrite, "BtnWrite")
        Me.BtnWrite.Enabled = False
        Me.BtnWrite.Name = "BtnWrite"
        '
        'BtnFileLoad
        '
        Me.BtnFileLoad.Image = My.Resources.Resources.imgCellLoad
        resources.ApplyResources(Me.BtnFileLoad, "BtnFileLoad")
        Me.BtnFileLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnFileLoad.Name = "BtnFileLoad"
        '
        'BtnFileSave
        '
        Me.BtnFileSave.Image = My.Resources.Resources.imgCellSave
        resources.ApplyResources(Me.BtnFileSave, "BtnFileSave")
        Me.BtnFileSave.Enabled = False
        Me.BtnFileSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnFileSave.Name = "BtnFileSave"
        '
        'GrpInit
        '
        Me.GrpInit.Controls.Add(Me.ChkQuickSpan)
        Me.GrpInit.Controls.Add(Me.ChkStabilitySpan)
        Me.GrpInit.Controls.Add(Me.ChkAdj)
        Me.GrpInit.Controls.Add(Me.BtnInit)
        resources.ApplyResources(Me.GrpInit, "GrpInit")
        Me.GrpInit.Name = "GrpInit"
        Me.GrpInit.TabStop = False
        '
        'ChkQuickSpan
        '
        Me.ChkQuickSpan.AutoSize = True
        resources.ApplyResources(Me.ChkQuickSpan, "ChkQuickSpan")
        Me.ChkQuickSpan.Name = "ChkQuickSpan"
        '
        'ChkStabilitySpan
        '
        Me.ChkStabilitySpan.AutoSize = True
        resources.ApplyResources(Me.ChkStabilitySpan, "ChkStabilitySpan")
        Me.ChkStabilitySpan.Name = "ChkStabilitySpan"
        '
        'ChkAdj
        '
        Me.ChkAdj.AutoSize = True
        resources.ApplyResources(Me.ChkAdj, "ChkAdj")
        Me.ChkAdj.Name = "ChkAdj"
        '
        'BtnInit
        '
        resources.ApplyResources(Me.BtnInit, "BtnInit")
        Me.BtnInit.Name = "BtnInit"
        '
        'TxtCellData
        '
        Me.TxtCellData.Multiline = True
        Me.TxtCellData.ReadOnly = True
        Me.TxtCellData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        resources.ApplyResources(Me.TxtCellData, "TxtCellData")
        Me.TxtCellData.Name = "TxtCellData"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'DlgFileSave
        '
        '
        'DlgFileOpen
        '
        '
        'FrmCellManage
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnRead)
        Me.Controls.Add(Me.BtnWrite)
        Me.Controls.Add(Me.BtnFileLoad)
        Me.Controls.Add(Me.BtnFileSave)
        Me.Controls.Add(Me.GrpInit)
        Me.Controls.Add(Me.TxtCellData)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FrmCellManage"
        Me.GrpInit.ResumeLayout(False)
        Me.GrpInit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
