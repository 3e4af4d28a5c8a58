<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCal_Aw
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

    Friend WithEvents GrpSample As System.Windows.Forms.GroupBox
    Friend WithEvents GrpSampleSet As System.Windows.Forms.GroupBox
    Friend WithEvents RdoQuick As System.Windows.Forms.RadioButton
    Friend WithEvents RdoStability As System.Windows.Forms.RadioButton
    Friend WithEvents LblLineTypeTitle As System.Windows.Forms.Label
    Friend WithEvents CboLineType As System.Windows.Forms.ComboBox
    Friend WithEvents LblSerialNoTitle As System.Windows.Forms.Label
    Friend WithEvents NumSerialNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblSampleTimeTitle As System.Windows.Forms.Label
    Friend WithEvents UdSampleTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblSampleTimeUnit As System.Windows.Forms.Label
    Friend WithEvents LblPointTitle As System.Windows.Forms.Label
    Friend WithEvents LblStdAwTitle As System.Windows.Forms.Label
    Friend WithEvents LblMeasureAwTitle As System.Windows.Forms.Label
    Friend WithEvents PnlSample As System.Windows.Forms.Panel
    Friend WithEvents BtnCoefsReset As System.Windows.Forms.Button
    Friend WithEvents PrgSampleTime As System.Windows.Forms.ProgressBar
    Friend WithEvents LblSampleMessage As System.Windows.Forms.Label
    Friend WithEvents GrpCoefs As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCal As System.Windows.Forms.Button
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents BtnFileSave As System.Windows.Forms.Button
    Friend WithEvents LblResultTitle As System.Windows.Forms.Label
    Friend WithEvents TxtAwCoefs As System.Windows.Forms.TextBox
    Friend WithEvents GrpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents LblDateTitle As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblOperatorNameTitle As System.Windows.Forms.Label
    Friend WithEvents CboOperatorName As System.Windows.Forms.ComboBox
    Friend WithEvents LblMemoTitle As System.Windows.Forms.Label
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents LblMessage As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents TmrMeasure As System.Windows.Forms.Timer
    Friend WithEvents TmrSampleInterval As System.Windows.Forms.Timer
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCal_Aw))
        Me.GrpSample = New System.Windows.Forms.GroupBox()
        Me.GrpSampleSet = New System.Windows.Forms.GroupBox()
        Me.RdoQuick = New System.Windows.Forms.RadioButton()
        Me.RdoStability = New System.Windows.Forms.RadioButton()
        Me.LblLineTypeTitle = New System.Windows.Forms.Label()
        Me.CboLineType = New System.Windows.Forms.ComboBox()
        Me.LblSerialNoTitle = New System.Windows.Forms.Label()
        Me.NumSerialNo = New System.Windows.Forms.NumericUpDown()
        Me.LblSampleTimeTitle = New System.Windows.Forms.Label()
        Me.UdSampleTime = New System.Windows.Forms.NumericUpDown()
        Me.LblSampleTimeUnit = New System.Windows.Forms.Label()
        Me.LblPointTitle = New System.Windows.Forms.Label()
        Me.LblStdAwTitle = New System.Windows.Forms.Label()
        Me.LblMeasureAwTitle = New System.Windows.Forms.Label()
        Me.PnlSample = New System.Windows.Forms.Panel()
        Me.BtnCoefsReset = New System.Windows.Forms.Button()
        Me.PrgSampleTime = New System.Windows.Forms.ProgressBar()
        Me.LblSampleMessage = New System.Windows.Forms.Label()
        Me.GrpCoefs = New System.Windows.Forms.GroupBox()
        Me.BtnCal = New System.Windows.Forms.Button()
        Me.BtnSet = New System.Windows.Forms.Button()
        Me.BtnFileSave = New System.Windows.Forms.Button()
        Me.LblResultTitle = New System.Windows.Forms.Label()
        Me.TxtAwCoefs = New System.Windows.Forms.TextBox()
        Me.GrpInfo = New System.Windows.Forms.GroupBox()
        Me.LblDateTitle = New System.Windows.Forms.Label()
        Me.DateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.LblOperatorNameTitle = New System.Windows.Forms.Label()
        Me.CboOperatorName = New System.Windows.Forms.ComboBox()
        Me.LblMemoTitle = New System.Windows.Forms.Label()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.TmrMeasure = New System.Windows.Forms.Timer(Me.components)
        Me.TmrSampleInterval = New System.Windows.Forms.Timer(Me.components)
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.GrpSample.SuspendLayout()
        Me.GrpSampleSet.SuspendLayout()
        CType(Me.NumSerialNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdSampleTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCoefs.SuspendLayout()
        Me.GrpInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpSample
        '
        Me.GrpSample.Controls.Add(Me.GrpSampleSet)
        Me.GrpSample.Controls.Add(Me.LblPointTitle)
        Me.GrpSample.Controls.Add(Me.LblStdAwTitle)
        Me.GrpSample.Controls.Add(Me.LblMeasureAwTitle)
        Me.GrpSample.Controls.Add(Me.PnlSample)
        Me.GrpSample.Controls.Add(Me.BtnCoefsReset)
        Me.GrpSample.Controls.Add(Me.PrgSampleTime)
        Me.GrpSample.Controls.Add(Me.LblSampleMessage)
        resources.ApplyResources(Me.GrpSample, "GrpSample")
        Me.GrpSample.Name = "GrpSample"
        Me.GrpSample.TabStop = False
        '
        'GrpSampleSet
        '
        Me.GrpSampleSet.Controls.Add(Me.RdoQuick)
        Me.GrpSampleSet.Controls.Add(Me.RdoStability)
        Me.GrpSampleSet.Controls.Add(Me.LblLineTypeTitle)
        Me.GrpSampleSet.Controls.Add(Me.CboLineType)
        Me.GrpSampleSet.Controls.Add(Me.LblSerialNoTitle)
        Me.GrpSampleSet.Controls.Add(Me.NumSerialNo)
        Me.GrpSampleSet.Controls.Add(Me.LblSampleTimeTitle)
        Me.GrpSampleSet.Controls.Add(Me.UdSampleTime)
        Me.GrpSampleSet.Controls.Add(Me.LblSampleTimeUnit)
        resources.ApplyResources(Me.GrpSampleSet, "GrpSampleSet")
        Me.GrpSampleSet.Name = "GrpSampleSet"
        Me.GrpSampleSet.TabStop = False
        '
        'RdoQuick
        '
        resources.ApplyResources(Me.RdoQuick, "RdoQuick")
        Me.RdoQuick.Name = "RdoQuick"
        '
        'RdoStability
        '
        resources.ApplyResources(Me.RdoStability, "RdoStability")
        Me.RdoStability.Name = "RdoStability"
        '
        'LblLineTypeTitle
        '
        resources.ApplyResources(Me.LblLineTypeTitle, "LblLineTypeTitle")
        Me.LblLineTypeTitle.Name = "LblLineTypeTitle"
        '
        'CboLineType
        '
        Me.CboLineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CboLineType, "CboLineType")
        Me.CboLineType.Name = "CboLineType"
        '
        'LblSerialNoTitle
        '
        resources.ApplyResources(Me.LblSerialNoTitle, "LblSerialNoTitle")
        Me.LblSerialNoTitle.Name = "LblSerialNoTitle"
        '
        'NumSerialNo
        '
        resources.ApplyResources(Me.NumSerialNo, "NumSerialNo")
        Me.NumSerialNo.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NumSerialNo.Name = "NumSerialNo"
        '
        'LblSampleTimeTitle
        '
        resources.ApplyResources(Me.LblSampleTimeTitle, "LblSampleTimeTitle")
        Me.LblSampleTimeTitle.Name = "LblSampleTimeTitle"
        '
        'UdSampleTime
        '
        resources.ApplyResources(Me.UdSampleTime, "UdSampleTime")
        Me.UdSampleTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.UdSampleTime.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UdSampleTime.Name = "UdSampleTime"
        Me.UdSampleTime.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'LblSampleTimeUnit
        '
        resources.ApplyResources(Me.LblSampleTimeUnit, "LblSampleTimeUnit")
        Me.LblSampleTimeUnit.Name = "LblSampleTimeUnit"
        '
        'LblPointTitle
        '
        Me.LblPointTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblPointTitle, "LblPointTitle")
        Me.LblPointTitle.Name = "LblPointTitle"
        '
        'LblStdAwTitle
        '
        Me.LblStdAwTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblStdAwTitle, "LblStdAwTitle")
        Me.LblStdAwTitle.Name = "LblStdAwTitle"
        '
        'LblMeasureAwTitle
        '
        Me.LblMeasureAwTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblMeasureAwTitle, "LblMeasureAwTitle")
        Me.LblMeasureAwTitle.Name = "LblMeasureAwTitle"
        '
        'PnlSample
        '
        resources.ApplyResources(Me.PnlSample, "PnlSample")
        Me.PnlSample.Name = "PnlSample"
        '
        'BtnCoefsReset
        '
        resources.ApplyResources(Me.BtnCoefsReset, "BtnCoefsReset")
        Me.BtnCoefsReset.Name = "BtnCoefsReset"
        Me.BtnCoefsReset.UseVisualStyleBackColor = True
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
        'GrpCoefs
        '
        Me.GrpCoefs.Controls.Add(Me.BtnCal)
        Me.GrpCoefs.Controls.Add(Me.BtnSet)
        Me.GrpCoefs.Controls.Add(Me.BtnFileSave)
        Me.GrpCoefs.Controls.Add(Me.LblResultTitle)
        Me.GrpCoefs.Controls.Add(Me.TxtAwCoefs)
        resources.ApplyResources(Me.GrpCoefs, "GrpCoefs")
        Me.GrpCoefs.Name = "GrpCoefs"
        Me.GrpCoefs.TabStop = False
        '
        'BtnCal
        '
        resources.ApplyResources(Me.BtnCal, "BtnCal")
        Me.BtnCal.Name = "BtnCal"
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
        'LblResultTitle
        '
        resources.ApplyResources(Me.LblResultTitle, "LblResultTitle")
        Me.LblResultTitle.Name = "LblResultTitle"
        '
        'TxtAwCoefs
        '
        resources.ApplyResources(Me.TxtAwCoefs, "TxtAwCoefs")
        Me.TxtAwCoefs.Name = "TxtAwCoefs"
        Me.TxtAwCoefs.ReadOnly = True
        '
        'GrpInfo
        '
        Me.GrpInfo.Controls.Add(Me.LblDateTitle)
        Me.GrpInfo.Controls.Add(Me.DateTimePicker)
        Me.GrpInfo.Controls.Add(Me.LblOperatorNameTitle)
        Me.GrpInfo.Controls.Add(Me.CboOperatorName)
        Me.GrpInfo.Controls.Add(Me.LblMemoTitle)
        Me.GrpInfo.Controls.Add(Me.TxtMemo)
        resources.ApplyResources(Me.GrpInfo, "GrpInfo")
        Me.GrpInfo.Name = "GrpInfo"
        Me.GrpInfo.TabStop = False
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
        'LblOperatorNameTitle
        '
        resources.ApplyResources(Me.LblOperatorNameTitle, "LblOperatorNameTitle")
        Me.LblOperatorNameTitle.Name = "LblOperatorNameTitle"
        '
        'CboOperatorName
        '
        resources.ApplyResources(Me.CboOperatorName, "CboOperatorName")
        Me.CboOperatorName.MaxLength = 16
        Me.CboOperatorName.Name = "CboOperatorName"
        '
        'LblMemoTitle
        '
        resources.ApplyResources(Me.LblMemoTitle, "LblMemoTitle")
        Me.LblMemoTitle.Name = "LblMemoTitle"
        '
        'TxtMemo
        '
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.MaxLength = 16
        Me.TxtMemo.Name = "TxtMemo"
        '
        'LblMessage
        '
        Me.LblMessage.BackColor = System.Drawing.Color.Yellow
        Me.LblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.LblMessage.Name = "LblMessage"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        '
        'FrmCal_Aw
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.LblMessage)
        Me.Controls.Add(Me.GrpInfo)
        Me.Controls.Add(Me.GrpCoefs)
        Me.Controls.Add(Me.GrpSample)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmCal_Aw"
        Me.ShowInTaskbar = False
        Me.GrpSample.ResumeLayout(False)
        Me.GrpSampleSet.ResumeLayout(False)
        Me.GrpSampleSet.PerformLayout()
        CType(Me.NumSerialNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdSampleTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCoefs.ResumeLayout(False)
        Me.GrpCoefs.PerformLayout()
        Me.GrpInfo.ResumeLayout(False)
        Me.GrpInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
