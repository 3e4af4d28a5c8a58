Option Strict Off
Option Explicit On

''' <summary>
''' 共通定義：列挙型、構造体、クラス、グローバル変数、共通関数
''' </summary>
Module modCommon

#Region "列挙型"
    '通信結果(0～9は本体の応答ステータス)
    Public Enum EnumCOMM_RESPONSE
        ''' <summary>
        ''' Local outcomes sit outside the device's 0 to 9 range: -1 for cancel and 10 and up for
        ''' link failures. One variable can therefore carry either kind without ambiguity, and a new
        ''' local code must also avoid 0 to 9.
        ''' </summary>
        COMM_RES_CANCEL = -1                '中止
        COMM_RES_OK = 0                     '正常
        COMM_RES_ERROR_VALUE = 1            '設定値エラー
        COMM_RES_ERROR_NOTACCEPT = 2        '受付不可
        COMM_RES_ERROR_EEPROM = 3           'EEPROMエラー
        COMM_RES_TIMEOUT = 10               'タイムアウト
        COMM_RES_IO_ERROR = 11              'I/Oエラー
        COMM_RES_ERROR_DATA = 12            'データエラー
    End Enum

    'サンプリング状態
    Public Enum EnumSampleStatus
        ''' <summary>
        ''' Members after mcSAMPLE_NONE take 1 to 4 in order, so mcSAMPLE_ERROR_STOP = 4; inserting
        ''' a member shifts every later value.
        ''' </summary>
        mcSAMPLE_NONE = 0
        mcSAMPLE_BUSY
        mcSAMPLE_STOP
        mcSAMPLE_FINISH
        mcSAMPLE_ERROR_STOP
    End Enum

    'メッセージID
    Public Enum EnumMSGID
        ''' <summary>
        ''' Implicit numbering runs from MSGID_NO_SAMPLE = 1 to MSGID_ERROR_HUMI_COEFS = 11;
        ''' reordering changes every later value.
        ''' </summary>
        MSGID_BLANK = 0
        MSGID_NO_SAMPLE
        MSGID_NO_FINISH_POINT
        MSGID_EXEC_SAMPLE
        MSGID_FINISH_SAMPLE
        MSGID_STOP_SAMPLE
        MSGID_FINISH_CAL_COEFS
        MSGID_FINISH_TEMP_COEFS
        MSGID_FINISH_HUMI_COEFS
        MSGID_ERROR_COMM
        MSGID_ERROR_TEMP_COEFS
        MSGID_ERROR_HUMI_COEFS
    End Enum

    'USBデバイス状態
    Public Enum EnumUSB_DeviceStatus
        ''' <summary>
        ''' Only the OK value (0) has a name; no non-zero status is named here.
        ''' </summary>
        USB_STATUS_OK = 0
    End Enum

    'デバイス確認結果
    Public Enum EnumDeviceCheckResult
        DEVICE_EXIST = 0
    End Enum
#End Region

#Region "構造体・クラス"
    'Aw補正係数
    Public Structure AwAdjustCoefs_t
        Dim Aw As Single
        Dim a As Single
        Dim b As Single
    End Structure

    '温度補正係数
    Public Structure TempCoefs_t
        Dim Temp As Single
        Dim a As Single
        Dim b As Single
    End Structure

    '湿度補正係数
    Public Structure HumiCoefs_t
        Dim Humi As Single
        Dim a As Single
        Dim b As Single
    End Structure

    'ログファイルヘッダー
    Public Structure LogFileData_t
        Dim MeasureDateTime As Date             '測定時刻
        Dim CellAw As Single                    '測定セルAw
        Dim CellTemp As Single                  '測定セル温度
        Dim Temp As Single                      '測定時気温
        Dim Humi As Single                      '測定時相対湿度
        Dim LogDataCount As Integer             '測定数
        Dim Quick_LineType As Integer           'ライン型式(クイック測定)
        ''' <summary>
        ''' Declared without bounds, so in a new LogFileData_t this array is Nothing until ReDim'd.
        ''' Assigning the structure copies the array reference, so two copies share the same
        ''' elements; Stability_Coefs behaves the same.
        ''' </summary>
        Dim Quick_Coefs() As AwAdjustCoefs_t    'クイック測定時の校正結果
        Dim Stability_LineType As Integer       'ライン型式(安定判定)
        Dim Stability_Coefs() As AwAdjustCoefs_t '安定判定時の校正結果
        Dim SerialNo As Long                    'シリアル番号
        Dim LogInterval As Integer              'ログインターバル
        Dim CellCoefs_Alarm As Integer
        Dim CellTemp_Min As Single
        Dim CellTemp_Max As Single
        Dim CellTemp_Error As Integer
        Dim AwDispDigit As Integer              '抵抗値表示桁数
        Dim MeasureMode As Integer              '測定設定(quick : 0, stability : 1)
        Dim JudgeTime As Integer                'ブレ幅安定判定時間
        Dim JudgeRange As Single                'ブレ幅安定判定範囲
        Dim ResponseTimeAdjValue As Single      'レスポンスタイム調整値
        Dim CellType As Integer                 'セルタイプ
    End Structure

    'ログファイル情報
    Public Structure LogFileInfo_t
        ''' <summary>
        ''' Copying a LogFileInfo_t copies the header by value, except its arrays, whose references
        ''' are shared.
        ''' </summary>
        Dim LogFileData As LogFileData_t
    End Structure

    '本体情報
    Public Structure DeviceInfo_t
        Dim Version As String
        Dim LogFileCount As Integer
        Dim MeasureMode As Integer
        Dim JudgeTime As Integer
        Dim JudgeRange As Single
        Dim Clock As String
        Dim PrevVersionFlag As Boolean
        ''' <summary>
        ''' Nothing in a fresh DeviceInfo_t until sized; LogFileCount is a separate field, and
        ''' nothing in this structure keeps the two in step.
        ''' </summary>
        Dim LogFileInfo() As LogFileInfo_t
    End Structure

    '測定データ
    Public Structure MeasureData_t
        Dim MeasureDateTime As Date
        Dim CellAw As Single
        Dim CellTemp As Single
        Dim Temp As Single
        Dim Humi As Single
    End Structure

    'オペレーター情報
    Public Structure OperatorInfo_t
        Dim OperatorRegCount As Integer
        ''' <summary>
        ''' Collection is a reference type, so it is Nothing in a new OperatorInfo_t and must be
        ''' created before use; copies of the structure share one collection.
        ''' </summary>
        Dim OperatorNames As Collection
        Dim LastOperator As String
    End Structure

    'セルデータ
    Public Structure UserCellData_t
        Dim SerialNo As Long
        Dim Quick_LineType As Integer
        ''' <summary>
        ''' As in LogFileData_t, these coefficient arrays and the StdAw arrays below start as
        ''' Nothing.
        ''' </summary>
        Dim Quick_Coefs() As AwAdjustCoefs_t
        Dim Stability_LineType As Integer
        Dim Stability_Coefs() As AwAdjustCoefs_t
        Dim Measure5MinValue As Single
        Dim MeasureTimeValue As Single
        Dim ResponseTimeAdjValue As Single
        Dim Comment As String
        Dim OperatorName As String
        Dim Quick_StdAw() As Single
        Dim Stability_StdAw() As Single
    End Structure

    'レスポンスタイム校正値
    Public Structure ResponseTimeCalValue_t
        Dim Measure5MinValue As Single
        Dim MeasureTimeValue As Single
        Dim AdjValue As Single
    End Structure

    'ユーザー設定
    Public Class ClsSetData
        ''' <summary>
        ''' Only Language has an initializer; every other field starts at zero when the object is
        ''' created.
        ''' </summary>
        Public Language As String = "ja-JP"
        Public EnglishOnly As Boolean
        Public MeasureMode As Integer
        Public JudgeTime As Integer
        Public JudgeRange As Single
        Public LogInterval As Integer
        Public ResponseTimeCal_MeasureTime As Integer
        Public ResponseTimeCal_LogInterval As Integer
        Public ResponseTimeCal_CellType As Integer
        Public Aw_LineType As Integer
        ''' <summary>
        ''' VB array bounds are upper indexes: StdAw(3) holds four values, indexes 0 to 3.
        ''' </summary>
        Public StdAw(3) As Single
        Public CalMode As Integer
        Public StabilityModeCondition As Integer
        Public SampleTime As Integer
        Public SerialNo As Long
    End Class

    'メーカー設定
    Public Class ClsMakerSetData
        Public CalCoefsAlarm_Min As Single
        Public CalCoefsAlarm_Max As Single
        Public CellTempMonitorRange As Single
        Public AwDispDigit As Integer
        Public AwAdjust_QuickMode_LineType As Integer
        ''' <summary>
        ''' Each (5) array has six elements, 0 to 5; stdTemp(6) and stdHumi(6) below hold seven
        ''' each.
        ''' </summary>
        Public AwAdjust_QuickMode_Aw(5) As Single
        Public AwAdjust_QuickMode_Adjust(5) As Single
        Public AwAdjust_StabilityMode_LineType As Integer
        Public AwAdjust_StabilityMode_Aw(5) As Single
        Public AwAdjust_StabilityMode_Adjust(5) As Single
        Public stdTemp(6) As Single
        Public Temp_LineType As Integer
        Public Temp_SampleTime As Integer
        Public stdHumi(6) As Single
        Public Humi_LineType As Integer
        Public Humi_SampleTime As Integer
    End Class
#End Region

#Region "グローバル変数"
    ''' <summary>
    ''' Both settings objects are created once and shared by every user of the module; the structure
    ''' variables below start with default values instead.
    ''' </summary>
    Public SetData As New ClsSetData                'ユーザー設定
    Public MakerSetData As New ClsMakerSetData      'メーカー設定
    Public DeviceInfo As DeviceInfo_t               '本体情報
    Public OperatorInfo As OperatorInfo_t           'オペレーター情報
    Public LogFileInfo As LogFileInfo_t             '選択中のログファイル情報
    ''' <summary>
    ''' Nothing until assigned, so Length or UBound on it fails before then.
    ''' </summary>
    Public MeasureData() As MeasureData_t           'ログデータ
    Public RetryCount As Integer                    '通信リトライ回数
    Public LogDataGetCount As Integer               'ログデータ取得件数
    Public DataSaveFolder As String                 'データ保存フォルダ
    Public SystemPassword As String                 '登録パスワード
