' Drives a USB instrument through a short text command protocol over the FTD2XX driver.
' Comm_DeviceCheck opens and configures the device, and each Comm_ function then pairs one Send_
' builder with one call to GetReceiveData. A Send_ function formats a command such as "RLF:007"
' and hands it to SendCommand, which empties the receive buffers and writes the framed text to
' Usb. GetReceiveData then polls Usb.Receive and feeds each chunk to CommReceive until one of
' three things happens: a complete STX-to-EOT frame is cut into ReceiveBuff, the timeout timer
' fires, or CommCancelFlag is raised. Most wrappers read the character right after STX as the
' numeric EnumCOMM_RESPONSE result, while the temperature and RH wrappers return GetReceiveData's
' status directly. The buffers and flags are module-level state shared by every exchange, and each
' new SendCommand clears whatever a previous exchange left in them.
Option Strict Off
Option Explicit On

Imports AWS_DSP.FTD2XX

Module Comm

    '*** 受信ステータス変数 ***
    Private ReceiveData As String
    ''' <summary>
    ''' ReceiveBuff holds one complete reply frame, from its STX through its EOT inclusive, once
    ''' CommReceive has found one. ReceiveData, declared just above, is the working buffer of chunks
    ''' that have not yet formed a frame. GetReceiveData's wait loop ends as soon as ReceiveBuff is
    ''' non-empty, and it empties ReceiveBuff again after copying it out on the timeout and success
    ''' paths.
    ''' </summary>
    Private ReceiveBuff As String
    ''' <summary>
    ''' Gathers every chunk received since the last SendCommand, including bytes before the STX and
    ''' after the EOT. Unlike ReceiveData, it is not emptied when a frame is cut out, so it keeps
    ''' the raw stream of the current exchange.
    ''' </summary>
    Private AllReceiveData As String
    ''' <summary>
    ''' Set by Comm_DeviceCheck from Usb_GetDeviceCount. A value of zero stops the check before any
    ''' open is attempted.
    ''' </summary>
    Private myUsbDeviceCount As Integer 'USBデバイスの接続数

    Public CommPortErrFlag As Boolean
    Public CommErrorFlag As Boolean
    ''' <summary>
    ''' Cleared by StartCommTimeoutTimer every time the timer is armed or re-armed. GetReceiveData's
    ''' loop stops once this becomes True. Because it is Public, it can be raised from outside the
    ''' module while Application.DoEvents lets other events run during the wait.
    ''' </summary>
    Public CommTimeoutFlag As Boolean
    ''' <summary>
    ''' Reset to False at the start of every GetReceiveData, so a cancel requested before that call
    ''' is discarded. Raising it during the wait makes the call return COMM_RES_CANCEL with an empty
    ''' rdt.
    ''' </summary>
    Public CommCancelFlag As Boolean

    '===================================================================================================
    ' 機能　　：USB 通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_DeviceCheck() As FT_RESULT_t

        ' Each failure returns early with its own message, so a non-OK result tells the caller
        ' which stage stopped. FT_IO_ERROR means no device was counted; otherwise the value is the
        ' driver's status from either the open or the configuration step.
        Dim ret As FT_RESULT_t

        ' USB デバイス数の取得
        myUsbDeviceCount = Usb_GetDeviceCount()

        '接続数が0ならメッセージ表示して戻る
        If (myUsbDeviceCount = 0) Then

            ' An empty device list shows the same message as a failed open below. The returned
            ' code is fixed at FT_IO_ERROR here instead of coming from the driver.
            Call DispMessage_Error_UsbDeviceNone()
            Return FT_RESULT_t.FT_IO_ERROR

        End If

        'USBデバイスOpen
        ret = Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, "COMM-01")

        ' A failed open returns the driver's own status unchanged after showing the no-device
        ' message, so the caller can tell it apart from the zero-device case only by the code.
        If (ret <> FT_RESULT_t.FT_OK) Then
            Call DispMessage_Error_UsbDeviceNone()
            Return ret
        End If

        'USB通信設定
        ret = Usb_SetConfig(enumUSB_CONFIG_BAUDRATE.BAUD_115200, enumUSB_CONFIG_PARITY.PARITY_NONE, enumUSB_CONFIG_DATA_BITS.DATA_8, enumUSB_CONFIG_STOP_BITS.STOP_1)

        ' The line is set to 115200 baud, no parity, 8 data bits and 1 stop bit. A failure at this
        ' stage is shown as no response rather than as a missing device.
        If (ret <> FT_RESULT_t.FT_OK) Then
            Call DispMessage_Error_NoResponse()
            Return ret
        End If

        ' Reaching this line means both the open and the configuration returned FT_OK, so the
        ' value returned is FT_OK.
        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：識別番号取得通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RID(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends RID and waits with a timeout of 500 for the reply. On a good reply, the result
        ' code is the character at index 1 of rdt, directly after the STX that starts every frame,
        ' converted with CInt. For a frame made of STX, "0", payload and EOT, the code is 0. A
        ' frame whose second character is not a digit makes CInt throw instead of returning.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RID())
            Case FT_RESULT_t.FT_OK
                ' GetReceiveData's status is matched against FT_OK. Every other status, including
                ' COMM_RES_CANCEL and COMM_RES_IO_ERROR, falls to Case Else and is reported to the
                ' caller as COMM_RES_TIMEOUT.
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ' rdt keeps the whole frame, STX and EOT included, so the caller parses
                        ' the payload out of the same string that supplied the code.
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            ' Only an FT_IO_ERROR from sending is passed on as an I/O error. Every other non-OK
            ' send status is reported as a timeout by the Case Else below.
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：指定ファイル取得通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RLF(ByVal Index As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Follows the same send-then-wait pattern as Comm_RID. Index is forwarded to Send_RLF,
        ' where it becomes a zero-padded field of at least three digits, so 5 is sent as
        ' "RLF:005".
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RLF(Index))

            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select

            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR

            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT

        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ログファイル最終取得ＮＯ通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_ELF(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Uses the longest wait in the module, 10000, which is twenty times the 500 most commands
        ' use. GetReceiveData restarts the timer on every chunk, so this value bounds the silence
        ' between chunks, not the length of the whole reply.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_ELF())
            Case FT_RESULT_t.FT_OK
                ' The result code is still taken from the character after STX, so the caller gets
                ' both the code and the full frame in rdt.
                Select Case GetReceiveData(rdt, 10000)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ログデータ要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RLG(ByVal LogFileNo As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' LogFileNo goes out as a three-digit zero-padded field, so 12 becomes "RLG:012". The wait
        ' between chunks is 3000. While the reply streams in, CommReceive updates LogDataGetCount
        ' with the number of whole 20-character records received so far.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RLG(LogFileNo))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 3000)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：内部CPUデータ要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RCL(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RCL:" and reads the result code from the second character of the reply
        ' frame, with the usual 500 wait.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RCL())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：内部CPUフラッシュROM書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WCL(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Waits 10000 between chunks, the same as Comm_ELF. The command itself carries the PC's
        ' local time as a 14-digit timestamp built in Send_WCL.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCL())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 10000)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数初期化
    ' 引数　　：mode - 0:開始 1:標準器a,b係数 2:標準器c,d係数 3:ユーザー係数
    ' 　　　　：rdt - 戻り値
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_ACI(ByVal mode As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' mode is forwarded as plain decimal text. When DeviceInfo.PrevVersionFlag is set,
        ' Send_ACI sends it under the command name HCI instead of ACI. The reply handling does not
        ' change.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_ACI(mode))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数送信
    ' 引数　　：mode - 0:標準器a,b係数 1:標準器c,d係数 2:ユーザー係数
    ' 　　　　：rdt - 戻り値
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RMA(ByVal mode As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' mode is forwarded as plain decimal text. When DeviceInfo.PrevVersionFlag is set,
        ' Send_RMA sends it under the name RMH, otherwise under RMA.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RMA(mode))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WAC(ByVal setdt As ClsSetData, _
                             ByVal coefs() As AwAdjustCoefs_t, _
                             ByRef comment As String, _
                             ByRef name As String, _
                             ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Runs four separate exchanges in a fixed order, WAC0, WAC1, WAC2 and WAC3, each with its
        ' own 500 wait, and returns at the first result that is not COMM_RES_OK. On an early
        ' return, rdt holds the reply of the step that failed and the later steps are never sent,
        ' so the device may have received only part of the sequence. comment and name are ByRef
        ' but are only read.
        Dim ret As EnumCOMM_RESPONSE

        ' 開始
        ret = Comm_WAC0(setdt, rdt)
        ' Step 0 carries only the serial number. Any non-OK result, including a non-zero code from
        ' the device, stops the sequence here.
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' 標準器a,b係数
        ret = Comm_WAC1(setdt, coefs, rdt)
        ' Step 1 carries the calibration mode, the line type and two coefficient sets.
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' コメント・作業者名
        ret = Comm_WAC2(comment, name, rdt)
        ' Step 2 carries the comment and the operator name.
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' ユーザ係数
        ret = Comm_WAC3(setdt, rdt)
        ' Step 3 carries the calibration mode and the three standard Aw values.
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If

        ' All four steps returned COMM_RES_OK, so the value returned here is COMM_RES_OK.
        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み通信コマンド(標準器係数初期化)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WAC0(ByVal setdt As ClsSetData, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' First step of Comm_WAC. Send_WAC0 puts the step digit 0 and the six-digit serial number
        ' after the command name.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case Send_WAC0(setdt)
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み通信コマンド(標準器a,b係数)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WAC1(ByVal setdt As ClsSetData, ByVal coefs() As AwAdjustCoefs_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Second step. coefs(1) and coefs(2) are sent and coefs(0) is not, so the array passed in
        ' needs at least three elements.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case Send_WAC1(setdt, coefs)
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み通信コマンド(コメント・作業者名)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WAC2(ByVal comment As String, ByVal name As String, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Third step. The comment and name are each right-padded to 16 characters in Send_WAC2 but
        ' never shortened.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case Send_WAC2(comment, name)
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み通信コマンド(ユーザー係数)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WAC3(ByVal setdt As ClsSetData, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Fourth step. setdt.StdAw(1) to StdAw(3) are each scaled by 1000 in Send_WAC3 before
        ' sending.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case Send_WAC3(setdt)
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度係数初期化・送信通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_OCT(ByVal mode As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Unlike the Select-based wrappers, the send status is compared with COMM_RES_OK. When
        ' they are equal, the value returned is GetReceiveData's own status, and the response-code
        ' character in rdt is never read, so callers must inspect the raw frame themselves. When
        ' they differ, the send status itself is returned and rdt is left untouched.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_OCT(mode)

        ' When this test fails, rdt keeps whatever value the caller passed in, because nothing
        ' below assigns it.
        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ' COMM_RES_OK from here only means a complete frame arrived before the timeout or a
            ' cancel. It says nothing about the code inside that frame.
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度係数初期化通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_TCI(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Same pattern as Comm_OCT: the bare command "TCI:" is sent, and GetReceiveData's status
        ' is returned unparsed.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_TCI()

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度係数送信通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RMT(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Same pattern as Comm_OCT, for the bare command "RMT:".
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_RMT()

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度係数要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RTC(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Same pattern as Comm_OCT, for the bare command "RTC:". Any coefficient data in the reply
        ' stays in rdt for the caller to decode.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_RTC()

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度係数書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WTC(ByVal type As Integer, ByVal t_coefs() As TempCoefs_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' type and entries 1 to 5 of t_coefs are written by Send_WTC. GetReceiveData's status is
        ' returned directly, as in Comm_OCT.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_WTC(type, t_coefs)

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数初期化・送信通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_OCH(ByVal mode As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Same pattern as Comm_OCT, with mode appended to "OCH:" as plain text.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_OCH(mode)

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数初期化通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_HCI(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Send_HCI sends a bare "HCI:" with no field, whereas Send_ACI under PrevVersionFlag sends
        ' "HCI:" followed by a mode digit. Both go out under the same name.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_HCI()

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数送信通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RMH(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RMH:". Send_RMA under PrevVersionFlag uses the same name, but always with
        ' a mode field appended.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_RMH()

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RHC(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Same pattern as Comm_OCT, for the bare command "RHC:".
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_RHC()

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WHC(ByVal type As Integer, ByVal h_coefs() As HumiCoefs_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' type and entries 1 to 5 of h_coefs are written by Send_WHC. The name WHC is also the one
        ' Send_WAC0 to WAC3 use when PrevVersionFlag is set, but those send a step digit instead
        ' of a type.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        ret = Send_WHC(type, h_coefs)

        If (ret) = EnumCOMM_RESPONSE.COMM_RES_OK Then
            ret = GetReceiveData(rdt, 500)
        End If

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：基本測定モード設定通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WMM(ByVal mode As Integer, ByVal time As Integer, ByVal range As Single, ByVal interval As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Send_WMM scales and zero-pads all four values. range is multiplied by 10000, so 0.5 goes
        ' out as 05000. The result code comes from the second character of the reply.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WMM(mode, time, range, interval))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：校正条件書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WCA(ByVal min As Single, ByVal max As Single, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' min and max are sent in thousandths, so 0.25 and 0.95 become "WCA:0250,0950".
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCA(min, max))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：レンジ設定通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WCT(ByVal range As Single, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' range is sent in tenths, so 12.5 becomes "WCT:0125".
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCT(range))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RNA(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RNA:" and returns the code found after STX in the reply.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RNA())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WNA(ByVal type As Integer, ByVal coefs() As AwAdjustCoefs_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends five coefficient sets, from index 0 to index 4. This differs from the a,b commands
        ' such as Send_WAC1, which start at index 1 and send two sets.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WNA(type, coefs))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RTA(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RTA:" and returns the code found after STX in the reply.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RTA())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WTA(ByVal type As Single, ByVal coefs() As AwAdjustCoefs_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' type arrives as a Single and is rounded by CInt to an Integer before it reaches
        ' Send_WTA. CInt uses banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WTA(CInt(type), coefs))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：校正データ読み込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RCS(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RCS:". The calibration data comes back in rdt together with the result
        ' code.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RCS())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：基本測定モード設定確認通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RMM(ByVal mode As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' mode is appended to "RMM:" as plain decimal text.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RMM(mode))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ読み込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RCD(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RCD:". The frame in rdt carries both the code and the measurement data.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RCD())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WCD(ByVal celldata As UserCellData_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Runs five exchanges, WCD0 to WCD4, in order, each with a 500 wait, and stops at the
        ' first result that is not COMM_RES_OK. On an early return, rdt holds the failing step's
        ' reply and no later step is sent.
        Dim ret As EnumCOMM_RESPONSE

        ' Step 0 carries only the cell's serial number.
        ret = Comm_WCD0(celldata, rdt)
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' Step 1 carries the quick check line type and its two coefficient sets.
        ret = Comm_WCD1(celldata, rdt)
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' Step 2 carries the stability check line type and its two coefficient sets.
        ret = Comm_WCD2(celldata, rdt)
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' Step 3 carries the scaled measurement and adjustment values plus the comment and
        ' operator name.
        ret = Comm_WCD3(celldata, rdt)
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If
        ' Step 4 carries the six standard Aw values.
        ret = Comm_WCD4(celldata, rdt)
        If ret <> EnumCOMM_RESPONSE.COMM_RES_OK Then
            Return ret
        End If

        ' Every step returned COMM_RES_OK, so the value returned here is COMM_RES_OK.
        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み通信コマンド(測定開始)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WCD0(ByVal celldata As UserCellData_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Step 0 of Comm_WCD. The serial number is zero-padded to six digits by Send_WCD0.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCD0(celldata))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み通信コマンド(クイック係数確認)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WCD1(ByVal celldata As UserCellData_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Step 1 of Comm_WCD. Quick_Coefs(0) and Quick_Coefs(1) are sent, because Send_WCD1 shifts
        ' its 1-to-2 counter down by one.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCD1(celldata))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み通信コマンド(安定性係数確認)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WCD2(ByVal celldata As UserCellData_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Step 2 of Comm_WCD. Stability_Coefs(0) and Stability_Coefs(1) are sent, with the same
        ' index shift as step 1.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCD2(celldata))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み通信コマンド(応答時間校正値)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WCD3(ByVal celldata As UserCellData_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Step 3 of Comm_WCD. The three values are scaled by 1000 in Send_WCD3, and a negative
        ' adjustment keeps its sign.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCD3(celldata))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み通信コマンド(標準器値)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function Comm_WCD4(ByVal celldata As UserCellData_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Step 4 of Comm_WCD. Quick_StdAw(1) to (3) are sent, then Stability_StdAw(1) to (3), all
        ' in thousandths.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WCD4(celldata))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：応答時間校正値設定通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WRA(ByVal value As ResponseTimeCalValue_t, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Send_WRA sends the three fields of value in thousandths. The third field is the only one
        ' written with a signed format.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WRA(value))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：補正桁数設定要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_RAF(ByRef rdt As String) As EnumCOMM_RESPONSE

        ' Sends a bare "RAF:" and returns the code found after STX in the reply.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_RAF())
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：補正桁数書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_WAF(ByVal digit As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE

        ' digit is appended to "WAF:" as unpadded decimal text.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_WAF(digit))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：校正水晶発振器指定値要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Comm_SCI(ByVal q_span As Boolean, _
                             ByVal s_span As Boolean, _
                             ByVal adj As Boolean, _
                             ByRef rdt As String) As EnumCOMM_RESPONSE

        ' The three Boolean arguments each become a 0 or 1 field in Send_SCI, in the order q_span,
        ' s_span, adj.
        Dim ret As EnumCOMM_RESPONSE

        'コマンド送信
        Select Case (Send_SCI(q_span, s_span, adj))
            Case FT_RESULT_t.FT_OK
                Select Case GetReceiveData(rdt, 500)
                    Case FT_RESULT_t.FT_OK
                        ret = CInt(rdt.Substring(1, 1))
                    Case Else
                        ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                End Select
            Case FT_RESULT_t.FT_IO_ERROR
                ret = EnumCOMM_RESPONSE.COMM_RES_IO_ERROR
            Case Else
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
        End Select

        Return ret

    End Function


    ' #################################### COMM DEVICE DIRECT COMMAND ###################################

    '===================================================================================================
    ' 機能　　：識別番号取得命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RID() As EnumCOMM_RESPONSE

        ' Commands with no argument still end in a colon. SendCommand adds the framing around this
        ' text.
        Dim cmd As String = "RID:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：指定ファイル取得命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RLF(ByVal No As Integer) As Integer

        ' ToString("000") pads to at least three digits, so 7 gives "RLF:007". A value of 1234
        ' stays "RLF:1234", because the padding never truncates.
        Dim cmd As String = String.Format("RLF:{0}", No.ToString("000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ログファイル最終取得ＮＯ通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_ELF() As Integer

        ' Takes no argument, so the text sent before framing is only the name and its colon.
        Dim cmd As String = "ELF:"

        Return SendCommand(cmd)

    End Function


    '===================================================================================================
    ' 機能　　：ログデータ要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RLG(ByVal No As Integer) As Integer

        ' Uses the same three-digit zero padding as Send_RLF, so 42 becomes "RLG:042".
        Dim cmd As String = String.Format("RLG:{0}", No.ToString("000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：内部CPUデータ要求通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RCL() As Integer

        ' Takes no argument, so only the name and its colon are framed and sent.
        Dim cmd As String = "RCL:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：内部CPUフラッシュROM書き込み通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCL() As Integer

        ' The timestamp is local time from Now, written as 14 digits: a four-digit year, then
        ' month, day, hour on a 24-hour clock, minute and second, two digits each.
        Dim cmd As String = String.Format("WCL:{0}", Now.ToString("yyyyMMddHHmmss"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数初期化
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_ACI(ByVal mode As Integer) As Integer

        Dim cmd As String

        ' DeviceInfo.PrevVersionFlag switches the command name to HCI, the same name Send_HCI
        ' uses. The mode field is appended in both branches.
        If DeviceInfo.PrevVersionFlag Then
            cmd = String.Format("HCI:{0}", mode.ToString())
        Else
            cmd = String.Format("ACI:{0}", mode.ToString())
        End If

        ' The value returned is Usb.SendStatus, passed through SendCommand. Reading the reply is
        ' left to the Comm_ caller.
        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数送信
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RMA(ByVal mode As Integer) As Integer

        Dim cmd As String

        ' With PrevVersionFlag set, the name RMH is sent, which Send_RMH also uses. Otherwise the
        ' name is RMA, and mode follows the colon in both cases.
        If DeviceInfo.PrevVersionFlag Then
            cmd = String.Format("RMH:{0}", mode.ToString())
        Else
            cmd = String.Format("RMA:{0}", mode.ToString())
        End If

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WAC(ByVal mode As Integer, _
                             ByVal line_type As Integer, _
                             ByVal coefs() As AwAdjustCoefs_t, _
                             ByVal serial As Decimal, _
                             ByVal comment As String, _
                             ByVal name As String) As Integer

        ' Builds one WAC command, or WHC under PrevVersionFlag, that holds mode, a six-digit
        ' serial, the line type, two coefficient sets, the comment and the name, all in a single
        ' frame.
        Dim cmd As String
        Dim AwValue As Integer
        Dim aValue As Single
        Dim bValue As Single

        'コマンドの作成
        If DeviceInfo.PrevVersionFlag Then
            ' The colon ends the name, and the first field follows it directly with no comma.
            cmd = "WHC:"
        Else
            cmd = "WAC:"
        End If

        ' serial.ToString("000000") zero-pads the Decimal, so 1234 gives 001234. The line type is
        ' written without padding.
        cmd = cmd + String.Format("{0},{1},{2}", _
                                  mode.ToString(), _
                                  serial.ToString("000000"), _
                                  line_type.ToString())

        ' Only entries 1 and 2 of coefs are sent, so coefs must have at least three elements.
        ' Entry 0 is ignored.
        For i As Integer = 1 To 2
            ' Aw is sent in thousandths. With Option Strict Off, the Single product is converted
            ' to Integer by rounding to the nearest whole number, so Aw 0.7534 becomes 753 and
            ' goes out as "0753". The a and b values are passed through GetHexString unchanged.
            AwValue = coefs(i).Aw * 1000
            aValue = coefs(i).a
            bValue = coefs(i).b
            cmd = cmd + String.Format(",{0},{1},{2}", _
                                      AwValue.ToString("0000"), _
                                      GetHexString(aValue), _
                                      GetHexString(bValue))
        Next i

        ' PadRight(16) fills short text with spaces, so "ABC" becomes ABC followed by 13 spaces.
        ' Longer text is left intact, so the field can exceed 16 characters. A comment or name of
        ' Nothing throws before anything is sent.
        cmd = cmd + String.Format(",{0},{1}", _
                                  comment.PadRight(16), _
                                  name.PadRight(16))

        ' The frame is written in one SendCommand, so its status reflects the whole combined
        ' command.
        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み命令コマンド(標準器係数初期化)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WAC0(ByVal setdt As ClsSetData) As Integer

        ' Step 0 of the split WAC sequence. It carries only the serial number.
        Dim cmd As String

        'コマンドの作成
        If DeviceInfo.PrevVersionFlag Then
            ' The step digit follows the colon directly, so serial 1234 gives "WAC:0,001234".
            cmd = "WHC:0"
        Else
            cmd = "WAC:0"
        End If

        ' SerialNo is formatted with "000000", so values below six digits gain leading zeros and
        ' larger ones are kept whole.
        cmd = cmd + String.Format(",{0}", _
                                  setdt.SerialNo.ToString("000000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み命令コマンド(標準器a,b係数)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WAC1(ByVal setdt As ClsSetData, ByVal coefs() As AwAdjustCoefs_t) As Integer

        ' Step 1 of the split sequence, built from the same per-set formatting as Send_WAC.
        Dim cmd As String
        Dim AwValue As Integer
        Dim aValue As Single
        Dim bValue As Single

        'コマンドの作成
        If DeviceInfo.PrevVersionFlag Then
            cmd = "WHC:1"
        Else
            cmd = "WAC:1"
        End If

        ' CalMode and Aw_LineType are written with plain ToString, without padding.
        cmd = cmd + String.Format(",{0},{1}", _
                                  setdt.CalMode.ToString(), _
                                  setdt.Aw_LineType.ToString())

        ' coefs(1) and coefs(2) are read here, unlike Send_WCD1, which reads Quick_Coefs(0) and
        ' (1).
        For i As Integer = 1 To 2
            ' Aw is sent in thousandths and rounded, so 0.25 becomes 250 and is sent as 0250.
            AwValue = coefs(i).Aw * 1000
            aValue = coefs(i).a
            bValue = coefs(i).b
            cmd = cmd + String.Format(",{0},{1},{2}", _
                                      AwValue.ToString("0000"), _
                                      GetHexString(aValue), _
                                      GetHexString(bValue))
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み命令コマンド(コメント・作業者名)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WAC2(ByVal comment As String, ByVal name As String) As Integer

        ' Step 2 of the split sequence, carrying only the comment and the operator name.
        Dim cmd As String

        'コマンドの作成
        If DeviceInfo.PrevVersionFlag Then
            cmd = "WHC:2"
        Else
            cmd = "WAC:2"
        End If

        ' Produces "WAC:2," followed by the comment and the name, each space-padded to at least 16
        ' characters. A Nothing argument throws here.
        cmd = cmd + String.Format(",{0},{1}", _
                                  comment.PadRight(16), _
                                  name.PadRight(16))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＡＤＣ(Aw)係数書き込み命令コマンド(ユーザー係数)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WAC3(ByVal setdt As ClsSetData) As Integer

        ' Step 3 of the split sequence. It sends the calibration mode followed by three standard
        ' Aw values.
        Dim i As Integer
        Dim cmd As String
        ' Dim AwIntValue(3) creates indexes 0 to 3. Only 1 to 3 are used, matching StdAw(1) to
        ' StdAw(3).
        Dim AwIntValue(3) As Integer

        'コマンドの作成
        If DeviceInfo.PrevVersionFlag Then
            cmd = "WHC:3"
        Else
            cmd = "WAC:3"
        End If

        'Aw
        For i = 1 To 3
            ' Each value is scaled and rounded, so StdAw 0.328 becomes 328 and is sent as 0328.
            AwIntValue(i) = setdt.StdAw(i) * 1000
        Next i

        ' Four fields follow the step digit: CalMode without padding, then the three four-digit Aw
        ' values.
        cmd = cmd + String.Format(",{0},{1},{2},{3}", _
                                  setdt.CalMode.ToString(), _
                                  AwIntValue(1).ToString("0000"), _
                                  AwIntValue(2).ToString("0000"), _
                                  AwIntValue(3).ToString("0000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度係数初期化・送信命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_OCT(ByVal mode As Integer) As Integer

        ' mode is appended without padding, so mode 1 gives "OCT:1".
        Dim cmd As String

        cmd = String.Format("OCT:{0}", mode.ToString())

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度係数初期化命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_TCI() As Integer

        Dim cmd As String

        ' Bare command with no field after the colon.
        cmd = "TCI:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度係数送信命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RMT() As Integer

        Dim cmd As String

        ' Bare command with no field after the colon.
        cmd = "RMT:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度係数要求命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RTC() As Integer

        Dim cmd As String

        ' Bare command with no field after the colon.
        cmd = "RTC:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度係数書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WTC(ByVal type As Integer, ByVal t_coefs() As TempCoefs_t) As Integer

        ' Writes the type followed by five temperature coefficient sets, each made of a scaled
        ' temperature and the a and b values from GetHexString.
        Dim cmd As String
        Dim TempValue As Integer

        cmd = "WTC:"

        ' type follows the colon directly with no separator. Each of the five sets then adds three
        ' comma-separated fields.
        cmd = cmd + type.ToString()

        ' Entries 1 to 5 are sent, so t_coefs needs at least six elements. Index 0 is not sent.
        For i As Integer = 1 To 5
            ' Temperatures are sent in tenths, so 25.3 becomes 253 and is sent as 0253. A negative
            ' value such as -5.0 becomes -50 and formats as -0050, one character longer than a
            ' positive field.
            TempValue = t_coefs(i).Temp * 10
            cmd = cmd + "," + TempValue.ToString("0000")
            cmd = cmd + "," + GetHexString(t_coefs(i).a)
            cmd = cmd + "," + GetHexString(t_coefs(i).b)
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数初期化・送信命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_OCH(ByVal mode As Integer) As Integer

        ' mode is appended without padding, so mode 2 gives "OCH:2".
        Dim cmd As String

        cmd = String.Format("OCH:{0}", mode.ToString())

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数初期化命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_HCI() As Integer

        Dim cmd As String

        ' Bare command with no field. Send_ACI can also send this name under PrevVersionFlag, but
        ' always with a mode field.
        cmd = "HCI:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数送信命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RMH() As Integer

        Dim cmd As String

        ' Bare command with no field. Send_RMA can also send this name under PrevVersionFlag, but
        ' always with a mode field.
        cmd = "RMH:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数要求命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RHC() As Integer

        Dim cmd As String

        ' Bare command with no field after the colon.
        cmd = "RHC:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：ＲＨ(Hw)係数書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WHC(ByVal type As Integer, ByVal h_coefs() As HumiCoefs_t) As Integer

        ' Writes the type followed by five humidity coefficient sets, laid out the same way as
        ' Send_WTC.
        Dim cmd As String
        Dim HwValue As Integer

        cmd = "WHC:"

        ' type follows the colon directly, and the sets come after it, each preceded by a comma.
        cmd = cmd + type.ToString()

        ' Entries 1 to 5 are sent, so h_coefs needs at least six elements.
        For i As Integer = 1 To 5
            ' Humidity is sent in tenths, so 75.5 becomes 755 and is sent as 0755.
            HwValue = h_coefs(i).Humi * 10
            cmd = cmd + "," + HwValue.ToString("0000")
            cmd = cmd + "," + GetHexString(h_coefs(i).a)
            cmd = cmd + "," + GetHexString(h_coefs(i).b)
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：基本測定モード設定命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WMM(ByVal mode As Integer, ByVal time As Integer, ByVal range As Single, ByVal interval As Integer) As Integer

        ' Builds the measurement-mode command from four scaled and padded fields.
        Dim cmd As String
        Dim rgn As Integer

        ' range is scaled by 10000, so 0.5 gives 5000, which is written as 05000 in the five-digit
        ' field.
        rgn = range * 10000
        ' mode uses "0", while time and interval use three digits. Mode 1, time 30, range 0.5 and
        ' interval 10 therefore give "WMM:1,030,05000,010".
        cmd = String.Format("WMM:{0},{1},{2},{3}", _
                            mode.ToString("0"), _
                            time.ToString("000"), _
                            rgn.ToString("00000"), _
                            interval.ToString("000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：校正条件書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCA(ByVal min As Single, ByVal max As Single) As Integer

        ' Builds the calibration-range command from two values scaled to thousandths.
        Dim cmd As String
        Dim nMin As Integer
        Dim nMax As Integer

        ' 0.25 and 0.95 become 250 and 950, which gives "WCA:0250,0950". A value of 10 or more
        ' produces five digits, because the padding only sets a minimum width.
        nMin = min * 1000
        nMax = max * 1000
        cmd = String.Format("WCA:{0},{1}", nMin.ToString("0000"), nMax.ToString("0000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：レンジ設定通信コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCT(ByVal range As Single) As Integer

        ' Builds the range command from one value scaled to tenths.
        Dim cmd As String
        Dim rgn As Integer

        ' range 12.5 gives 125, which is sent as "WCT:0125".
        rgn = range * 10
        cmd = String.Format("WCT:{0}", rgn.ToString("0000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数要求命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RNA() As Integer

        ' Bare command with no field after the colon.
        Dim cmd As String

        cmd = "RNA:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WNA(ByVal type As Integer, ByVal coefs() As AwAdjustCoefs_t) As Integer

        ' Writes the type and five Aw coefficient sets taken from a zero-based range of the array.
        Dim cmd As String
        Dim AwValue As Integer

        ' type is placed straight after the colon, and each set follows with a leading comma.
        cmd = String.Format("WNA:{0}", type.ToString())

        ' coefs(0) to coefs(4) are sent, so at least five elements are needed.
        For i As Integer = 0 To 4
            ' Aw is sent in thousandths, so 0.9 becomes 900 and is sent as 0900.
            AwValue = coefs(i).Aw * 1000
            cmd = cmd + "," + AwValue.ToString("0000")
            cmd = cmd + "," + GetHexString(coefs(i).a)
            cmd = cmd + "," + GetHexString(coefs(i).b)
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数要求命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RTA() As Integer

        Dim cmd As String

        cmd = "RTA:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：温度(Aw)係数書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WTA(ByVal type As Integer, ByVal coefs() As AwAdjustCoefs_t) As Integer

        ' Same layout as Send_WNA, but under the name WTA. The type has already been rounded from
        ' a Single by Comm_WTA.
        Dim cmd As String
        Dim AwValue As Integer

        cmd = "WTA:"

        ' type follows the colon directly, with no comma.
        cmd = cmd + type.ToString()

        ' coefs(0) to coefs(4) are sent, five sets of Aw, a and b.
        For i As Integer = 0 To 4
            AwValue = coefs(i).Aw * 1000
            cmd = cmd + "," + AwValue.ToString("0000")
            cmd = cmd + "," + GetHexString(coefs(i).a)
            cmd = cmd + "," + GetHexString(coefs(i).b)
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：校正データ読み込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RCS() As Integer

        ' Bare command with no field after the colon.
        Dim cmd As String

        cmd = "RCS:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：基本測定モード設定確認命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RMM(ByVal mode As Integer) As Integer

        ' mode is appended without padding.
        Dim cmd As String

        cmd = String.Format("RMM:{0}", mode.ToString())

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：測定データ読み込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RCD() As Integer

        ' Bare command with no field after the colon.
        Dim cmd As String

        cmd = "RCD:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み命令コマンド(測定開始)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCD0(ByVal celldata As UserCellData_t) As Integer

        ' WCD step 0 carries only the serial number, zero-padded to six digits, so 42 gives
        ' "WCD:0,000042".
        Dim cmd As String

        'コマンドの作成
        cmd = String.Format("WCD:0,{0}", _
                            celldata.SerialNo.ToString("000000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み命令コマンド(クイック係数確認)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCD1(ByVal celldata As UserCellData_t) As Integer

        ' Builds WCD step 1 from the quick check data held in celldata.
        Dim cmd As String
        Dim AwValue As Integer
        Dim aValue As Single
        Dim bValue As Single

        'コマンドの作成
        cmd = "WCD:1"

        ' Quick_LineType is written without padding, as the first field after the step digit.
        cmd = cmd + String.Format(",{0}", _
                                  celldata.Quick_LineType.ToString())

        ' i runs from 1 to 2, but the array is read at i - 1, so Quick_Coefs(0) and Quick_Coefs(1)
        ' are sent.
        For i As Integer = 1 To 2
            ' Aw is sent in thousandths and rounded, then written as four digits. a and b go
            ' through GetHexString.
            AwValue = celldata.Quick_Coefs(i - 1).Aw * 1000
            aValue = celldata.Quick_Coefs(i - 1).a
            bValue = celldata.Quick_Coefs(i - 1).b
            cmd = cmd + String.Format(",{0},{1},{2}", _
                                      AwValue.ToString("0000"), _
                                      GetHexString(aValue), _
                                      GetHexString(bValue))
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み命令コマンド(安定性係数確認)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCD2(ByVal celldata As UserCellData_t) As Integer

        ' Builds WCD step 2. It has the same layout as step 1 but draws on the stability fields.
        Dim cmd As String
        Dim AwValue As Integer
        Dim aValue As Single
        Dim bValue As Single

        'コマンドの作成
        cmd = "WCD:2"

        ' Stability_LineType is written without padding.
        cmd = cmd + String.Format(",{0}", _
                                  celldata.Stability_LineType.ToString())

        ' Stability_Coefs(0) and Stability_Coefs(1) are read through the same i - 1 shift used in
        ' Send_WCD1.
        For i As Integer = 1 To 2
            AwValue = celldata.Stability_Coefs(i - 1).Aw * 1000
            aValue = celldata.Stability_Coefs(i - 1).a
            bValue = celldata.Stability_Coefs(i - 1).b
            cmd = cmd + String.Format(",{0},{1},{2}", _
                                      AwValue.ToString("0000"), _
                                      GetHexString(aValue), _
                                      GetHexString(bValue))
        Next i

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み命令コマンド(応答時間校正値)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCD3(ByVal celldata As UserCellData_t) As Integer

        ' Builds WCD step 3 from three scaled values and two padded text fields.
        Dim cmd As String
        Dim Measure5MinValue As Integer
        Dim MeasureTimeValue As Integer
        Dim ResponseTimeAdjValue As Integer

        'コマンドの作成
        cmd = "WCD:3"

        '5分値、積分値算出
        Measure5MinValue = celldata.Measure5MinValue * 1000
        ' MeasureTimeValue uses the same thousandths scaling as the five-minute value above it.
        MeasureTimeValue = celldata.MeasureTimeValue * 1000

        '応答時間校正値算出
        ResponseTimeAdjValue = celldata.ResponseTimeAdjValue * 1000

        ' The format " 0000" puts a literal space before four zero-padded digits, so 0.856 goes
        ' out as " 0856". The adjustment field has a second section, used for negative values, so
        ' -0.045 becomes -45 and is sent as "-0045". That keeps the field five characters wide for
        ' either sign while its size stays below 10000. The comment and operator name are then
        ' padded to 16.
        cmd = cmd + String.Format(",{0},{1},{2},{3},{4}", _
                                  Measure5MinValue.ToString(" 0000"), _
                                  MeasureTimeValue.ToString(" 0000"), _
                                  ResponseTimeAdjValue.ToString(" 0000;-0000"), _
                                  celldata.Comment.PadRight(16), _
                                  celldata.OperatorName.PadRight(16))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：測定データ書き込み命令コマンド(標準器値)
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WCD4(ByVal celldata As UserCellData_t) As Integer

        ' Builds WCD step 4 from six standard Aw values.
        Dim cmd As String
        Dim nAw_q(3) As Integer
        Dim nAw_s(3) As Integer

        'コマンドの作成
        cmd = "WCD:4"

        ' Dim nAw_q(3) gives indexes 0 to 3, and only 1 to 3 are filled, from Quick_StdAw(1) to
        ' (3).
        For i As Integer = 1 To 3
            nAw_q(i) = celldata.Quick_StdAw(i) * 1000
        Next i
        ' The stability values fill indexes 1 to 3 of nAw_s in the same way.
        For i As Integer = 1 To 3
            nAw_s(i) = celldata.Stability_StdAw(i) * 1000
        Next i

        ' Six fields follow "WCD:4", the three quick values and then the three stability values,
        ' each in thousandths with four digits.
        cmd = cmd + String.Format(",{0},{1},{2},{3},{4},{5}", _
                                  nAw_q(1).ToString("0000"), _
                                  nAw_q(2).ToString("0000"), _
                                  nAw_q(3).ToString("0000"), _
                                  nAw_s(1).ToString("0000"), _
                                  nAw_s(2).ToString("0000"), _
                                  nAw_s(3).ToString("0000"))

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：応答時間校正値設定命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WRA(ByVal value As ResponseTimeCalValue_t) As Integer

        ' Builds the response-time calibration command from three values scaled to thousandths.
        Dim cmd As String
        Dim nValue(3) As Integer

        cmd = "WRA:"

        ' nValue(3) has indexes 0 to 3. Only 0 to 2 are filled and sent.
        nValue(0) = value.Measure5MinValue * 1000
        nValue(1) = value.MeasureTimeValue * 1000
        nValue(2) = value.AdjValue * 1000

        ' No comma follows the colon, so a five-minute value of 0.856 gives "WRA: 0856", followed
        ' by the other two fields, each with a leading comma.
        cmd = cmd + nValue(0).ToString(" 0000")
        cmd = cmd + "," + nValue(1).ToString(" 0000")
        ' The third field uses the same two-section format as Send_WCD3, so a negative adjustment
        ' such as -0.12 goes out as "-0120".
        cmd = cmd + "," + nValue(2).ToString(" 0000;-0000")

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：補正桁数設定要求命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_RAF() As Integer

        ' Bare command with no field after the colon.
        Dim cmd As String

        cmd = "RAF:"

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：補正桁数書き込み命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_WAF(ByVal digit As Integer) As Integer

        ' digit is appended to the colon without padding.
        Dim cmd As String

        cmd = String.Format("WAF:{0}", digit.ToString())

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：校正水晶発振器指定値要求命令コマンド
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Function Send_SCI(ByVal bqSpan As Boolean, ByVal bsSpan As Boolean, ByVal bAdj As Boolean) As Integer

        ' Each flag becomes 1 when its argument is True and stays 0 otherwise.
        Dim qSpan As Integer = 0
        Dim sSpan As Integer = 0
        Dim adj As Integer = 0
        Dim cmd As String

        cmd = "SCI:"

        If bqSpan = True Then
            qSpan = 1
        End If
        If bsSpan = True Then
            sSpan = 1
        End If
        If bAdj = True Then
            adj = 1
        End If

        ' The three values are joined by commas after the colon, so True, False, True sends
        ' "SCI:1,0,1".
        cmd = cmd + qSpan.ToString()
        cmd = cmd + "," + sSpan.ToString()
        cmd = cmd + "," + adj.ToString()

        Return SendCommand(cmd)

    End Function

    '===================================================================================================
    ' 機能　　：コマンド送信
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Function SendCommand(ByRef cmd As String) As Integer

        ' Every Send_ function ends here. The command text is framed and written in one call, and
        ' the driver's send status is handed back.
        Dim optCmd As String

        'データバッファをクリア
        AllReceiveData = ""
        ' All three receive buffers are emptied before sending, so leftovers from an earlier
        ' exchange are dropped before the new command goes out.
        ReceiveData = ""
        ReceiveBuff = ""

        'コマンド仕上げ
        cmd = Chr(2) & cmd & Chr(3)
        ' cmd is ByRef and already framed at this point, so CalcBcc sees the STX, the text and the
        ' ETX, and the caller's variable now holds the framed text too. EOT is appended after the
        ' check value, and it is the byte CommReceive looks for to end a reply. For "RID:" the
        ' bytes sent are STX, RID:, ETX, the CalcBcc result and EOT.
        optCmd = cmd & CalcBcc(cmd) & Chr(4)

        'データ送信
        Usb.Send(optCmd)

        ' The value returned is the status Usb reports for the write, not anything from the
        ' device. The reply is collected separately by GetReceiveData.
        Return Usb.SendStatus

    End Function

    '===================================================================================================
    ' 機能　　：受信文字列取得
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Sub ReceiveString(ByRef ReceiveDt As String)

        ' Hands over whatever is in ReceiveData. That buffer holds only data that has not yet
        ' formed a complete frame, because CommReceive empties it as soon as it cuts one out.
        ReceiveDt = ReceiveData
        ' Clearing the buffer means a second call returns an empty string until more chunks
        ' arrive.
        ReceiveData = ""

    End Sub

    '===================================================================================================
    ' 機能　　：コマンド受信コマンド
    ' 引数　　：タイムアウト時間
    ' 戻り値　：通信結果
    ' 備考　　：
    '===================================================================================================
    Public Function GetReceiveData(ByRef rdt As String, ByRef tm As Integer) As Integer

        ' ret is only assigned on the timeout and success paths. The cancel and I/O error paths
        ' return their values directly.
        Dim ret As EnumCOMM_RESPONSE

        ' Resetting the flag here means only a cancel raised during this wait is honoured.
        CommCancelFlag = False

        'タイムアウトタイマセット
        Call StartCommTimeoutTimer(tm)

        'コマンド受信
        Do
            ' Application.DoEvents lets other events run on each pass while the loop polls. Each
            ' chunk received restarts the timer, so tm limits the gap between chunks rather than
            ' the whole reply. With tm 500, a reply arriving in pieces 400 apart keeps extending
            ' the wait until its EOT arrives.
            Application.DoEvents()

            ' Recv is declared inside the loop with an empty initial value, so each pass reads
            ' into a fresh string.
            Dim Recv As String = ""
            Dim RecvSize As Integer

            'データ受信
            RecvSize = Usb.Receive(Recv)

            'エラー判定（FT_IO_ERRORなら戻る）
            If Usb.ReceiveStatus <> FT_RESULT_t.FT_OK Then

                '中止を行っていれば抜ける
                If CommCancelFlag Then
                    ' A receive error after a cancel leaves the loop, and the cancel branch below
                    ' returns COMM_RES_CANCEL.
                    Exit Do
                End If

                '上記以外のエラーはI/Oエラーとして戻る
                rdt = ""

                ' Any receive error without a cancel empties rdt and returns COMM_RES_IO_ERROR at
                ' once, skipping the stop of the timer below.
                Return EnumCOMM_RESPONSE.COMM_RES_IO_ERROR

            End If

            'データサイズが0でなければ正式なメッセージとして保存＋タイムアウトの再セット
            If RecvSize <> 0 Then

                'データの受信処理
                Call CommReceive(Recv)

                'タイムアウトタイマセット
                Call StartCommTimeoutTimer(tm)

            End If

        Loop While (ReceiveBuff = "") And Not CommTimeoutFlag And Not CommCancelFlag

        'タイムアウトタイマストップ
        Call StopCommTimeoutTimer()

        'タイムアウトフラグなどを判定し戻り値の設定
        If CommCancelFlag Then

            'キャンセルフラグが設定されていればキャンセルを戻す
            rdt = ""
            ' Cancel is checked before timeout, so when both flags are set the result is
            ' COMM_RES_CANCEL. This branch leaves ReceiveBuff as it is.
            Return EnumCOMM_RESPONSE.COMM_RES_CANCEL

        Else

            ' A frame that arrived after the timeout flag was raised is discarded here, because
            ' the flag is checked before ReceiveBuff.
            If CommTimeoutFlag Then

                'キャンセルでなくタイムアウトならタイムアウトを戻す
                rdt = ""
                ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT

            Else

                ' ReceiveBuff is the frame from STX through EOT, so rdt(0) is STX and rdt(1) is
                ' the character the Comm_ wrappers read as the response code.
                rdt = ReceiveBuff
                ret = EnumCOMM_RESPONSE.COMM_RES_OK

            End If

            ' Emptying the buffer means a further GetReceiveData without a new SendCommand waits
            ' for a new frame instead of ending at once on this one.
            ReceiveBuff = ""

        End If

        ' The value is COMM_RES_OK or COMM_RES_TIMEOUT. The Comm_ wrappers compare it against
        ' FT_OK when deciding whether to parse rdt.
        Return ret

    End Function

    '===================================================================================================
    ' 機能　　：コマンド受信処理
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Public Sub CommReceive(ByRef rdt As String)
        ' InStr is 1-based and returns 0 when the character is missing, and the test below treats
        ' 0 as not found.
        Dim Comm_STX As Integer
        Dim Comm_EOT As Integer

        ' Each chunk is appended, so a frame split across several receives is assembled here, and
        ' the search starts again from the beginning of ReceiveData on every call.
        AllReceiveData = AllReceiveData & rdt
        ReceiveData = ReceiveData & rdt

        'Delimiter設定(STX,EOT)
        Comm_STX = InStr(ReceiveData, Chr(2))
        ' Only the first STX and the first EOT in ReceiveData are considered. A frame is taken
        ' only when both exist and the STX comes first, so data whose first EOT precedes its first
        ' STX yields no frame.
        Comm_EOT = InStr(ReceiveData, Chr(4))

        'STXがあり、EOTがあり、STXがEOTより前にあれば
        If Comm_STX <> 0 And _
            Comm_EOT <> 0 And _
            Comm_STX < Comm_EOT Then

            'ReceiveDataの開始文字から終端文字までを返す。
            ReceiveBuff = Mid(ReceiveData, Comm_STX, Comm_EOT - Comm_STX + 1)
            ' Everything after the EOT is dropped along with the rest of ReceiveData. For "xx",
            ' STX, "0ABC", EOT, "yy", the STX is at 3 and the EOT at 8, so Mid takes 8 - 3 + 1 = 6
            ' characters. LogDataGetCount is then the length divided by 20 with the remainder
            ' dropped, so a 205-character frame counts 10. While no frame is complete, the partial
            ' ReceiveData is counted instead, so 45 characters give 2.
            ReceiveData = ""

            'データ数を計算...1ログデータ = 20byte
            LogDataGetCount = Len(ReceiveBuff) \ 20
        Else
            'データ数を計算...1ログデータ = 20byte
            LogDataGetCount = Len(ReceiveData) \ 20
        End If

    End Sub

    '===================================================================================================
    ' 機能　　：コマンド実行タイムアウトタイマ開始
    ' 引数　　：タイムアウト時間
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Sub StartCommTimeoutTimer(ByRef tm As Integer)

        ' Disabling the timer before setting Interval and enabling it again restarts the countdown
        ' from zero. That is how each received chunk gets a full fresh wait.
        With FrmMain.TmrCommTimeout
            .Enabled = False
            ' The flag is cleared while the timer is off, so a timeout left over from an earlier
            ' wait cannot end this one.
            CommTimeoutFlag = False
            ' tm is used unchanged as the Interval: 500 for most commands, 3000 for RLG, and 10000
            ' for ELF and WCL.
            .Interval = tm
            .Enabled = True
        End With

    End Sub

    '===================================================================================================
    ' 機能　　：コマンド実行タイムアウトタイマ終了
    ' 引数　　：
    ' 戻り値　：
    ' 備考　　：
    '===================================================================================================
    Private Sub StopCommTimeoutTimer()

        ' Only disables the timer. CommTimeoutFlag keeps its value until StartCommTimeoutTimer
        ' next clears it.
        With FrmMain.TmrCommTimeout
            .Enabled = False
        End With

    End Sub

End Module
