' A desktop tool's main window that talks over USB to a measuring device. It reads the device's
' version, clock, measurement settings and the header of every stored log file, then lists those
' headers in a grid. It downloads and parses the records of a chosen file, and writes measurement
' mode, display digits and clock back to the device. Most device exchanges follow one pattern:
' Comm_DeviceCheck, a Comm_* command in a loop that allows up to three timeouts, then
' Usb_DeviceClose, usually wrapped in Button_Disable and Button_Enable. State is shared through
' SetData, MakerSetData, DeviceInfo, LogFileInfo, MeasureData and LogDataGetCount; a grid click
' sets LogFileSelect, which Get_LogData_Start and SetLogData then depend on.
Option Explicit On
Imports System.Text
Imports System.IO

''' <summary>
''' Every handler here runs on the UI thread. Long exchanges keep the window alive by calling
''' Application.DoEvents, which also lets a click re-enter a handler while another is still running;
''' BtnGetLogData_Click relies on exactly that to offer a stop button.
''' </summary>
Public Class FrmMain
    ''' <summary>
    ''' One-based number of the log file picked in DgvLogFile: grid row index plus one, which is
    ''' also the index into DeviceInfo.LogFileInfo and the file number sent with the RLG command.
    ''' </summary>
    Private LogFileSelect As Integer
    ''' <summary>
    ''' Set True at the start of Get_LogData_Start and cleared when it returns or a stop runs;
    ''' BtnGetLogData_Click reads it to decide whether a click means start or stop.
    ''' </summary>
    Private LogDataGetFlag As Boolean
    ''' <summary>
    ''' Raw reply of the RLG command for the selected file, filled by Comm_RLG and split into
    ''' records by SetLogData.
    ''' </summary>
    Private LogReceiveData As String
    Private myUsbDeviceCount As Integer

#Region "アプリケーション起動処理"
    ''' <summary>
    ''' The culture is set before InitializeComponent, so the designer code loads its resources in
    ''' the chosen language. On a non-Japanese system the language is forced to en-US and saved, and
    ''' EnglishOnly later makes SetLanguage disable the language menu.
    ''' </summary>
    Public Sub New()
        If CheckOSVersion_Japanese() Then
            '日本語OSの場合
            Call Reg_Load_Language()
            ' On a Japanese system the language saved in the registry wins, so the last menu
            ' choice takes effect only when the form is constructed again.
            Call My.Application.ChangeUICulture(SetData.Language)
            Call My.Application.ChangeCulture(SetData.Language)
            SetData.EnglishOnly = False
        Else
            '日本語OS以外の場合
            SetData.Language = "en-US"
            Call Reg_Save_Language()
            Call My.Application.ChangeUICulture(SetData.Language)
            Call My.Application.ChangeCulture(SetData.Language)
            SetData.EnglishOnly = True
        End If
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Queries WMI for the operating system instances and returns True as soon as one reports
    ''' OSLanguage 1041, the Windows locale ID for Japanese; an empty collection or any other
    ''' language gives False.
    ''' </summary>
    Private Function CheckOSVersion_Japanese() As Boolean
        Dim returnValue As Boolean = False

        '-----------------------
        'OS 名の取得
        '-----------------------
        Dim mcOS As New System.Management.ManagementClass("Win32_OperatingSystem")
        Dim moc As System.Management.ManagementObjectCollection = mcOS.GetInstances()
        Dim mo As System.Management.ManagementObject

        For Each mo In moc
            ' The WMI value is compared with the string "1041" by late-bound conversion, so a
            ' numeric 1041 also matches.
            If mo("OSLanguage") = "1041" Then
                returnValue = True
                Exit For
            End If
        Next

        Return returnValue
    End Function
#End Region

#Region "フォーム初期設定処理"
    ''' <summary>
    ''' Restores saved settings into the controls in a fixed order: radio buttons first, then judge
    ''' time, judge range and log interval. Setting UdJudgeTime runs UdJudgeTime_ValueChanged, which
    ''' moves UdLogInterval's Maximum before the interval itself is assigned.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName               'コンパイルしたプロジェクト名をフォームタイトルに設定

        ' Must come before SetLanguage, which reads SetData.Language and SetData.EnglishOnly.
        Call Load_Registry()                                    '設定値、センサー設定値の読み込み
        Call SetLanguage()                                      '言語設定（メニューの言語ボタンの設定）
        '本体情報クリア
        DeviceInfo.Version = ""
        DeviceInfo.LogFileCount = 0
        ' AwDispDigit 0 means two decimals; any other value, including unexpected ones, selects
        ' three. Checking a radio button also runs its CheckedChanged handler, which writes its
        ' fixed value back into MakerSetData.
        Select Case MakerSetData.AwDispDigit
            Case 0
                Opt2Digit.Checked = True
            Case Else
                Opt3Digit.Checked = True
        End Select
        '測定モード
        If SetData.MeasureMode = 0 Then
            OptMeasureMode_Quick.Checked = True
            'クイック測定モードでは関係ない項目を操作できないように設定する
            LblMeasureMode_JudgeTimeTitle.Enabled = False                   'ブレ幅安定判定時間タイトル
            UdJudgeTime.Enabled = False                                     'ブレ幅安定判定時間
            LblMeasureMode_JudgeTimeUnit.Enabled = False                    'ブレ幅安定判定時間単位
            LblMeasureMode_JudgeRangeTitle.Enabled = False                  'ブレ幅安定判定範囲タイトル
            UdJudgeRange.Enabled = False                                    'ブレ幅安定判定範囲
            LblMeasureMode_LogIntervalTitle.Enabled = False                 'ログインターバルタイトル
            UdLogInterval.Enabled = False                                   'ログインターバル
            LblMeasureMode_LogIntervalUnit.Enabled = False                  'ログインターバル単位
        Else
            OptMeasureMode_Stability.Checked = True
            LblMeasureMode_JudgeTimeTitle.Enabled = True                    'ブレ幅安定判定時間タイトル
            UdJudgeTime.Enabled = True                                      'ブレ幅安定判定時間
            LblMeasureMode_JudgeTimeUnit.Enabled = True                     'ブレ幅安定判定時間単位
            LblMeasureMode_JudgeRangeTitle.Enabled = True                   'ブレ幅安定判定範囲タイトル
            UdJudgeRange.Enabled = True                                     'ブレ幅安定判定範囲
            LblMeasureMode_LogIntervalTitle.Enabled = True                  'ログインターバルタイトル
            UdLogInterval.Enabled = True                                    'ログインターバル
            LblMeasureMode_LogIntervalUnit.Enabled = True                   'ログインターバル単位
        End If
        ' NumericUpDown.Value rejects values outside Minimum to Maximum, so the registry values
        ' for judge time and range must already fit the ranges set in the designer.
        UdJudgeTime.Value = SetData.JudgeTime                               'ブレ幅安定判定時間
        UdJudgeRange.Value = SetData.JudgeRange                             'ブレ幅安定判定範囲
        ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum to Maximum.
        ' Assigning UdJudgeTime above fires UdJudgeTime_ValueChanged, which may already have
        ' changed this Maximum to JudgeTime * 60.
        If UdLogInterval.Maximum < SetData.LogInterval Then
            '設定できる最大値よりレジストリの値が大きい場合は設定できる値に変更する
            SetData.LogInterval = UdLogInterval.Maximum
        End If
        UdLogInterval.Value = SetData.LogInterval                           'ログインターバル

        'デバッグモードの場合はセパレーター4枚目のボタンを操作できるようにする
        If SystemPassword = "sst" Then
            BtnMakerSetup.Visible = True                                    'セパレーター4枚目のボタン
            LblMakerSetupTitle.Visible = True                               'セパレーター4枚目のタイトル
        Else 'デバッグモードでない場合は非表示
            BtnMakerSetup.Visible = False                                    'セパレーター4枚目のボタン
            LblMakerSetupTitle.Visible = False                               'セパレーター4枚目のタイトル
        End If

        'データ保存用フォルダがなければ作成
        If Directory.Exists("C:\AWS_DSP\Data") = False Then
            MkDir("C:\AWS_DSP\Data")
        End If

        'コマンドライン引数がある場合はファイル数管理を表示する
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Forms here are used through their default instances; disposing after ShowDialog lets
            ' the next access create a fresh form with freshly loaded state.
            FrmFilemanage.ShowDialog()
            FrmFilemanage.Dispose()
        End If
    End Sub
#End Region

#Region "アプリケーション終了処理"
    ''' <summary>
    ''' Closing is cancelled only when the confirmation returns No; any other answer lets the form
    ''' close.
    ''' </summary>
    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not DispMessage_Query_ApplicationExit() = MsgBoxResult.No Then
        Else
            e.Cancel = True
            Exit Sub
        End If
    End Sub
#End Region

#Region "本体への問い合わせ・設定結果表示"
#Region "言語設定（メニューの言語ボタンの設定）"
    ''' <summary>
    ''' EnglishOnly disables the whole language menu. The check marks follow SetData.Language, and a
    ''' value other than ja-JP or en-US leaves both marks as they were.
    ''' </summary>
    Private Sub SetLanguage()
        If SetData.EnglishOnly Then
            MnuLanguage.Enabled = False
        Else
            MnuLanguage.Enabled = True
        End If
        Select Case SetData.Language
            Case "ja-JP"
                MnuLanguage_English.Checked = False
                MnuLanguage_Japanese.Checked = True
                Exit Sub
            Case "en-US"
                MnuLanguage_Japanese.Checked = False
                MnuLanguage_English.Checked = True
        End Select
    End Sub
#End Region

#Region "USBに関する処理"
#Region "USB初期設定"
    ''' <summary>
    ''' Opens the modal USB settings form and releases it afterwards.
    ''' </summary>
    Private Sub BtnUSB_Click(sender As Object, e As EventArgs) Handles BtnUSB.Click
        FrmUsbConnect.ShowDialog()                                          'USB設定を表示させる
        FrmUsbConnect.Dispose()
    End Sub
