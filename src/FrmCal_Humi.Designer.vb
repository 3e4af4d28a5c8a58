<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCal_Humi
#Region "Windows フォーム デザイナで必要です。"
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GrpSample As System.Windows.Forms.GroupBox
    Friend WithEvents LblPointTitle As System.Windows.Forms.Label
    Friend WithEvents LblMeasureHumiTitle As System.Windows.Forms.Label
    Friend WithEvents GrpSampleSet As System.Windows.Forms.GroupBox
    Friend WithEvents LblSampleTimeUnit As System.Windows.Forms.Label
    Friend WithEvents UdSampleTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblSampleTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LblSampleMessage As System.Windows.Forms.Label
    Friend WithEvents PrgSampleTime As System.Windows.Forms.ProgressBar
    Friend WithEvents LblMessage As System.Windows.Forms.Label
    Friend WithEvents GrpCoefs As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents BtnCal As System.Windows.Forms.Button
    Friend WithEvents LblResultTitle As System.Windows.Forms.Label
    Friend WithEvents TxtHumiCoefs As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LblLineTypeTitle As System.Windows.Forms.Label
    Friend WithEvents CboLineType As System.Windows.Forms.ComboBox
    Friend WithEvents TmrSampleInterval As System.Windows.Forms.Timer
    Friend WithEvents TmrMeasure As System.Windows.Forms.Timer
    Friend WithEvents PnlSample As System.Windows.Forms.Panel
    Friend WithEvents GrpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents LblMemoTitle As System.Windows.Forms.Label
    Friend WithEvents LblOperatorNameTitle As System.Windows.Forms.Label
    Friend WithEvents LblDateTitle As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CboOperatorName As System.Windows.Forms.ComboBox
    Friend WithEvents BtnFileSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnNewSample As System.Windows.Forms.Button
    Friend WithEvents LblStdHumiInputTitle As System.Windows.Forms.Label
    Friend WithEvents BtnCoefsReset As System.Windows.Forms.Button
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCal_Humi))
        Me.GrpSample = New System.Windows.Forms.GroupBox()
        Me.BtnCoefsReset = New System.Windows.Forms.Button()
        Me.LblStdHumiInputTitle = New System.Windows.Forms.Label()
        Me.BtnNewSample = New System.Windows.Forms.Button()
        Me.PnlSample = New System.Windows.Forms.Panel()
        Me.GrpSampleSet = New System.Windows.Forms.GroupBox()
        Me.CboLineType = New System.Windows.Forms.ComboBox()
        Me.LblLineTypeTitle = New System.Windows.Forms.Label()
        Me.LblSampleTimeUnit = New System.Windows.Forms.Label()
        Me.UdSampleTime = New System.Windows.Forms.NumericUpDown()
        Me.LblSampleTimeTitle = New System.Windows.Forms.Label()
        Me.LblPointTitle = New System.Windows.Forms.Label()
        Me.LblMeasureHumiTitle = New System.Windows.Forms.Label()
        Me.PrgSampleTime = New System.Windows.Forms.ProgressBar()
        Me.LblSampleMessage = New System.Windows.Forms.Label()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.GrpCoefs = New System.Windows.Forms.GroupBox()
        Me.BtnFileSave = New System.Windows.Forms.Button()
        Me.BtnSet = New System.Windows.Forms.Button()
        Me.BtnCal = New System.Windows.Forms.Button()
        Me.LblResultTitle = New System.Windows.Forms.Label()
        Me.TxtHumiCoefs = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.TmrSampleInterval = New System.Windows.Forms.Timer(Me.components)
        Me.TmrMeasure = New System.Windows.Forms.Timer(Me.components)
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.GrpInfo = New System.Windows.Forms.GroupBox()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.LblMemoTitle = New System.Windows.Forms.Label()
        Me.LblOperatorNameTitle = New System.Windows.Forms.Label()
        Me.LblDateTitle = New System.Windows.Forms.Label()
        Me.DateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CboOperatorName = New System.Windows.Forms.ComboBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.GrpSample.SuspendLayout()
        Me.GrpSampleSet.SuspendLayout()
        CType(Me.UdSampleTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCoefs.SuspendLayout()
        Me.GrpInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpSample
        '
        Me.GrpSample.Controls.Add(Me.BtnCoefsReset)
        Me.GrpSample.Controls.Add(Me.LblStdHumiInputTitle)
        Me.GrpSample.Controls.Add(Me.BtnNewSample)
        Me.GrpSample.Controls.Add(Me.PnlSample)
        Me.GrpSample.Controls.Add(Me.GrpSampleSet)
        Me.GrpSample.Controls.Add(Me.LblPointTitle)
        Me.GrpSample.Controls.Add(Me.LblMeasureHumiTitle)
        Me.GrpSample.Controls.Add(Me.PrgSampleTime)
        Me.GrpSample.Controls.Add(Me.LblSampleMessage)
        resources.ApplyResources(Me.GrpSample, "GrpSample")
        Me.GrpSample.Name = "GrpSample"
        Me.GrpSample.TabStop = False
        '
        'BtnCoefsReset
        '
        resources.ApplyResources(Me.BtnCoefsReset, "BtnCoefsReset")
        Me.BtnCoefsReset.Name = "BtnCoefsReset"
        Me.BtnCoefsReset.UseVisualStyleBackColor = True
        '
        'LblStdHumiInputTitle
        '
        Me.LblStdHumiInputTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblStdHumiInputTitle, "LblStdHumiInputTitle")
        Me.LblStdHumiInputTitle.Name = "LblStdHumiInputTitle"
        '
        'BtnNewSample
        '
        resources.ApplyResources(Me.BtnNewSample, "BtnNewSample")
        Me.BtnNewSample.Name = "BtnNewSample"
        Me.BtnNewSample.UseVisualStyleBackColor = True
        '
        'PnlSample
        '
        resources.ApplyResources(Me.PnlSample, "PnlSample")
        Me.PnlSample.Name = "PnlSample"
        '
        'GrpSampleSet
        '
        Me.GrpSampleSet.Controls.Add(Me.CboLineType)
        Me.GrpSampleSet.Controls.Add(Me.LblLineTypeTitle)
        Me.GrpSampleSet.Controls.Add(Me.LblSampleTimeUnit)
        Me.GrpSampleSet.Controls.Add(Me.UdSampleTime)
        Me.GrpSampleSet.Controls.Add(Me.LblSampleTimeTitle)
        resources.ApplyResources(Me.GrpSampleSet, "GrpSampleSet")
        Me.GrpSampleSet.Name = "GrpSampleSet"
        Me.GrpSampleSet.TabStop = False
        '
        'CboLineType
        '
        Me.CboLineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CboLineType, "CboLineType")
        Me.CboLineType.Name = "CboLineType"
        '
        'LblLineTypeTitle
        '
        resources.ApplyResources(Me.LblLineTypeTitle, "LblLineTypeTitle")
        Me.LblLineTypeTitle.Name = "LblLineTypeTitle"
        '
        'LblSampleTimeUnit
        '
        resources.ApplyResources(Me.LblSampleTimeUnit, "LblSampleTimeUnit")
        Me.LblSampleTimeUnit.Name = "LblSampleTimeUnit"
        '
        'UdSampleTime
        '
        resources.ApplyResources(Me.UdSampleTime, "UdSampleTime")
        Me.UdSampleTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.UdSampleTime.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UdSampleTime.Name = "UdSampleTime"
        Me.UdSampleTime.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'LblSampleTimeTitle
        '
        resources.ApplyResources(Me.LblSampleTimeTitle, "LblSampleTimeTitle")
        Me.LblSampleTimeTitle.Name = "LblSampleTimeTitle"
        '
        'LblPointTitle
        '
        Me.LblPointTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblPointTitle, "LblPointTitle")
        Me.LblPointTitle.Name = "LblPointTitle"
        '
        'LblMeasureHumiTitle
        '
        Me.LblMeasureHumiTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblMeasureHumiTitle, "LblMeasureHumiTitle")
        Me.LblMeasureHumiTitle.Name = "LblMeasureHumiTitle"
        '
        'PrgSampleTime
        '
        resources.ApplyResources(Me.PrgSampleTime, "PrgSampleTime")
        Me.PrgSampleTime.Name = "PrgSampleTime"
        '
        'LblSampleMessage
        '
        Me.LblSampleMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblSampleMessage, "LblSampleMessage")
        Me.LblSampleMessage.Name = "LblSampleMessage"
        '
        'LblMessage
        '
        Me.LblMessage.BackColor = System.Drawing.Color.Yellow
        Me.LblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.LblMessage.Name = "LblMessage"
        '
        'GrpCoefs
        '
        Me.GrpCoefs.Controls.Add(Me.BtnFileSave)
        Me.GrpCoefs.Controls.Add(Me.BtnSet)
        Me.GrpCoefs.Controls.Add(Me.BtnCal)
        Me.GrpCoefs.Controls.Add(Me.LblResultTitle)
        Me.GrpCoefs.Controls.Add(Me.TxtHumiCoefs)
        resources.ApplyResources(Me.GrpCoefs, "GrpCoefs")
        Me.GrpCoefs.Name = "GrpCoefs"
        Me.GrpCoefs.TabStop = False
        '
        'BtnFileSave
        '
        resources.ApplyResources(Me.BtnFileSave, "BtnFileSave")
        Me.BtnFileSave.Name = "BtnFileSave"
        '
        'BtnSet
        '
        resources.ApplyResources(Me.BtnSet, "BtnSet")
        Me.BtnSet.Name = "BtnSet"
        '
        'BtnCal
        '
        resources.ApplyResources(Me.BtnCal, "BtnCal")
        Me.BtnCal.Name = "BtnCal"
        '
        'LblResultTitle
        '
        resources.ApplyResources(Me.LblResultTitle, "LblResultTitle")
        Me.LblResultTitle.Name = "LblResultTitle"
        '
        'TxtHumiCoefs
        '
        resources.ApplyResources(Me.TxtHumiCoefs, "TxtHumiCoefs")
        Me.TxtHumiCoefs.Name = "TxtHumiCoefs"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        '
        'GrpInfo
        '
        Me.GrpInfo.Controls.Add(Me.TxtMemo)
        Me.GrpInfo.Controls.Add(Me.LblMemoTitle)
        Me.GrpInfo.Controls.Add(Me.LblOperatorNameTitle)
        Me.GrpInfo.Controls.Add(Me.LblDateTitle)
        Me.GrpInfo.Controls.Add(Me.DateTimePicker)
        Me.GrpInfo.Controls.Add(Me.CboOperatorName)
        resources.ApplyResources(Me.GrpInfo, "GrpInfo")
        Me.GrpInfo.Name = "GrpInfo"
        Me.GrpInfo.TabStop = False
        '
        'TxtMemo
        '
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.Name = "TxtMemo"
        '
        'LblMemoTitle
        '
        resources.ApplyResources(Me.LblMemoTitle, "LblMemoTitle")
        Me.LblMemoTitle.Name = "LblMemoTitle"
        '
        'LblOperatorNameTitle
        '
        resources.ApplyResources(Me.LblOperatorNameTitle, "LblOperatorNameTitle")
        Me.LblOperatorNameTitle.Name = "LblOperatorNameTitle"
        '
        'LblDateTitle
        '
        resources.ApplyResources(Me.LblDateTitle, "LblDateTitle")
        Me.LblDateTitle.Name = "LblDateTitle"
        '
        'DateTimePicker
        '
        resources.ApplyResources(Me.DateTimePicker, "DateTimePicker")
        Me.DateTimePicker.Name = "DateTimePicker"
        '
        'CboOperatorName
        '
        resources.ApplyResources(Me.CboOperatorName, "CboOperatorName")
        Me.CboOperatorName.Name = "CboOperatorName"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        '
        'FrmCal_Humi
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.GrpInfo)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GrpCoefs)
        Me.Controls.Add(Me.LblMessage)
        Me.Controls.Add(Me.GrpSample)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmCal_Humi"
        Me.ShowInTaskbar = False
        Me.GrpSample.ResumeLayout(False)
        Me.GrpSampleSet.ResumeLayout(False)
        CType(Me.UdSampleTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCoefs.ResumeLayout(False)
        Me.GrpCoefs.PerformLayout()
        Me.GrpInfo.ResumeLayout(False)
        Me.GrpInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
