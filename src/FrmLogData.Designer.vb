<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogData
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

    Friend WithEvents GrpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents LblHeaderTitle As System.Windows.Forms.Label
    Friend WithEvents LblHeaderValue As System.Windows.Forms.Label
    Friend WithEvents DgvLogData As System.Windows.Forms.DataGridView
    Friend WithEvents ColNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAw As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCellTemp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTemp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHumi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnFileSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLogData))
        Me.GrpHeader = New System.Windows.Forms.GroupBox()
        Me.LblHeaderTitle = New System.Windows.Forms.Label()
        Me.LblHeaderValue = New System.Windows.Forms.Label()
        Me.DgvLogData = New System.Windows.Forms.DataGridView()
        Me.ColNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDateTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCellTemp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTemp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColHumi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnFileSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.GrpHeader.SuspendLayout()
        CType(Me.DgvLogData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpHeader
        '
        Me.GrpHeader.Controls.Add(Me.LblHeaderTitle)
        Me.GrpHeader.Controls.Add(Me.LblHeaderValue)
        resources.ApplyResources(Me.GrpHeader, "GrpHeader")
        Me.GrpHeader.Name = "GrpHeader"
        Me.GrpHeader.TabStop = False
        '
        'LblHeaderTitle
        '
        resources.ApplyResources(Me.LblHeaderTitle, "LblHeaderTitle")
        Me.LblHeaderTitle.Name = "LblHeaderTitle"
        '
        'LblHeaderValue
        '
        resources.ApplyResources(Me.LblHeaderValue, "LblHeaderValue")
        Me.LblHeaderValue.Name = "LblHeaderValue"
        '
        'DgvLogData
        '
        Me.DgvLogData.AllowUserToAddRows = False
        Me.DgvLogData.AllowUserToDeleteRows = False
        Me.DgvLogData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColNo, Me.ColDateTime, Me.ColAw, Me.ColCellTemp, Me.ColTemp, Me.ColHumi})
        resources.ApplyResources(Me.DgvLogData, "DgvLogData")
        Me.DgvLogData.Name = "DgvLogData"
        Me.DgvLogData.ReadOnly = True
        Me.DgvLogData.RowHeadersVisible = False
        Me.DgvLogData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ColNo
        '
        resources.ApplyResources(Me.ColNo, "ColNo")
        Me.ColNo.Name = "ColNo"
        '
        'ColDateTime
        '
        resources.ApplyResources(Me.ColDateTime, "ColDateTime")
        Me.ColDateTime.Name = "ColDateTime"
        '
        'ColAw
        '
        resources.ApplyResources(Me.ColAw, "ColAw")
        Me.ColAw.Name = "ColAw"
        '
        'ColCellTemp
        '
        resources.ApplyResources(Me.ColCellTemp, "ColCellTemp")
        Me.ColCellTemp.Name = "ColCellTemp"
        '
        'ColTemp
        '
        resources.ApplyResources(Me.ColTemp, "ColTemp")
        Me.ColTemp.Name = "ColTemp"
        '
        'ColHumi
        '
        resources.ApplyResources(Me.ColHumi, "ColHumi")
        Me.ColHumi.Name = "ColHumi"
        '
        'BtnFileSave
        '
        resources.ApplyResources(Me.BtnFileSave, "BtnFileSave")
        Me.BtnFileSave.Name = "BtnFileSave"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'FrmLogData
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnFileSave)
        Me.Controls.Add(Me.DgvLogData)
        Me.Controls.Add(Me.GrpHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLogData"
        Me.ShowInTaskbar = False
        Me.GrpHeader.ResumeLayout(False)
        Me.GrpHeader.PerformLayout()
        CType(Me.DgvLogData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
