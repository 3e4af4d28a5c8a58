<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMakerSetup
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

    Friend WithEvents GrpCalCoefsAlarm As System.Windows.Forms.GroupBox
    Friend WithEvents LblAlarmMinTitle As System.Windows.Forms.Label
    Friend WithEvents UdAlarmMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblAlarmMaxTitle As System.Windows.Forms.Label
    Friend WithEvents UdAlarmMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnSetCalCoefsAlarm As System.Windows.Forms.Button
    Friend WithEvents GrpCellTempMonitor As System.Windows.Forms.GroupBox
    Friend WithEvents LblRangeTitle As System.Windows.Forms.Label
    Friend WithEvents UdRange As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnSetCellTempMonitor As System.Windows.Forms.Button
    Friend WithEvents GrpQuick As System.Windows.Forms.GroupBox
    Friend WithEvents CboLineType_Quick As System.Windows.Forms.ComboBox
    Friend WithEvents LblAwTitle_Quick As System.Windows.Forms.Label
    Friend WithEvents LblAdjustTitle_Quick As System.Windows.Forms.Label
    Friend WithEvents BtnSetQuick As System.Windows.Forms.Button
    Friend WithEvents GrpStability As System.Windows.Forms.GroupBox
    Friend WithEvents CboLineType_Stability As System.Windows.Forms.ComboBox
    Friend WithEvents LblAwTitle_Stability As System.Windows.Forms.Label
    Friend WithEvents LblAdjustTitle_Stability As System.Windows.Forms.Label
    Friend WithEvents BtnSetStability As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMakerSetup))
        Me.GrpCalCoefsAlarm = New System.Windows.Forms.GroupBox()
        Me.LblAlarmMinTitle = New System.Windows.Forms.Label()
        Me.UdAlarmMin = New System.Windows.Forms.NumericUpDown()
        Me.LblAlarmMaxTitle = New System.Windows.Forms.Label()
        Me.UdAlarmMax = New System.Windows.Forms.NumericUpDown()
        Me.BtnSetCalCoefsAlarm = New System.Windows.Forms.Button()
        Me.GrpCellTempMonitor = New System.Windows.Forms.GroupBox()
        Me.LblRangeTitle = New System.Windows.Forms.Label()
        Me.UdRange = New System.Windows.Forms.NumericUpDown()
        Me.BtnSetCellTempMonitor = New System.Windows.Forms.Button()
        Me.GrpQuick = New System.Windows.Forms.GroupBox()
        Me.CboLineType_Quick = New System.Windows.Forms.ComboBox()
        Me.LblAwTitle_Quick = New System.Windows.Forms.Label()
        Me.LblAdjustTitle_Quick = New System.Windows.Forms.Label()
        Me.BtnSetQuick = New System.Windows.Forms.Button()
        Me.GrpStability = New System.Windows.Forms.GroupBox()
        Me.CboLineType_Stability = New System.Windows.Forms.ComboBox()
        Me.LblAwTitle_Stability = New System.Windows.Forms.Label()
        Me.LblAdjustTitle_Stability = New System.Windows.Forms.Label()
        Me.BtnSetStability = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.GrpCalCoefsAlarm.SuspendLayout()
        CType(Me.UdAlarmMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdAlarmMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCellTempMonitor.SuspendLayout()
        CType(Me.UdRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpQuick.SuspendLayout()
        Me.GrpStability.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpCalCoefsAlarm
        '
        Me.GrpCalCoefsAlarm.Controls.Add(Me.LblAlarmMinTitle)
        Me.GrpCalCoefsAlarm.Controls.Add(Me.UdAlarmMin)
        Me.GrpCalCoefsAlarm.Controls.Add(Me.LblAlarmMaxTitle)
        Me.GrpCalCoefsAlarm.Controls.Add(Me.UdAlarmMax)
        Me.GrpCalCoefsAlarm.Controls.Add(Me.BtnSetCalCoefsAlarm)
        resources.ApplyResources(Me.GrpCalCoefsAlarm, "GrpCalCoefsAlarm")
        Me.GrpCalCoefsAlarm.Name = "GrpCalCoefsAlarm"
        Me.GrpCalCoefsAlarm.TabStop = False
        '
        'LblAlarmMinTitle
        '
        resources.ApplyResources(Me.LblAlarmMinTitle, "LblAlarmMinTitle")
        Me.LblAlarmMinTitle.Name = "LblAlarmMinTitle"
        '
        'UdAlarmMin
        '
        resources.ApplyResources(Me.UdAlarmMin, "UdAlarmMin")
        Me.UdAlarmMin.DecimalPlaces = 3
        Me.UdAlarmMin.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.UdAlarmMin.Maximum = New Decimal(New Integer() {9999, 0, 0, 196608})
        Me.UdAlarmMin.Name = "UdAlarmMin"
        '
        'LblAlarmMaxTitle
        '
        resources.ApplyResources(Me.LblAlarmMaxTitle, "LblAlarmMaxTitle")
        Me.LblAlarmMaxTitle.Name = "LblAlarmMaxTitle"
        '
        'UdAlarmMax
        '
        resources.ApplyResources(Me.UdAlarmMax, "UdAlarmMax")
        Me.UdAlarmMax.DecimalPlaces = 3
        Me.UdAlarmMax.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.UdAlarmMax.Maximum = New Decimal(New Integer() {9999, 0, 0, 196608})
        Me.UdAlarmMax.Name = "UdAlarmMax"
        '
        'BtnSetCalCoefsAlarm
        '
        resources.ApplyResources(Me.BtnSetCalCoefsAlarm, "BtnSetCalCoefsAlarm")
        Me.BtnSetCalCoefsAlarm.Name = "BtnSetCalCoefsAlarm"
        '
        'GrpCellTempMonitor
        '
        Me.GrpCellTempMonitor.Controls.Add(Me.LblRangeTitle)
        Me.GrpCellTempMonitor.Controls.Add(Me.UdRange)
        Me.GrpCellTempMonitor.Controls.Add(Me.BtnSetCellTempMonitor)
        resources.ApplyResources(Me.GrpCellTempMonitor, "GrpCellTempMonitor")
        Me.GrpCellTempMonitor.Name = "GrpCellTempMonitor"
        Me.GrpCellTempMonitor.TabStop = False
        '
        'LblRangeTitle
        '
        resources.ApplyResources(Me.LblRangeTitle, "LblRangeTitle")
        Me.LblRangeTitle.Name = "LblRangeTitle"
        '
        'UdRange
        '
        resources.ApplyResources(Me.UdRange, "UdRange")
        Me.UdRange.DecimalPlaces = 1
        Me.UdRange.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.UdRange.Maximum = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.UdRange.Name = "UdRange"
        '
        'BtnSetCellTempMonitor
        '
        resources.ApplyResources(Me.BtnSetCellTempMonitor, "BtnSetCellTempMonitor")
        Me.BtnSetCellTempMonitor.Name = "BtnSetCellTempMonitor"
        '
        'GrpQuick
        '
        Me.GrpQuick.Controls.Add(Me.CboLineType_Quick)
        Me.GrpQuick.Controls.Add(Me.LblAwTitle_Quick)
        Me.GrpQuick.Controls.Add(Me.LblAdjustTitle_Quick)
        Me.GrpQuick.Controls.Add(Me.BtnSetQuick)
        resources.ApplyResources(Me.GrpQuick, "GrpQuick")
        Me.GrpQuick.Name = "GrpQuick"
        Me.GrpQuick.TabStop = False
        '
        'CboLineType_Quick
        '
        Me.CboLineType_Quick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CboLineType_Quick, "CboLineType_Quick")
        Me.CboLineType_Quick.Name = "CboLineType_Quick"
        '
        'LblAwTitle_Quick
        '
        resources.ApplyResources(Me.LblAwTitle_Quick, "LblAwTitle_Quick")
        Me.LblAwTitle_Quick.Name = "LblAwTitle_Quick"
        '
        'LblAdjustTitle_Quick
        '
        resources.ApplyResources(Me.LblAdjustTitle_Quick, "LblAdjustTitle_Quick")
        Me.LblAdjustTitle_Quick.Name = "LblAdjustTitle_Quick"
        '
        'BtnSetQuick
        '
        resources.ApplyResources(Me.BtnSetQuick, "BtnSetQuick")
        Me.BtnSetQuick.Name = "BtnSetQuick"
        '
        'GrpStability
        '
        Me.GrpStability.Controls.Add(Me.CboLineType_Stability)
        Me.GrpStability.Controls.Add(Me.LblAwTitle_Stability)
        Me.GrpStability.Controls.Add(Me.LblAdjustTitle_Stability)
        Me.GrpStability.Controls.Add(Me.BtnSetStability)
        resources.ApplyResources(Me.GrpStability, "GrpStability")
        Me.GrpStability.Name = "GrpStability"
        Me.GrpStability.TabStop = False
        '
        'CboLineType_Stability
        '
        Me.CboLineType_Stability.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CboLineType_Stability, "CboLineType_Stability")
        Me.CboLineType_Stability.Name = "CboLineType_Stability"
        '
        'LblAwTitle_Stability
        '
        resources.ApplyResources(Me.LblAwTitle_Stability, "LblAwTitle_Stability")
        Me.LblAwTitle_Stability.Name = "LblAwTitle_Stability"
        '
        'LblAdjustTitle_Stability
        '
        resources.ApplyResources(Me.LblAdjustTitle_Stability, "LblAdjustTitle_Stability")
        Me.LblAdjustTitle_Stability.Name = "LblAdjustTitle_Stability"
        '
        'BtnSetStability
        '
        resources.ApplyResources(Me.BtnSetStability, "BtnSetStability")
        Me.BtnSetStability.Name = "BtnSetStability"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'FrmMakerSetup
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.GrpCalCoefsAlarm)
        Me.Controls.Add(Me.GrpCellTempMonitor)
        Me.Controls.Add(Me.GrpQuick)
        Me.Controls.Add(Me.GrpStability)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMakerSetup"
        Me.ShowInTaskbar = False
        Me.GrpCalCoefsAlarm.ResumeLayout(False)
        CType(Me.UdAlarmMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdAlarmMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCellTempMonitor.ResumeLayout(False)
        CType(Me.UdRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpQuick.ResumeLayout(False)
        Me.GrpStability.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
