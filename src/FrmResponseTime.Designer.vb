<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResponseTime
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

    Friend WithEvents GrpSetup As System.Windows.Forms.GroupBox
    Friend WithEvents LblCellTypeTitle As System.Windows.Forms.Label
    Friend WithEvents CboCellType As System.Windows.Forms.ComboBox
    Friend WithEvents LblMeasureTimeTitle As System.Windows.Forms.Label
    Friend WithEvents UdMeasureTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblMeasureTimeUnit As System.Windows.Forms.Label
    Friend WithEvents LblLogIntervalTitle As System.Windows.Forms.Label
    Friend WithEvents UdLogInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblLogIntervalUnit As System.Windows.Forms.Label
    Friend WithEvents GrpValue As System.Windows.Forms.GroupBox
    Friend WithEvents BtnStartStop As System.Windows.Forms.Button
    Friend WithEvents PrgMeasureTime As System.Windows.Forms.ProgressBar
    Friend WithEvents LblMeasure5MinTitle As System.Windows.Forms.Label
    Friend WithEvents TxtMeasure5Min As System.Windows.Forms.TextBox
    Friend WithEvents LblMeasureTimeValueTitle As System.Windows.Forms.Label
    Friend WithEvents TxtMeasureTime As System.Windows.Forms.TextBox
    Friend WithEvents LblAdjValueTitle As System.Windows.Forms.Label
    Friend WithEvents TxtAdjValue As System.Windows.Forms.TextBox
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents BtnFileSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents TmrSampleInterval As System.Windows.Forms.Timer
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResponseTime))
        Me.GrpSetup = New System.Windows.Forms.GroupBox()
        Me.LblCellTypeTitle = New System.Windows.Forms.Label()
        Me.CboCellType = New System.Windows.Forms.ComboBox()
        Me.LblMeasureTimeTitle = New System.Windows.Forms.Label()
        Me.UdMeasureTime = New System.Windows.Forms.NumericUpDown()
        Me.LblMeasureTimeUnit = New System.Windows.Forms.Label()
        Me.LblLogIntervalTitle = New System.Windows.Forms.Label()
        Me.UdLogInterval = New System.Windows.Forms.NumericUpDown()
        Me.LblLogIntervalUnit = New System.Windows.Forms.Label()
        Me.GrpValue = New System.Windows.Forms.GroupBox()
        Me.BtnStartStop = New System.Windows.Forms.Button()
        Me.PrgMeasureTime = New System.Windows.Forms.ProgressBar()
        Me.LblMeasure5MinTitle = New System.Windows.Forms.Label()
        Me.TxtMeasure5Min = New System.Windows.Forms.TextBox()
        Me.LblMeasureTimeValueTitle = New System.Windows.Forms.Label()
        Me.TxtMeasureTime = New System.Windows.Forms.TextBox()
        Me.LblAdjValueTitle = New System.Windows.Forms.Label()
        Me.TxtAdjValue = New System.Windows.Forms.TextBox()
        Me.BtnSet = New System.Windows.Forms.Button()
        Me.BtnFileSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.TmrSampleInterval = New System.Windows.Forms.Timer(Me.components)
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.GrpSetup.SuspendLayout()
        Me.GrpValue.SuspendLayout()
        CType(Me.UdMeasureTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLogInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpSetup
        '
        Me.GrpSetup.Controls.Add(Me.LblCellTypeTitle)
        Me.GrpSetup.Controls.Add(Me.CboCellType)
        Me.GrpSetup.Controls.Add(Me.LblMeasureTimeTitle)
        Me.GrpSetup.Controls.Add(Me.UdMeasureTime)
        Me.GrpSetup.Controls.Add(Me.LblMeasureTimeUnit)
        Me.GrpSetup.Controls.Add(Me.LblLogIntervalTitle)
        Me.GrpSetup.Controls.Add(Me.UdLogInterval)
        Me.GrpSetup.Controls.Add(Me.LblLogIntervalUnit)
        resources.ApplyResources(Me.GrpSetup, "GrpSetup")
        Me.GrpSetup.Name = "GrpSetup"
        Me.GrpSetup.TabStop = False
        '
        'LblCellTypeTitle
        '
        Me.LblCellTypeTitle.AutoSize = True
        resources.ApplyResources(Me.LblCellTypeTitle, "LblCellTypeTitle")
        Me.LblCellTypeTitle.Name = "LblCellTypeTitle"
        '
        'CboCellType
        '
        Me.CboCellType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CboCellType, "CboCellType")
        Me.CboCellType.Name = "CboCellType"
        '
        'LblMeasureTimeTitle
        '
        Me.LblMeasureTimeTitle.AutoSize = True
        resources.ApplyResources(Me.LblMeasureTimeTitle, "LblMeasureTimeTitle")
        Me.LblMeasureTimeTitle.Name = "LblMeasureTimeTitle"
        '
        'UdMeasureTime
        '
        resources.ApplyResources(Me.UdMeasureTime, "UdMeasureTime")
        Me.UdMeasureTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.UdMeasureTime.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UdMeasureTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UdMeasureTime.Name = "UdMeasureTime"
        '
        'LblMeasureTimeUnit
        '
        Me.LblMeasureTimeUnit.AutoSize = True
        resources.ApplyResources(Me.LblMeasureTimeUnit, "LblMeasureTimeUnit")
        Me.LblMeasureTimeUnit.Name = "LblMeasureTimeUnit"
        '
        'LblLogIntervalTitle
        '
        Me.LblLogIntervalTitle.AutoSize = True
        resources.ApplyResources(Me.LblLogIntervalTitle, "LblLogIntervalTitle")
        Me.LblLogIntervalTitle.Name = "LblLogIntervalTitle"
        '
        'UdLogInterval
        '
        resources.ApplyResources(Me.UdLogInterval, "UdLogInterval")
        Me.UdLogInterval.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.UdLogInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UdLogInterval.Value = New Decimal(New Integer() {60, 0, 0, 0})
        Me.UdLogInterval.Name = "UdLogInterval"
        '
        'LblLogIntervalUnit
        '
        Me.LblLogIntervalUnit.AutoSize = True
        resources.ApplyResources(Me.LblLogIntervalUnit, "LblLogIntervalUnit")
        Me.LblLogIntervalUnit.Name = "LblLogIntervalUnit"
        '
        'GrpValue
        '
        Me.GrpValue.Controls.Add(Me.BtnStartStop)
        Me.GrpValue.Controls.Add(Me.PrgMeasureTime)
        Me.GrpValue.Controls.Add(Me.LblMeasure5MinTitle)
        Me.GrpValue.Controls.Add(Me.TxtMeasure5Min)
        Me.GrpValue.Controls.Add(Me.LblMeasureTimeValueTitle)
        Me.GrpValue.Controls.Add(Me.TxtMeasureTime)
        Me.GrpValue.Controls.Add(Me.LblAdjValueTitle)
        Me.GrpValue.Controls.Add(Me.TxtAdjValue)
        resources.ApplyResources(Me.GrpValue, "GrpValue")
        Me.GrpValue.Name = "GrpValue"
        Me.GrpValue.TabStop = False
        '
        'BtnStartStop
        '
        resources.ApplyResources(Me.BtnStartStop, "BtnStartStop")
        Me.BtnStartStop.Name = "BtnStartStop"
        '
        'PrgMeasureTime
        '
        resources.ApplyResources(Me.PrgMeasureTime, "PrgMeasureTime")
        Me.PrgMeasureTime.Name = "PrgMeasureTime"
        '
        'LblMeasure5MinTitle
        '
        Me.LblMeasure5MinTitle.AutoSize = True
        resources.ApplyResources(Me.LblMeasure5MinTitle, "LblMeasure5MinTitle")
        Me.LblMeasure5MinTitle.Name = "LblMeasure5MinTitle"
        '
        'TxtMeasure5Min
        '
        Me.TxtMeasure5Min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        resources.ApplyResources(Me.TxtMeasure5Min, "TxtMeasure5Min")
        Me.TxtMeasure5Min.Name = "TxtMeasure5Min"
        '
        'LblMeasureTimeValueTitle
        '
        Me.LblMeasureTimeValueTitle.AutoSize = True
        resources.ApplyResources(Me.LblMeasureTimeValueTitle, "LblMeasureTimeValueTitle")
        Me.LblMeasureTimeValueTitle.Name = "LblMeasureTimeValueTitle"
        '
        'TxtMeasureTime
        '
        Me.TxtMeasureTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        resources.ApplyResources(Me.TxtMeasureTime, "TxtMeasureTime")
        Me.TxtMeasureTime.Name = "TxtMeasureTime"
        '
        'LblAdjValueTitle
        '
        Me.LblAdjValueTitle.AutoSize = True
        resources.ApplyResources(Me.LblAdjValueTitle, "LblAdjValueTitle")
        Me.LblAdjValueTitle.Name = "LblAdjValueTitle"
        '
        'TxtAdjValue
        '
        Me.TxtAdjValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        resources.ApplyResources(Me.TxtAdjValue, "TxtAdjValue")
        Me.TxtAdjValue.Name = "TxtAdjValue"
        '
        'BtnSet
        '
        resources.ApplyResources(Me.BtnSet, "BtnSet")
        Me.BtnSet.Name = "BtnSet"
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
        'TmrSampleInterval
        '
        Me.TmrSampleInterval.Interval = 1000
        '
        'DlgFileSave
        '
        '
        'FrmResponseTime
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.GrpSetup)
        Me.Controls.Add(Me.GrpValue)
        Me.Controls.Add(Me.BtnSet)
        Me.Controls.Add(Me.BtnFileSave)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FrmResponseTime"
        Me.GrpSetup.ResumeLayout(False)
        Me.GrpSetup.PerformLayout()
        Me.GrpValue.ResumeLayout(False)
        Me.GrpValue.PerformLayout()
        CType(Me.UdMeasureTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLogInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
