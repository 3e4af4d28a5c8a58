Option Strict Off
Option Explicit On

Imports FTD2XX_NET

''' <summary>
''' USB(FTDI D2XX)通信モジュール。FTDIのマネージドクラス FTD2XX_NET.FTDI を通して本体と通信します。
''' </summary>
Module FTD2XX

    'D2XXの状態値
    Public Enum FT_RESULT_t
        ''' <summary>
        ''' The status returned by the FTDI calls in this module is assigned straight into this
        ''' type, which Option Strict Off allows, so each member's number has to match the library's
        ''' status number for the same result.
        ''' </summary>
        FT_OK = 0
        FT_INVALID_HANDLE = 1
        FT_DEVICE_NOT_FOUND = 2
        FT_DEVICE_NOT_OPENED = 3
        FT_IO_ERROR = 4
        FT_INSUFFICIENT_RESOURCES = 5
        FT_INVALID_PARAMETER = 6
        FT_INVALID_BAUD_RATE = 7
        FT_OTHER_ERROR = 18
    End Enum

    'オープン方法
    Public Enum enumUSB_OPENTYPE
        USB_OPEN_DESCRIPTION = 2
    End Enum

    '通信設定
    Public Enum enumUSB_CONFIG_BAUDRATE
        ''' <summary>
        ''' Usb_SetConfig passes this value straight to SetBaudRate, so the member's value is the
        ''' baud rate itself.
        ''' </summary>
        BAUD_115200 = 115200
    End Enum

    Public Enum enumUSB_CONFIG_PARITY
        ''' <summary>
        ''' The parity, data-bit and stop-bit members reuse the FTDI constants, so Usb_SetConfig can
        ''' pass them through without mapping.
        ''' </summary>
        PARITY_NONE = FTDI.FT_PARITY.FT_PARITY_NONE
    End Enum

    Public Enum enumUSB_CONFIG_DATA_BITS
        DATA_8 = FTDI.FT_DATA_BITS.FT_BITS_8
    End Enum

    Public Enum enumUSB_CONFIG_STOP_BITS
        STOP_1 = FTDI.FT_STOP_BITS.FT_STOP_BITS_1
    End Enum

    ''' <summary>
    ''' 接続中のUSBデバイス。送受信の結果は SendStatus / ReceiveStatus に残ります。
    ''' </summary>
    Public Class ClsUsb
        ''' <summary>
        ''' A single FTDI object is kept for the life of the instance and opened, configured and
        ''' closed in place. SendStatus and ReceiveStatus hold only the result of the most recent
        ''' call.
        ''' </summary>
        Public Device As New FTDI
        Public SendStatus As FT_RESULT_t
        Public ReceiveStatus As FT_RESULT_t

        '送信
        Public Sub Send(ByVal s As String)
            Dim written As UInteger
            SendStatus = Device.Write(s, s.Length, written)
        End Sub

        '受信(待たずに受信済みの文字数を返す)
        Public Function Receive(ByRef buf As String) As Integer
            Dim count As UInteger
            Dim read As UInteger
            ' The buffer is emptied first, so a caller gets an empty string on both early-return
            ' paths.
            buf = ""
            ReceiveStatus = Device.GetRxBytesAvailable(count)
            ' Read is called only after the queue reports at least one byte, and only for that
            ' many bytes, so Receive returns at once with 0 when nothing has arrived or the query
            ' fails.
            If ReceiveStatus <> FT_RESULT_t.FT_OK Or count = 0 Then
                Return 0
            End If
            ReceiveStatus = Device.Read(buf, count, read)
            Return read
        End Function

        'クローズ
        Public Sub DeviceClose()
            ' Calling this when the device is not open does nothing, so it can be called on every
            ' exit path.
            If Device.IsOpen Then
                Device.Close()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A single module-wide instance is used by all the Usb_ functions, so only one device is open
    ''' at a time.
    ''' </summary>
    Public Usb As New ClsUsb

    'USBデバイス数取得
    Public Function Usb_GetDeviceCount() As Integer
        Dim count As UInteger
        ' A failed query is reported as zero devices, the same as when none are attached.
        If Usb.Device.GetNumberOfDevices(count) <> FTDI.FT_STATUS.FT_OK Then
            Return 0
        End If
        Return count
    End Function

    'USBデバイスオープン
    Public Function Usb_DeviceOpen(ByVal opentype As enumUSB_OPENTYPE, ByVal name As String) As FT_RESULT_t
        ' Any device already open is closed first, so a second open does not leave the earlier
        ' handle open.
        Usb.DeviceClose()
        Return Usb.Device.OpenByDescription(name)
    End Function

    'USB通信設定
    Public Function Usb_SetConfig(ByVal baudrate As enumUSB_CONFIG_BAUDRATE, ByVal parity As enumUSB_CONFIG_PARITY, ByVal databits As enumUSB_CONFIG_DATA_BITS, ByVal stopbits As enumUSB_CONFIG_STOP_BITS) As FT_RESULT_t
        ' The baud rate is set first. If it fails, that status is returned and the data
        ' characteristics are left unchanged.
        Dim ret As FT_RESULT_t = Usb.Device.SetBaudRate(baudrate)
        If ret <> FT_RESULT_t.FT_OK Then
            Return ret
        End If
        ' The FTDI call takes data bits, stop bits and parity, which is a different order from
        ' this function's parameters.
        Return Usb.Device.SetDataCharacteristics(databits, stopbits, parity)
    End Function

    'USBデバイスクローズ
    Public Sub Usb_DeviceClose()
        Usb.DeviceClose()
    End Sub

End Module