#End Region
#End Region

#Region "バージョン情報"
    Private Sub BtnVersion_Click(sender As Object, e As EventArgs) Handles BtnVersion.Click
        FrmAbout.ShowDialog()
        FrmAbout.Dispose()
    End Sub
#End Region

#Region "ファイル数管理"
    Private Sub BtnFileManage_Click(sender As Object, e As EventArgs) Handles BtnFileManage.Click
        FrmFilemanage.ShowDialog()
        FrmFilemanage.Dispose()
    End Sub
#End Region

#Region "校正"
    ''' <summary>
    ''' The calibration choices live in a context menu opened at the mouse pointer's screen
    ''' position; the work happens only when a menu item is picked.
    ''' </summary>
    Private Sub BtnCal_Click(sender As Object, e As EventArgs) Handles BtnCal.Click
        Dim pos As System.Drawing.Point = System.Windows.Forms.Cursor.Position        'マウスポインタの座標を取得する
        PopupMenu_Cal.Show(pos)                                        '座標を指定してメニューを表示する
        Exit Sub

    End Sub
#Region "抵抗値校正"
    Private Sub ToolStripMenuItem_AwCal_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_AwCal.Click
        FrmCal_Aw.ShowDialog()
        FrmCal_Aw.Dispose()
    End Sub
#End Region
#Region "ブレ幅安定時間・ログインターバルの校正"
    ''' <summary>
    ''' Asks the device with RCS for its response-time adjustment. FrmResponseTime opens only when
    ''' the returned value is 0, and any other value shows the cell-connection error instead. The
    ''' device is closed before either outcome.
    ''' </summary>
    Private Sub ToolStripMenuItem_ResponseTimeCal_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_ResponseTimeCal.Click
        If Comm_DeviceCheck() = EnumCOMM_RESPONSE.COMM_RES_OK Then
            Dim ReceiveValue As String
            Dim COMM_RES As EnumCOMM_RESPONSE
            Dim ResponseTimeAdjValue As Integer
            Dim CellType As Integer

            ' RetryCount is shared by every exchange, so it is reset here. An OK reply ends the
            ' loop, a third timeout ends it with a message, and any other result ends it at once.
            RetryCount = 0
            Do
                Application.DoEvents()
                ReceiveValue = ""
                COMM_RES = Comm_RCS(ReceiveValue)
                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        ' Field 1 of the comma-separated reply is the adjustment value and the
                        ' first character of field 2 the cell type; both go through implicit
                        ' conversion, so a non-numeric field throws.
                        Dim ReceiveData() As String = ReceiveValue.Split(",")
                        ResponseTimeAdjValue = ReceiveData(1)
                        CellType = ReceiveData(2).Substring(0, 1)
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            Exit Do
                        End If
                    Case Else
                        DispMessage_Error_Info()
                        Exit Do
                End Select
            Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK
            ' Reached on success and on every error, so the device is always closed before a
            ' dialog appears.
            Call Usb_DeviceClose()

            If COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                ' The error is shown already, and the dialog does not open.
            ElseIf ResponseTimeAdjValue = 0 Then
                FrmResponseTime.ShowDialog()
                FrmResponseTime.Dispose()
            Else
                DispMessage_Error_CellConnect()
            End If
        Else
            ' Comm_DeviceCheck did not return OK; the device is closed anyway.
            Usb_DeviceClose()
        End If
    End Sub
#End Region
#End Region

#Region "セル管理"
    Private Sub BtnCellManage_Click(sender As Object, e As EventArgs) Handles BtnCellManage.Click
        'セル管理
        FrmCellManage.ShowDialog()
        FrmCellManage.Dispose()
    End Sub
#End Region

#Region "メーカー"
    ''' <summary>
    ''' Temperature and humidity calibration are enabled only when PrevVersionFlag is False, which
    ''' Disp_DeviceInfo sets from the version last read. Before any read, the flag keeps whatever
    ''' value it already had.
    ''' </summary>
    Private Sub BtnMakerSetup_Click(sender As Object, e As EventArgs) Handles BtnMakerSetup.Click
        Dim pos As System.Drawing.Point = System.Windows.Forms.Cursor.Position        'マウスポインタの座標を取得する
        If DeviceInfo.PrevVersionFlag Then
            '旧バージョンの場合は温度、湿度センサーの校正はないので選択操作は無効にしておく
            PopupMenuItem_TempCal.Enabled = False
            PopupMenuItem_HumiCal.Enabled = False
        Else
            PopupMenuItem_TempCal.Enabled = True
            PopupMenuItem_HumiCal.Enabled = True
        End If
        PopupMenu_Maker.Show(pos)                                        '座標を指定してメニューを表示する
        Exit Sub
    End Sub

#Region "メーカー設定"
    ''' <summary>
    ''' Each maker menu item opens its modal form and disposes it when the form closes.
    ''' </summary>
    Private Sub PopupMenuItem_Maker_Click(sender As Object, e As EventArgs) Handles PopupMenuItem_Maker.Click
        FrmMakerSetup.ShowDialog()
        FrmMakerSetup.Dispose()
    End Sub
#End Region
#Region "気温校正"
    Private Sub PopupMenuItem_TempCal_Click(sender As Object, e As EventArgs) Handles PopupMenuItem_TempCal.Click
        FrmCal_Temp.ShowDialog()
        FrmCal_Temp.Dispose()
    End Sub
#End Region
#Region "湿度校正"
    Private Sub PopupMenuItem_HumiCal_Click(sender As Object, e As EventArgs) Handles PopupMenuItem_HumiCal.Click
        FrmCal_Humi.ShowDialog()
        FrmCal_Humi.Dispose()
    End Sub
#End Region
#End Region
#End Region

#Region "測定モード設定（ユーザー設定）"
#Region "高速測定のラジオボタンテキストがクリックされた時"
    ''' <summary>
    ''' Acts only when Quick becomes checked. When Quick is unchecked, the Stability handler is the
    ''' one that turns the controls back on, so the enabled state always follows the checked button.
    ''' </summary>
    Private Sub OptMeasureMode_Quick_CheckedChanged(sender As Object, e As EventArgs) Handles OptMeasureMode_Quick.CheckedChanged
        If OptMeasureMode_Quick.Checked Then
            'クイック測定モードでは関係ない項目を操作できないように設定する
            LblMeasureMode_JudgeTimeTitle.Enabled = False                   'ブレ幅安定判定時間タイトル
            UdJudgeTime.Enabled = False                                     'ブレ幅安定判定時間
            LblMeasureMode_JudgeTimeUnit.Enabled = False                    'ブレ幅安定判定時間単位
            LblMeasureMode_JudgeRangeTitle.Enabled = False                  'ブレ幅安定判定範囲タイトル
            UdJudgeRange.Enabled = False                                    'ブレ幅安定判定範囲
            LblMeasureMode_LogIntervalTitle.Enabled = False                 'ログインターバルタイトル
            UdLogInterval.Enabled = False                                   'ログインターバル
            LblMeasureMode_LogIntervalUnit.Enabled = False                  'ログインターバル単位
            Exit Sub
        End If
    End Sub
#End Region
#Region "タイマー判定のラジオボタンテキストがクリックされた時"
    ''' <summary>
    ''' Mirror of the Quick handler: enables the three stability settings and their labels when
    ''' Stability becomes checked.
    ''' </summary>
    Private Sub OptMeasureMode_Stability_CheckedChanged(sender As Object, e As EventArgs) Handles OptMeasureMode_Stability.CheckedChanged
        If OptMeasureMode_Stability.Checked Then
            'タイマー判定モードでは関係する項目を操作できるように設定する
            LblMeasureMode_JudgeTimeTitle.Enabled = True                    'ブレ幅安定判定時間タイトル
            UdJudgeTime.Enabled = True                                      'ブレ幅安定判定時間
            LblMeasureMode_JudgeTimeUnit.Enabled = True                     'ブレ幅安定判定時間単位
            LblMeasureMode_JudgeRangeTitle.Enabled = True                   'ブレ幅安定判定範囲タイトル
            UdJudgeRange.Enabled = True                                     'ブレ幅安定判定範囲
            LblMeasureMode_LogIntervalTitle.Enabled = True                  'ログインターバルタイトル
            UdLogInterval.Enabled = True                                    'ログインターバル
            LblMeasureMode_LogIntervalUnit.Enabled = True                   'ログインターバル単位
            Exit Sub
        End If
    End Sub
#End Region
#Region "ブレ幅安定判定時間のアップドロップされた時"
    ''' <summary>
    ''' The log interval may never exceed the judge time times 60. For example, JudgeTime 5 gives a
    ''' maximum of 300, so an interval of 600 is cut to 300 before the Maximum is lowered. Raising
    ''' JudgeTime raises the limit and leaves the interval unchanged.
    ''' </summary>
    Private Sub UdJudgeTime_ValueChanged(sender As Object, e As EventArgs) Handles UdJudgeTime.ValueChanged
        Dim LogIntervalMaximum As Integer = UdJudgeTime.Value * 60
        If UdLogInterval.Value > LogIntervalMaximum Then
            UdLogInterval.Value = LogIntervalMaximum
        End If
        UdLogInterval.Maximum = LogIntervalMaximum
    End Sub