#End Region

#Region "共通関数"
    '------------------------------------------------------------------------------------
    '   概要　　：　文字列が表示可能なASCII文字だけかを判定します
    '------------------------------------------------------------------------------------
    Public Function IsAscNum(ByVal s As String) As Boolean
        ' Accepts only characters from space (U+0020) through tilde (U+007E), inclusive; one
        ' control or non-ASCII character fails the whole string. "AB 1" passes, while "A" & vbTab
        ' fails. An empty string passes because the loop never runs.
        For Each c As Char In s
            If c < " "c Or c > "~"c Then
                Return False
            End If
        Next
        Return True
    End Function

    '------------------------------------------------------------------------------------
    '   概要　　：　Single値のIEEE-754ビット列を16進8桁の文字列にします
    '------------------------------------------------------------------------------------
    Public Function GetHexString(ByVal v As Single) As String
        ' GetBytes and ToInt32 use the same byte order, so the round trip yields the float's exact
        ' bit pattern as an Int32. X8 pads to eight digits and prints negatives as two's
        ' complement, e.g. 1.0F gives 3F800000 and -2.5F gives C0200000.
        Return BitConverter.ToInt32(BitConverter.GetBytes(v), 0).ToString("X8")
    End Function

    '------------------------------------------------------------------------------------
    '   概要　　：　STXからETXまでの全文字の排他的論理和を16進2桁の文字列にします
    '------------------------------------------------------------------------------------
    Public Function CalcBcc(ByVal s As String) As String
        ' Starting from 0 means an empty string gives "00".
        Dim bcc As Integer = 0
        For Each c As Char In s
            ' Only the low byte of each UTF-16 code is used, and every character passed in is
            ' included; the caller chooses the span. Example: "AB" gives &H41 Xor &H42 = &H03,
            ' returned as "03".
            bcc = bcc Xor (AscW(c) And &HFF)
        Next
        ' The value never exceeds &HFF, so X2 always yields exactly two uppercase digits.
        Return bcc.ToString("X2")
    End Function
#End Region

End Module