#End Region
#End Region

#Region "抵抗値小数点表示桁数(セパレーター3枚目)"
    ''' <summary>
    ''' The radio handlers change only the in-memory MakerSetData; the registry and the device see
    ''' the value only through BtnSetDispDigit_Click.
    ''' </summary>
    Private Sub Opt2Digit_CheckedChanged(sender As Object, e As EventArgs) Handles Opt2Digit.CheckedChanged
        MakerSetData.AwDispDigit = 0
    End Sub

    Private Sub Opt3Digit_CheckedChanged(sender As Object, e As EventArgs) Handles Opt3Digit.CheckedChanged
        MakerSetData.AwDispDigit = 1
    End Sub

    ''' <summary>
    ''' Saves the digit setting to the registry first, then sends it with WAF while the buttons are
    ''' locked. Set_AwDispDigit shows its own result messages, and its return value is not used
    ''' here.
    ''' </summary>
    Private Sub BtnSetDispDigit_Click(sender As Object, e As EventArgs) Handles BtnSetDispDigit.Click
        Call Reg_Save_MakerSetup_AwDispDigit()      'レジストリへの保存は常に実施
        '本体書き込みを完了ダイアログ後実行するために常に実施
        Button_Disable()
        Call Set_AwDispDigit()
        Call Button_Enable()
    End Sub
#End Region

#Region "測定モード・ブレ幅安定後の計測時間更新ボタン"
    ''' <summary>
    ''' Copies the four controls into SetData, saves them to the registry, then sends them with WMM.
    ''' Afterwards the resistance calibration item is disabled; in this form only a completed
    ''' BtnGetInfo_Click enables it again.
    ''' </summary>
    Private Sub BtnMeasureModeSet_Click(sender As Object, e As EventArgs) Handles BtnMeasureModeSet.Click
        '測定モード・ブレ幅安定後の計測時間・判定範囲・ログインターバルの書き込み
        'ユーザー設定・確認設定のレジストリへの書き込み
        If OptMeasureMode_Quick.Checked Then
            SetData.MeasureMode = 0                                 '測定モード
        Else
            SetData.MeasureMode = 1                                 '測定モード
        End If
        SetData.JudgeTime = UdJudgeTime.Value                       'ブレ幅安定判定時間
        SetData.JudgeRange = UdJudgeRange.Value                     'ブレ幅安定判定範囲
        SetData.LogInterval = UdLogInterval.Value                   'ログインターバル
        Call Reg_Save_Setup()                                       'レジストリへの保存は常に実施
        '本体書き込みを完了ダイアログ後実行するために常に実施
        Button_Disable()
        Call Set_MeasureMode()                                      '測定モード、ブレ幅判定時間、ブレ幅判定範囲、ログインターバルの書き込み
        ToolStripMenuItem_AwCal.Enabled = False
        Usb_DeviceClose()
        Call Button_Enable()
    End Sub
#End Region

#Region "閉じる"
    ''' <summary>
    ''' Goes through FormClosing, so the exit confirmation still applies.
    ''' </summary>
    Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles BtnExit.Click
        Call Me.Close()
    End Sub
#End Region

#Region "本体情報取得"
    ''' <summary>
    ''' One-shot timer: its first tick sets the shared CommTimeoutFlag and stops itself.
    ''' </summary>
    Private Sub TmrCommTimeout_Tick(sender As Object, e As EventArgs) Handles TmrCommTimeout.Tick
        CommTimeoutFlag = True
        TmrCommTimeout.Stop()
    End Sub

    ''' <summary>
    ''' Refreshes everything known about the device: RID for version and settings, RCL for the
    ''' clock, then one RLF header per log file into DeviceInfo and the grid. Every error jumps to
    ''' DeviceClose, so the device is closed and the buttons re-enabled on all paths. BtnGetLogData
    ''' stays disabled afterwards because Button_Enable leaves it alone; only a grid click enables
    ''' it.
    ''' </summary>
    Private Sub BtnGetInfo_Click(sender As Object, e As EventArgs) Handles BtnGetInfo.Click
        ' 共通初期化
        Button_Disable()
        Call Disp_DeviceInfo_Clear()

        BtnGetLogData.Enabled = False
        BtnLogErase.Enabled = False

        ToolStripMenuItem_AwCal.Enabled = False


        ' USBに接続されているデバイスを確認する
        If Comm_DeviceCheck() = EnumCOMM_RESPONSE.COMM_RES_OK Then
            '本体バージョン取得(コマンドRID) /////////////////////////////////////////////////////////////////
            Dim COMM_RES As EnumCOMM_RESPONSE                                       ' 通信関数の返り値を格納
            Dim ReceiveValue As String
            Dim ReceiveData() As String
            Dim ReceiveStatus As Integer
            Dim LogFileNo As Integer
            RetryCount = 0
            Do
                Application.DoEvents()
                ReceiveValue = ""
                COMM_RES = Comm_RID(ReceiveValue)
                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        ReceiveData = ReceiveValue.Split(",")
                        ' A valid RID reply has exactly seven fields (UBound 6), and field 6 must
                        ' start with AW2. Field 6 must have at least three characters, or
                        ' Substring throws.
                        If UBound(ReceiveData) = 6 Then
                            If Trim(ReceiveData(6).Substring(0, "AW2".Length)) = "AW2" Then
                                ' The status is the second character of field 0, and field 5 holds
                                ' the judge range times 10000: 25 becomes 0.0025.
                                ReceiveStatus = ReceiveData(0).Substring(1, 1)
                                DeviceInfo.Version = "V" & ReceiveData(1)
                                DeviceInfo.LogFileCount = ReceiveData(2)
                                DeviceInfo.MeasureMode = ReceiveData(3)                                             '測定設定(quick : 0, stability : 1)保存
                                DeviceInfo.JudgeTime = ReceiveData(4)                                               'ブレ幅安定判定時間保存
                                DeviceInfo.JudgeRange = ReceiveData(5) / 10000                                      'ブレ幅安定判定範囲保存
                            Else
                                DispMessage_Error_Info()
                                GoTo DeviceClose
                            End If
                        Else
                            DispMessage_Error_Info()
                            GoTo DeviceClose
                        End If

                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            GoTo DeviceClose
                        End If
                    Case Else
                        DispMessage_Error_Info()
                        GoTo DeviceClose
                End Select
            Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK

            'クロック確認（コマンドRCL)//////////////////////////////////////////////////////////////////
            Dim ReceiveClockData() As String
            RetryCount = 0
            Do
                Application.DoEvents()
                ReceiveValue = ""
                COMM_RES = Comm_RCL(ReceiveValue)
                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK                  '(通信OK)
                        ' Field 1 of the RCL reply is 14 digits: four for the year, then two each
                        ' for month, day, hour, minute and second. A value that is not a real time
                        ' makes the DateTime constructor throw.
                        ReceiveClockData = ReceiveValue.Split(",")
                        ReceiveStatus = ReceiveClockData(0).Substring(1, 1)
                        Dim yyyy As Integer = ReceiveClockData(1).Substring(0, 4)
                        Dim MM As Integer = ReceiveClockData(1).Substring(4, 2)
                        Dim dd As Integer = ReceiveClockData(1).Substring(6, 2)
                        Dim hh As Integer = ReceiveClockData(1).Substring(8, 2)
                        Dim mn As Integer = ReceiveClockData(1).Substring(10, 2)
                        Dim ss As Integer = ReceiveClockData(1).Substring(12, 2)
                        DeviceInfo.Clock = New DateTime(yyyy, MM, dd, hh, mn, ss).ToString(My.Resources.CLOCK_DATETIME_FORMAT)
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT                 'タイムアウト(通信チェック)
                        RetryCount = RetryCount + 1
                        ' After the third timeout the loop ends, but execution still goes on to
                        ' display the device information, with DeviceInfo.Clock left empty by
                        ' Disp_DeviceInfo_Clear.
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            Exit Do
                        End If
                    Case Else
                        DispMessage_Error_Info()
                        GoTo DeviceClose
                End Select
            Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK

            '本体情報表示
            Disp_DeviceInfo()

            ' Resistance calibration becomes available once version and clock have been read.
            ToolStripMenuItem_AwCal.Enabled = True

            ' With no log files the header download is skipped, and Disp_LogFileList then adds no
            ' rows.
            If DeviceInfo.LogFileCount > 0 Then

                'ログファイルのヘッダー取得処理//////////////////////////////////////////////////////////////////////////////////////
                ReDim DeviceInfo.LogFileInfo(DeviceInfo.LogFileCount)
                LogDataGetCount = 0                                                     'ログファイルヘッダー取得中の件数（通信成功の回数）
                LblMessage.Text = My.Resources.MSG_EXEC_LOGFILE_DOWNLOAD                'ログファイル情報ダウンロード中のメッセージ
                PrgDataGetCount.Maximum = DeviceInfo.LogFileCount                       'プログレスバーの最大値をログファイル数の件数に最大に設定
                PrgDataGetCount.Value = 0                                               '値を０表示する
                PnlProgress.Visible = True                                              'プログレスバーと進捗メッセージのあるパネルを表示する
                Disp_Progress()                                                         'ログファイルヘッダー取得中の値を表示する
                ' The loop below only advances LogDataGetCount; TmrTick redraws the bar and the
                ' count label from it.
                TmrTick.Start()                                                         'タイマーチックスタート（イベント内でプログレスバーの進行状況を表示する）
                PnlProgress.BringToFront()                                              'プログレスバーと進捗メッセージのあるパネルを表示する

                'ログファイルの数

                For LogFileNo = 1 To DeviceInfo.LogFileCount
                    '------------------------------------------------------------------------
                    '　ログファイル情報読込(コマンドRLF)
                    '------------------------------------------------------------------------
                    RetryCount = 0
                    ' On the third timeout or any other failure this file's loop ends and the For
                    ' moves to the next file, leaving that entry unfilled. Only the Case Else
                    ' branch shows a message.
                    Do
                        ReceiveValue = ""
                        COMM_RES = Comm_RLF(LogFileNo, ReceiveValue)
                        Select Case COMM_RES
                            Case EnumCOMM_RESPONSE.COMM_RES_OK
                                Try
                                    ReceiveData = ReceiveValue.Split(",")

                                    With DeviceInfo.LogFileInfo(LogFileNo)
                                        ' Field 2 holds 12 digits: a two-digit year, to which 2000
                                        ' is added, then month, day, hour, minute and second, two
                                        ' digits each.
                                        Dim yy As Integer = ReceiveData(2).Substring(0, 2) + 2000
                                        Dim MM As Integer = ReceiveData(2).Substring(2, 2)
                                        Dim dd As Integer = ReceiveData(2).Substring(4, 2)
                                        Dim hh As Integer = ReceiveData(2).Substring(6, 2)
                                        Dim mn As Integer = ReceiveData(2).Substring(8, 2)
                                        Dim ss As Integer = ReceiveData(2).Substring(10, 2)
                                        .LogFileData.MeasureDateTime = New DateTime(yy, MM, dd, hh, mn, ss)         '測定時刻
                                        ' The device sends scaled integers. Aw is in thousandths
                                        ' (853 gives 0.853), and temperatures and humidity are in
                                        ' tenths (235 gives 23.5). Coefficients a and b are in
                                        ' hundred-thousandths, the judge range in ten-thousandths
                                        ' and the response-time adjustment in thousandths.
                                        .LogFileData.CellAw = CSng(ReceiveData(3)) / 1000                           '測定セルAw
                                        .LogFileData.CellTemp = CSng(ReceiveData(4)) / 10                           '測定セル温度
                                        .LogFileData.Temp = CSng(ReceiveData(5)) / 10                               '測定時気温
                                        .LogFileData.Humi = CSng(ReceiveData(6)) / 10                               '測定時相対湿度
                                        .LogFileData.LogDataCount = CInt(ReceiveData(7))                            '測定数
                                        .LogFileData.Quick_LineType = CInt(ReceiveData(8))                          'ライン型式(クイック測定)
                                        ' ReDim (2) makes three elements, but only indices 0 and 1
                                        ' are filled: quick coefficients from fields 9 to 14 and
                                        ' stability coefficients from fields 16 to 21.
                                        ReDim .LogFileData.Quick_Coefs(2)                                           'ライン型式毎で利用される係数(quick : 100000、stability : 100000)
                                        .LogFileData.Quick_Coefs(0).Aw = CSng(ReceiveData(9)) / 1000                'クイック測定時の校正結果Aw_0
                                        .LogFileData.Quick_Coefs(0).a = CSng(ReceiveData(10)) / 100000              'クイック測定時の校正結果a_0
                                        .LogFileData.Quick_Coefs(0).b = CSng(ReceiveData(11)) / 100000              'クイック測定時の校正結果b_0
                                        .LogFileData.Quick_Coefs(1).Aw = CSng(ReceiveData(12)) / 1000               'クイック測定時の校正結果Aw_1
                                        .LogFileData.Quick_Coefs(1).a = CSng(ReceiveData(13)) / 100000              'クイック測定時の校正結果a_1
                                        .LogFileData.Quick_Coefs(1).b = CSng(ReceiveData(14)) / 100000              'クイック測定時の校正結果b_1
                                        .LogFileData.Stability_LineType = CInt(ReceiveData(15))                     'ライン型式(安定判定)
                                        ReDim .LogFileData.Stability_Coefs(2)                                       'ライン型式毎で利用される係数(quick : 100000、stability : 100000)
                                        .LogFileData.Stability_Coefs(0).Aw = CSng(ReceiveData(16)) / 1000           '安定判定時の校正結果Aw_0
                                        .LogFileData.Stability_Coefs(0).a = CSng(ReceiveData(17)) / 100000          '安定判定時の校正結果a_0
                                        .LogFileData.Stability_Coefs(0).b = CSng(ReceiveData(18)) / 100000          '安定判定時の校正結果b_0
                                        .LogFileData.Stability_Coefs(1).Aw = CSng(ReceiveData(19)) / 1000           '安定判定時の校正結果Aw_1
                                        .LogFileData.Stability_Coefs(1).a = CSng(ReceiveData(20)) / 100000          '安定判定時の校正結果a_1
                                        .LogFileData.Stability_Coefs(1).b = CSng(ReceiveData(21)) / 100000          '安定判定時の校正結果b_1
                                        ' The reply must reach field 33. A shorter reply throws
                                        ' IndexOutOfRangeException, which the Catch below treats
                                        ' like any other parse failure.
                                        .LogFileData.SerialNo = CLng(ReceiveData(22))                               'シリアル番号
                                        .LogFileData.LogInterval = CInt(ReceiveData(23))                            'ログインターバル
                                        .LogFileData.CellCoefs_Alarm = CInt(ReceiveData(24))                        'アラーム未設定
                                        .LogFileData.CellTemp_Min = CSng(ReceiveData(25)) / 10                      'アラーム未設定
                                        .LogFileData.CellTemp_Max = CSng(ReceiveData(26)) / 10                      'アラーム未設定
                                        .LogFileData.CellTemp_Error = CInt(ReceiveData(27))                         'アラーム未設定
                                        .LogFileData.AwDispDigit = CInt(ReceiveData(28))                            '抵抗値表示桁数
                                        .LogFileData.MeasureMode = CInt(ReceiveData(29))                            '測定設定(quick : 0, stability : 1)保存
                                        .LogFileData.JudgeTime = CInt(ReceiveData(30))                              'ブレ幅安定判定時間保存
                                        .LogFileData.JudgeRange = CSng(ReceiveData(31)) / 10000                     'ブレ幅安定判定範囲保存
                                        .LogFileData.ResponseTimeAdjValue = CSng(ReceiveData(32)) / 1000            'レスポンスタイム調整値: resposeを1000倍した値を書き込む
                                        .LogFileData.CellType = CInt(ReceiveData(33))                               'セルタイプ
                                    End With
                                    'ログファイルのヘッダーの取得件数
                                    LogDataGetCount = LogFileNo
                                Catch ex As Exception
                                    'エラーの場合
                                    TmrTick.Stop()
                                    PnlProgress.Visible = False
                                    Call ErrorLogFile_Save(ReceiveValue)
                                    DispMessage_Error_LogFile()
                                    GoTo DeviceClose
                                End Try
                            Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                                RetryCount = RetryCount + 1
                                If RetryCount >= 3 Then
                                    Exit Do
                                End If
                            Case Else
                                DispMessage_Error_LogFile()
                                Exit Do
                        End Select
                    Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK
                Next

                ' Reached after the last file, whether or not every header was read.
                TmrTick.Stop()
                PnlProgress.Visible = False

            End If
            ' Fills the grid from DeviceInfo, one row per file in file order.
            Disp_LogFileList()
        End If
' Shared exit for success and every error jump.
DeviceClose:
        Call Usb_DeviceClose()
        Call Button_Enable()

    End Sub

    ''' <summary>
    ''' Appends one line, the current time and the raw reply separated by a comma, to ErrorLog.txt
    ''' in Shift-JIS. OpenTextFileWriter with append True creates the file when it is missing.
    ''' </summary>
    Private Sub ErrorLogFile_Save(rdt As String)
        Dim errorLogstr As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("C:\AWS_DSP\Data\ErrorLog.txt", True, Encoding.GetEncoding("Shift-JIS"))
        Dim logstr As String = ""
        logstr = Now().ToString("yyyy/MM/dd HH:mm:ss") & "," & rdt
        errorLogstr.WriteLine(logstr)
        errorLogstr.Flush()
        errorLogstr.Close()
    End Sub

    ''' <summary>
    ''' A click on any cell selects that row's file. Rows were added in file order from 1, so row
    ''' index 0 is file 1. The header is assigned to the shared LogFileInfo, and MeasureData is
    ''' sized so SetLogData has one slot per record. The selection colour is blue for quick files
    ''' and green for stability files.
    ''' </summary>
    Private Sub DgvLogFile_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvLogFile.CellClick
        If DgvLogFile.CurrentCell IsNot Nothing Then
            LogFileSelect = DgvLogFile.CurrentCell.RowIndex + 1
            With DeviceInfo.LogFileInfo(LogFileSelect)
                '値をCopyして代入する
                LogFileInfo = DeviceInfo.LogFileInfo(LogFileSelect)
                ' Indices run from 0 to LogDataCount - 1; a count of 0 gives ReDim (-1), an empty
                ' array.
                ReDim MeasureData(LogFileInfo.LogFileData.LogDataCount - 1)
            End With
            If LogFileInfo.LogFileData.MeasureMode = 0 Then     'MEASUREMENT_MODE_QUICK
                DgvLogFile.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Blue
            Else                                                'MEASUREMENT_MODE_TIMER_JUDGE
                DgvLogFile.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Green
            End If

            BtnGetLogData.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the version, count and clock fields and all display labels and grid rows;
    ''' DeviceInfo.LogFileInfo, MeasureMode and PrevVersionFlag keep their earlier values.
    ''' </summary>
    Private Sub Disp_DeviceInfo_Clear()
        DeviceInfo.Version = ""                                                         'バージョン
        DeviceInfo.LogFileCount = 0                                                     'ログファイル数
        DeviceInfo.Clock = ""
        LblVersion.Text = ""                                                            'バージョン表示
        LblLogFileCount.Text = ""                                                       'ログファイル数表示
        LblJudgeTime.Text = ""                                                          'ブレ幅安定判定時間
        LblJudgeRange.Text = ""                                                         'ブレ幅安定判定範囲
        LblClock.Text = ""
        'ログファイルヘッダー情報一覧クリア
        DgvLogFile.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Parses the version text into a number for the 1.041 threshold. V1.04.1 splits into three
    ''' parts, giving "1.041" and 1.041, so the flag is False. V1.03 has two parts, so the V is
    ''' dropped, giving 1.03, and the flag is True.
    ''' </summary>
    Private Sub Disp_DeviceInfo()
        Dim VersionArr() As String = DeviceInfo.Version.Split(".")
        Dim Version As Single

        ' With an empty version, as after a failed read, the comparison is skipped and
        ' PrevVersionFlag keeps its previous value.
        If DeviceInfo.Version.Length > 1 Then
            If UBound(VersionArr) = 2 Then
                Version = CSng(String.Format("{0}.{1}{2}", VersionArr(0).Substring(1), VersionArr(1), VersionArr(2)))
            Else
                Version = CSng(DeviceInfo.Version.Substring(1))
            End If

            If Version < 1.041 Then
                DeviceInfo.PrevVersionFlag = True
            Else
                DeviceInfo.PrevVersionFlag = False
            End If
        End If

        LblVersion.Text = DeviceInfo.Version                                                   'バージョン
        ' The count and clock are shown only when a version was actually read.
        If DeviceInfo.Version <> "" Then
            LblLogFileCount.Text = DeviceInfo.LogFileCount.ToString  'ログファイル数
            LblClock.Text = DeviceInfo.Clock
        End If
        ' Judge settings appear only in stability mode; in quick mode the labels are hidden and
        ' their text is not refreshed.
        If DeviceInfo.MeasureMode = 0 Then
            LblJudgeTitle.Visible = False                                                  '測定設定（ブレ幅安定判定時間）
            LblJudgeTimeTitle.Visible = False                                              'ブレ幅安定判定時間（ブレ幅安定2点間測定時間）
            LblJudgeTime.Visible = False                                                   '測定時間
            LblJudgeTimeUnit.Visible = False                                               'ブレ幅安定後の測定時間表示の単位
            LblJudgeRangeTitle.Visible = False                                             'ブレ幅安定判定範囲
            LblJudgeRange.Visible = False                                                  'ブレ幅安定判定範囲
        Else
            LblJudgeTitle.Visible = True                                                   '測定設定（ブレ幅安定判定時間）
            LblJudgeTimeTitle.Visible = True                                               'ブレ幅安定判定時間（ブレ幅安定2点間測定時間）
            LblJudgeTime.Visible = True                                                    '測定時間
            LblJudgeTimeUnit.Visible = True                                                'ブレ幅安定後の測定時間表示の単位
            LblJudgeRangeTitle.Visible = True                                              'ブレ幅安定判定範囲
            LblJudgeRange.Visible = True                                                   'ブレ幅安定判定範囲
            LblJudgeTime.Text = DeviceInfo.JudgeTime.ToString
            LblJudgeRange.Text = DeviceInfo.JudgeRange.ToString("0.0000")                                'ブレ幅安定判定範囲
        End If
    End Sub

    ''' <summary>
    ''' Adds one row per file from 1 to the upper bound of DeviceInfo.LogFileInfo.
    ''' DgvLogFile_CellClick depends on row index plus one being the file number.
    ''' </summary>
    Private Sub Disp_LogFileList()
        'ログファイルヘッダー一覧
        If DeviceInfo.LogFileCount > 0 Then
            For Number = 1 To UBound(DeviceInfo.LogFileInfo)
                Dim Item As LogFileInfo_t = DeviceInfo.LogFileInfo(Number)
                Dim AwValue As String                                                   'Aw値をどんな桁数で表示するか保存
                ' The two-decimal format ends in a space, so both formats give five characters:
                ' 0.853 shows as "0.85 " or "0.853".
                If Item.LogFileData.AwDispDigit = 0 Then                                '抵抗値表示桁数(0 : 小数点以下2桁 / 1 : 小数点以下3桁)
                    AwValue = Item.LogFileData.CellAw.ToString("0.00 ")
                Else
                    AwValue = Item.LogFileData.CellAw.ToString("0.000")
                End If
                ' The serial number is zero-padded to six digits, so 123 shows as 000123.
                DgvLogFile.Rows.Add(Number, Item.LogFileData.MeasureDateTime.ToString(My.Resources.LOGFILE_DATETIME_FORMAT), Item.LogFileData.SerialNo.ToString("000000"), AwValue)
            Next
            ' Leaves no cell selected, so a file counts as chosen only after the user clicks a
            ' row.
            DgvLogFile.CurrentCell = Nothing
        End If

    End Sub

#End Region

#Region "ログデータ消去"
    ''' <summary>
    ''' Any answer other than No erases all log files with ELF. Status 0 shows the finish message,
    ''' status 4 the erase error, and other statuses show nothing. The device is then closed, and
    ''' BtnGetInfo_Click re-reads it so the grid matches the emptied device.
    ''' </summary>
    Private Sub BtnLogErase_Click(sender As Object, e As EventArgs) Handles BtnLogErase.Click
        ' 共通初期化

        If DispMessage_Query_LogFileErase() = MsgBoxResult.No Then
        Else
            PnlMessage.Visible = True
            PnlMessage.BringToFront()
            Button_Disable()
            Disp_DeviceInfo_Clear()
            BtnLogErase.Enabled = False
            If Comm_DeviceCheck() = EnumCOMM_RESPONSE.COMM_RES_OK Then
                'ログファイル消去(コマンドELF)
                Dim COMM_RES As EnumCOMM_RESPONSE                                       ' 通信関数の返り値を格納
                Dim ReceiveValue As String
                Dim ReceiveStatus As Integer
                RetryCount = 0
                Do
                    Application.DoEvents()
                    ReceiveValue = ""
                    COMM_RES = Comm_ELF(ReceiveValue)
                    Select Case COMM_RES

                        Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT                 'タイムアウト(通信チェック)
                            RetryCount = RetryCount + 1
                            If RetryCount >= 3 Then
                                DispMessage_Error_CommTimeout()
                                Exit Do
                            End If

                        Case EnumCOMM_RESPONSE.COMM_RES_OK
                            Dim ReceiveData() As String = ReceiveValue.Split(",")
                            ' The status is the second character of field 0. The loop ends on any
                            ' OK reply, whatever the status.
                            ReceiveStatus = ReceiveData(0).Substring(1, 1)
                            Select Case ReceiveStatus
                                Case 0
                                    DispMessage_Finish_LogFileErase()
                                Case 4
                                    DispMessage_Error_LogFileErase()
                                Case Else

                            End Select
                        Case Else
                            DispMessage_Error_LogFileErase()
                            Exit Do
                    End Select
                Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK
                Usb_DeviceClose()
                ' Runs the full refresh, which locks, unlocks and closes the device on its own.
                ' Buttons are therefore enabled again before this handler's own Button_Enable.
                BtnGetInfo_Click(sender, e)
            End If
            PnlMessage.Visible = False
            Call Usb_DeviceClose()
            Call Button_Enable()
        End If
    End Sub
#End Region

#Region "時刻設定"
    ''' <summary>
    ''' Writes the clock with WCL, then reads it back with RCL and redisplays the device
    ''' information. Exit Do leaves only the WCL loop, so the read-back still runs after a failed
    ''' write.
    ''' </summary>
    Private Sub BtnSetClock_Click(sender As Object, e As EventArgs) Handles BtnSetClock.Click
        Button_Disable()
        If Comm_DeviceCheck() = EnumCOMM_RESPONSE.COMM_RES_OK Then
            Dim ReceiveValue As String

            '時刻設定(コマンドWCL)
            Dim COMM_RES As EnumCOMM_RESPONSE                                       ' 通信関数の返り値を格納
            RetryCount = 0
            Do
                Application.DoEvents()
                ReceiveValue = ""
                COMM_RES = Comm_WCL(ReceiveValue)
                Select Case COMM_RES
                    ' NOTACCEPT is handled before the generic branch so it shows the set-clock
                    ' error at once instead of counting as a timeout.
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_SetClock()
                        Exit Do
                    Case EnumCOMM_RESPONSE.COMM_RES_OK                      '(通信OK)
                        DispMessage_Finish_SetClock()
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT                 'タイムアウト(通信チェック)
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            Exit Do
                        End If
                    Case Else
                        DispMessage_Error_SetClock()
                        Exit Do
                End Select
            Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK

            'クロック確認（コマンドRCL)
            Dim ReceiveClockData() As String
            RetryCount = 0
            Do
                Application.DoEvents()
                ReceiveValue = ""
                COMM_RES = Comm_RCL(ReceiveValue)
                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK                  '(通信OK)
                        ReceiveClockData = ReceiveValue.Split(",")
                        Dim ReceiveStatus As Integer = ReceiveClockData(0).Substring(1, 1)
                        Dim yyyy As Integer = ReceiveClockData(1).Substring(0, 4)
                        Dim MM As Integer = ReceiveClockData(1).Substring(4, 2)
                        Dim dd As Integer = ReceiveClockData(1).Substring(6, 2)
                        Dim hh As Integer = ReceiveClockData(1).Substring(8, 2)
                        Dim mn As Integer = ReceiveClockData(1).Substring(10, 2)
                        Dim ss As Integer = ReceiveClockData(1).Substring(12, 2)
                        ' Same 14-digit clock layout as in BtnGetInfo_Click.
                        DeviceInfo.Clock = New DateTime(yyyy, MM, dd, hh, mn, ss).ToString(My.Resources.CLOCK_DATETIME_FORMAT)
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT                 'タイムアウト(通信チェック)
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            Exit Do
                        End If
                    Case Else
                        DispMessage_Error_SetClock()
                        Exit Do
                End Select
            Loop While COMM_RES <> EnumCOMM_RESPONSE.COMM_RES_OK

            '本体情報表示
            Disp_DeviceInfo()
            ' BtnLogErase is enabled here only with files present, but Button_Enable at the end
            ' enables it on every path.
            If DeviceInfo.LogFileCount > 0 Then
                BtnLogErase.Enabled = True
            End If
        End If
        PnlMessage.Visible = False
        Call Usb_DeviceClose()
        Call Button_Enable()
    End Sub
#End Region

#Region "ログデータの取得"
    ''' <summary>
    ''' Start and stop share this button. Button_Disable_Except_Start keeps it enabled, and a second
    ''' click can arrive only while the running download pumps messages with DoEvents. That
    ''' re-enters this handler with LogDataGetFlag True, which stops the transfer and sets
    ''' CommCancelFlag. On success the buttons are unlocked before FrmLogData opens modally.
    ''' </summary>
    Private Sub BtnGetLogData_Click(sender As Object, e As EventArgs) Handles BtnGetLogData.Click
        Button_Disable_Except_Start()
        If LogDataGetFlag = True Then
            Call Get_LogData_UserStop()
            BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
            CommCancelFlag = True
        Else
            BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_STOP
            ' The text change also swaps the button image through BtnGetLogData_TextChanged.
            If Get_LogData_Start() = EnumCOMM_RESPONSE.COMM_RES_OK Then
                BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
                Call Button_Enable()
                FrmLogData.ShowDialog()
                FrmLogData.Dispose()
            Else
                BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
            End If
        End If
        Call Button_Enable()
    End Sub

    ''' <summary>
    ''' Downloads and parses every record of file LogFileSelect into MeasureData. The caller opens
    ''' FrmLogData only when the returned value equals COMM_RES_OK. The flag is set first so a click
    ''' during the download is seen as a stop.
    ''' </summary>
    Private Function Get_LogData_Start() As EnumCOMM_RESPONSE
        LogDataGetFlag = True   'チェックを行いたい場合のため追加
        Dim COMM_RES As EnumCOMM_RESPONSE
        If Comm_DeviceCheck() <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            COMM_RES = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
        Else
            With PnlProgress
                LogDataGetCount = 0
                LblMessage.Text = My.Resources.MSG_GET_LOG_DATA
                ' The bar's maximum is the selected file's record count from its header.
                PrgDataGetCount.Maximum = DeviceInfo.LogFileInfo(LogFileSelect).LogFileData.LogDataCount
                Disp_Progress()
                .Visible = True
                TmrTick.Start()
                .BringToFront()

                ' Comm_RLG returns the whole file in LogReceiveData in one reply.
                COMM_RES = Comm_RLG(LogFileSelect, LogReceiveData)

                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        ' Status 0 fills the bar. Status 4 stops with an error and returns the
                        ' status converted to EnumCOMM_RESPONSE. Any other status goes on to
                        ' parsing.
                        Dim ReceiveStatus As Integer = LogReceiveData.Split(",")(0).Substring(1, 1)
                        Select Case ReceiveStatus
                            Case 0
                                PrgDataGetCount.Value = DeviceInfo.LogFileInfo(LogFileSelect).LogFileData.LogDataCount
                            Case 4
                                TmrTick.Stop()
                                .Visible = False
                                DispMessage_Error_GetLog()
                                BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
                                COMM_RES = CType(ReceiveStatus, EnumCOMM_RESPONSE)
                                GoTo GetLogDataEnd
                        End Select

                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        ' After a user stop, CommCancelFlag is True and the stop routine has
                        ' already reported and released the device, so no timeout message is
                        ' shown.
                        If CommCancelFlag = False Then
                            DispMessage_Error_CommTimeout()
                            Get_LogData_ErrorStop()
                        End If
                        BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
                        GoTo GetLogDataEnd
                    Case EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
                        DispMessage_Error_CommIo()
                        Get_LogData_ErrorStop()
                        BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
                        GoTo GetLogDataEnd
                    Case Else
                        Get_LogData_ErrorStop()
                        BtnGetLogData.Text = My.Resources.LABEL_GET_LOGDATA_START
                        GoTo GetLogDataEnd
                End Select
                LblMessage.Text = My.Resources.MSG_DATA_PROCESSING
                LblMessage.Update()
                Application.DoEvents()
                ' The maximum is reset from the LogFileInfo header taken at the row click, the
                ' same count that sized MeasureData.
                PrgDataGetCount.Maximum = LogFileInfo.LogFileData.LogDataCount
                ' SetLogData returns 0 or -1 and the number is converted to EnumCOMM_RESPONSE.
                ' Only a result equal to COMM_RES_CANCEL is turned into COMM_RES_ERROR_DATA; any
                ' other value is returned as it is.
                COMM_RES = CType(SetLogData(LogReceiveData), EnumCOMM_RESPONSE)
                TmrTick.Stop()
                .Visible = False

                If COMM_RES = EnumCOMM_RESPONSE.COMM_RES_CANCEL Then
                    DispMessage_Error_LogData()
                    COMM_RES = EnumCOMM_RESPONSE.COMM_RES_ERROR_DATA
                    GoTo GetLogDataEnd
                End If
            End With
        End If
' Every exit passes here, so the device is closed and the flag cleared before the caller sees the
' result.
GetLogDataEnd:
        Call Usb_DeviceClose()
        LogDataGetFlag = False
        Return COMM_RES
    End Function

    ''' <summary>
    ''' The cancel message is painted at once with Refresh, because the draining in
    ''' Get_LogData_ErrorStop blocks until the device goes quiet; the information message follows.
    ''' </summary>
    Private Sub Get_LogData_UserStop()
        LblMessage.Text = My.Resources.MSG_GET_LOG_CANCEL
        LblMessage.Refresh()
        Call Get_LogData_ErrorStop()
        DispMessage_Info_LogGetStop()
    End Sub

    ''' <summary>
    ''' Sends the single control character with code 21, sets both flags, then reads and discards
    ''' replies until Usb.Receive returns 0 or less. It finally hides the progress panel and closes
    ''' the device directly through Usb.DeviceClose.
    ''' </summary>
    Private Sub Get_LogData_ErrorStop()
        Usb.Send(ChrW(21))
        CommCancelFlag = True
        LogDataGetFlag = False
        Dim ReceiveValue As String
        Dim ReceiveResult As Integer
        Do
            ReceiveValue = ""
            ReceiveResult = Usb.Receive(ReceiveValue)
        Loop While ReceiveResult > 0

        PnlProgress.Visible = False
        Usb.DeviceClose()
    End Sub

    ''' <summary>
    ''' Splits the RLG reply into records. Field 0 is the header, then four fields per record: Aw in
    ''' thousandths, and cell temperature, air temperature and humidity in tenths. The last field
    ''' loses its final four characters first and must be at least four long. Returns 0 on success
    ''' and -1 on any exception.
    ''' </summary>
    Private Function SetLogData(dt As String) As Integer
        Dim i As Integer
        Dim ReturnValue As Integer

        ' The first record is stamped with the file's measure time, and each later record
        ' LogInterval seconds after the previous one: with interval 60, record 3 is 120 seconds
        ' after record 1.
        Dim CDateTime As New Date(LogFileInfo.LogFileData.MeasureDateTime.Ticks)
        Dim ReceiveData() As String = dt.Split(",")
        Dim ReceiveDataCount As Integer = UBound(ReceiveData)
        ReceiveData(ReceiveDataCount) = ReceiveData(ReceiveDataCount).Substring(0, Len(ReceiveData(ReceiveDataCount)) - 4)

        Try
            LogDataGetCount = 0
            ' The bound is UBound over 4 minus 1: a header plus eight fields gives UBound 8 and
            ' records 0 and 1. MeasureData was sized at the row click, so more records than
            ' LogDataCount throw and the method returns -1.
            For i = 0 To ReceiveDataCount / 4 - 1
                Application.DoEvents()
                LogDataGetCount += 1                              'データ経過数増加
                With MeasureData(i)                               'データ項目のAwを取得
                    .MeasureDateTime = CDateTime
                    .CellAw = CSng(ReceiveData(i * 4 + 1)) / 1000        'データ項目のAwを取得
                    .CellTemp = CSng(ReceiveData(i * 4 + 2)) / 10
                    .Temp = CSng(ReceiveData(i * 4 + 3)) / 10
                    .Humi = CSng(ReceiveData(i * 4 + 4)) / 10
                    CDateTime = CDateTime.AddSeconds(LogFileInfo.LogFileData.LogInterval)
                End With
                PrgDataGetCount.Value = LogDataGetCount
            Next
            Application.DoEvents()
            ReturnValue = 0
        Catch ex As Exception
            ReturnValue = -1
        End Try
        Return ReturnValue

    End Function

    ''' <summary>
    ''' These helpers build a control name from a prefix and index (index 3 gives LblLogFileNo_3)
    ''' and return Nothing when no such member exists.
    ''' </summary>
    Private Function LblLogFileNo(Index As Short) As Label
        Dim NameStr As String = "LblLogFileNo_" & Index.ToString
        Return CType(FindControlByFieldNames(NameStr), Label)
    End Function

    Private Function LblMeasureDateTime(Index As Short) As Label
        Dim NameStr As String = "LblMeasureDateTime_" & Index.ToString
        Return CType(FindControlByFieldNames(NameStr), Label)
    End Function

    Private Function LblSerialNo(Index As Short) As Label
        Dim NameStr As String = "LblSerialNo_" & Index.ToString
        Return CType(FindControlByFieldNames(NameStr), Label)
    End Function

    Private Function LblMeasureValue(Index As Short) As Label
        Dim NameStr As String = "LblMeasureValue_" & Index.ToString
        Return CType(FindControlByFieldNames(NameStr), Label)
    End Function

    ''' <summary>
    ''' Looks up a member declared on the form's own runtime type, public or not, first as a
    ''' property and then as a field. Controls declared WithEvents are properties in Visual Basic,
    ''' so the property lookup finds them. Returns Nothing when neither exists.
    ''' </summary>
    Public Function FindControlByFieldNames(ByVal name As String) As Object
        Dim _type As System.Type = Me.GetType()
        Dim _property As System.Reflection.PropertyInfo = _type.GetProperty(
        name,
        Reflection.BindingFlags.Instance _
        Or Reflection.BindingFlags.Public _
        Or Reflection.BindingFlags.NonPublic _
        Or Reflection.BindingFlags.DeclaredOnly)
        If _property IsNot Nothing Then
            Return _property.GetValue(Me, Nothing)
        End If
        Dim _field As System.Reflection.FieldInfo = _type.GetField(
        name,
        Reflection.BindingFlags.Instance _
        Or Reflection.BindingFlags.Public _
        Or Reflection.BindingFlags.NonPublic _
        Or Reflection.BindingFlags.DeclaredOnly)
        If _field Is Nothing Then
            Return Nothing
        Else
            Return _field.GetValue(Me)
        End If
    End Function

#End Region

#Region "メニュー活性制御"
#Region "縦書きラベルも活性制御する"
    '「閉じる」の活性状態に応じて縦書きラベルの活性状態を制御する
    Private Sub BtnExit_EnabledChanged(sender As Object, e As EventArgs) Handles BtnExit.EnabledChanged
        ' Each vertical label next to a side button mirrors that button's Enabled state, so
        ' Button_Disable and Button_Enable grey out the labels as well.
        LblExitTitle.Enabled = BtnExit.Enabled
    End Sub

    '「USB設定」の活性状態に応じて縦書きラベルの活性状態を制御する
    Private Sub BtnUSB_EnabledChanged(sender As Object, e As EventArgs) Handles BtnUSB.EnabledChanged
        LblUsbTitle.Enabled = BtnUSB.Enabled
    End Sub

    '「バージョン情報」の活性状態に応じて縦書きラベルの活性状態を制御する
    Private Sub BtnVersion_EnabledChanged(sender As Object, e As EventArgs) Handles BtnVersion.EnabledChanged
        LblVersionTitle.Enabled = BtnVersion.Enabled
    End Sub

    '「ログファイル管理」の活性状態に応じて縦書きラベルの活性状態を制御する
    Private Sub BtnFileManage_EnabledChanged(sender As Object, e As EventArgs) Handles BtnFileManage.EnabledChanged
        LblFileManageTitle.Enabled = BtnFileManage.Enabled
    End Sub

    '「校正」の活性状態に応じて縦書きラベルの活性状態を制御
    Private Sub BtnCal_EnabledChanged(sender As Object, e As EventArgs) Handles BtnCal.EnabledChanged
        LblCalTitle.Enabled = BtnCal.Enabled
    End Sub

    '「セル管理」の活性状態に応じて縦書きラベルの活性状態を制御
    Private Sub BtnCellManage_EnabledChanged(sender As Object, e As EventArgs) Handles BtnCellManage.EnabledChanged
        LblCellManageTitle.Enabled = BtnCellManage.Enabled
    End Sub

    '「メーカー設定」の活性状態に応じて縦書きラベルの活性状態を制御する
    Private Sub BtnMakerSetup_EnabledChanged(sender As Object, e As EventArgs) Handles BtnMakerSetup.EnabledChanged
        LblMakerSetupTitle.Enabled = BtnMakerSetup.Enabled
    End Sub
#End Region

#Region "ログデータ取得ボタンが名前によって見えているアイコンを変更する"
    ''' <summary>
    ''' The image follows the button text, compared with the current resource strings, so it works
    ''' in either language; any other text leaves the image unchanged.
    ''' </summary>
    Private Sub BtnGetLogData_TextChanged(sender As Object, e As EventArgs) Handles BtnGetLogData.TextChanged
        Dim ButtonText As String = BtnGetLogData.Text
        Select Case ButtonText
            Case My.Resources.LABEL_GET_LOGDATA_START
                BtnGetLogData.Image = My.Resources.imgStart
            Case My.Resources.LABEL_GET_LOGDATA_STOP
                BtnGetLogData.Image = My.Resources.imgStop
        End Select
    End Sub
#End Region
#End Region

#Region "プログレスバー表示"
    ''' <summary>
    ''' Clamps the counter to Maximum before assigning, because ProgressBar.Value throws above
    ''' Maximum. The label pads both numbers to five characters: 12 of 100 shows as "   12/  100".
    ''' </summary>
    Private Sub Disp_Progress()
        If PrgDataGetCount.Maximum < LogDataGetCount Then
            LogDataGetCount = PrgDataGetCount.Maximum
        End If
        PrgDataGetCount.Value = LogDataGetCount
        LblDataGetCount.Text = String.Format("{0}/{1}", LogDataGetCount.ToString.PadLeft(5), PrgDataGetCount.Maximum.ToString.PadLeft(5))
    End Sub

    ''' <summary>
    ''' Runs on every timer tick while a header or record download is in progress.
    ''' </summary>
    Private Sub TmrTick_Tick(sender As Object, e As EventArgs) Handles TmrTick.Tick
        Call Disp_Progress()
        Exit Sub
    End Sub
#End Region

#Region "測定モード等設定と測定結果表示"
    ''' <summary>
    ''' Sends the four measurement settings from SetData with WMM. Returns 1 on success and 0 on any
    ''' failure, including a failed device check. The value -1 keeps the loop running, and only
    ''' timeouts below three leave it at -1.
    ''' </summary>
    Private Function Set_MeasureMode() As Integer
        Dim COMM_RES As EnumCOMM_RESPONSE                       ' COMM_RES
        '関数の返り値を格納
        Dim i As Integer
        If Comm_DeviceCheck() <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            i = 0
        Else
            RetryCount = 0

            i = -1
            Do
                Application.DoEvents()
                Dim ReceiveData As String = ""
                COMM_RES = Comm_WMM(SetData.MeasureMode,            '測定モード
                                    SetData.JudgeTime,              'ブレ幅安定判定時間
                                    SetData.JudgeRange,             'ブレ幅安定判定範囲
                                    SetData.LogInterval,            'ログインターバル
                                    ReceiveData)                    '受信データ結果

                Select Case COMM_RES

                    ' Only success and NOTACCEPT show a message; value, EEPROM and other errors
                    ' return 0 silently.
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        i = 1
                        DispMessage_Finish_Set_MeasureMode(i)
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_VALUE
                        i = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_NotAccept()
                        i = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_EEPROM
                        i = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            i = 0
                        End If
                    Case Else
                        i = 0
                End Select
            Loop While i = -1
        End If

        ' Closes the device on every path; the caller closes it once more afterwards.
        Call Usb_DeviceClose()
        Return i
    End Function
#End Region

#Region "本体書き込み"
    ''' <summary>
    ''' AW表示桁数書き込み(戻り値 1:成功 / 0:失敗)
    ''' </summary>
    Private Function Set_AwDispDigit() As Integer
        Dim i As Integer
        ' Uses the same -1 loop and three-timeout rule as Set_MeasureMode. Here, though, value and
        ' EEPROM errors also show the result message, with 0.
        If Comm_DeviceCheck() <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            i = 0
        Else
            RetryCount = 0

            i = -1
            Do                                                          'USB接続
                Application.DoEvents()
                Dim ReceiveData As String = ""
                Dim COMM_RES As EnumCOMM_RESPONSE
                COMM_RES = Comm_WAF(MakerSetData.AwDispDigit, ReceiveData)
                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        i = 1
                        DispMessage_Finish_Set_AwDispDigit(i)
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_VALUE
                        i = 0
                        DispMessage_Finish_Set_AwDispDigit(i)
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_NotAccept()
                        i = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_EEPROM
                        i = 0
                        DispMessage_Finish_Set_AwDispDigit(i)
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            i = 0
                        End If
                    Case Else
                        i = 0
                End Select

            Loop While i = -1
        End If

        Call Usb_DeviceClose()
        Return i
    End Function
#End Region

#Region "ボタンの制御・表示制御（操作ロック処理）"
    ''' <summary>
    ''' Locks every operation except BtnLogErase, which callers switch off separately when needed.
    ''' </summary>
    Private Sub Button_Disable()
        '本体情報取得
        BtnGetInfo.Enabled = False
        '時刻設定
        BtnSetClock.Enabled = False
        'ログデータ取得
        BtnGetLogData.Enabled = False
        '測定モード設定
        GrpMeasureMode.Enabled = False
        'AW表示桁数
        GrpAwDispDigit.Enabled = False
        '閉じる
        BtnExit.Enabled = False
        'USB設定
        BtnUSB.Enabled = False
        'バージョン情報
        BtnVersion.Enabled = False
        'ファイル管理
        BtnFileManage.Enabled = False
        '校正
        BtnCal.Enabled = False
        'セル管理
        BtnCellManage.Enabled = False
        'メーカー設定
        BtnMakerSetup.Enabled = False
    End Sub

    ''' <summary>
    ''' Same lock as Button_Disable, but it also disables BtnLogErase and leaves BtnGetLogData
    ''' enabled, so that button can work as the stop button during a download.
    ''' </summary>
    Private Sub Button_Disable_Except_Start()
        '本体情報取得
        BtnGetInfo.Enabled = False
        'ログデータ消去
        BtnLogErase.Enabled = False
        '時刻設定
        BtnSetClock.Enabled = False
        '測定モード設定
        GrpMeasureMode.Enabled = False
        'AW表示桁数
        GrpAwDispDigit.Enabled = False
        '閉じる
        BtnExit.Enabled = False
        'USB設定
        BtnUSB.Enabled = False
        'バージョン情報
        BtnVersion.Enabled = False
        'ファイル管理
        BtnFileManage.Enabled = False
        '校正
        BtnCal.Enabled = False
        'セル管理
        BtnCellManage.Enabled = False
        'メーカー設定
        BtnMakerSetup.Enabled = False
    End Sub

    ''' <summary>
    ''' Unlocks every button except BtnGetLogData, which only a grid click or a finished download
    ''' re-enables.
    ''' </summary>
    Private Sub Button_Enable()
        '本体情報取得
        BtnGetInfo.Enabled = True
        'ログデータ消去
        BtnLogErase.Enabled = True
        '時刻設定
        BtnSetClock.Enabled = True
        '測定モード設定
        GrpMeasureMode.Enabled = True
        'AW表示桁数
        GrpAwDispDigit.Enabled = True
        '閉じる
        BtnExit.Enabled = True
        'USB設定
        BtnUSB.Enabled = True
        'バージョン情報
        BtnVersion.Enabled = True
        'ファイル管理
        BtnFileManage.Enabled = True
        '校正
        BtnCal.Enabled = True
        'セル管理
        BtnCellManage.Enabled = True
        'メーカー設定
        BtnMakerSetup.Enabled = True
    End Sub
#End Region

#Region "言語設定(日本語ボタンクリック)"
    ''' <summary>
    ''' Stores and saves the new language but does not change the running culture. The culture is
    ''' applied only in New, so the message shown here is all that changes now.
    ''' </summary>
    Private Sub MnuLanguage_Japanese_Click(sender As Object, e As EventArgs) Handles MnuLanguage_Japanese.Click
        Dim LangCode As String = "ja-JP"                        '新しい言語のカルチャコードを設定
        MnuLanguage_English.Checked = False
        MnuLanguage_Japanese.Checked = True
        SetData.Language = LangCode                             '設定データを書き込む
        Call Reg_Save_Language()                                'レジストリへの保存は常に実施
        DispMessage_Info_ChangeLanguage()
    End Sub
#End Region

#Region "言語設定(英語ボタンクリック)"
    ''' <summary>
    ''' Same as the Japanese handler, with en-US; the new language also applies only after the form
    ''' is constructed again.
    ''' </summary>
    Private Sub MnuLanguage_English_Click(sender As Object, e As EventArgs) Handles MnuLanguage_English.Click
        Dim LangCode As String = "en-US"                        '新しい言語のカルチャコードを設定
        MnuLanguage_Japanese.Checked = False
        MnuLanguage_English.Checked = True
        SetData.Language = LangCode                             '設定データを書き込む
        Call Reg_Save_Language()                                'レジストリへの保存は常に実施
        DispMessage_Info_ChangeLanguage()
    End Sub
#End Region

End Class
