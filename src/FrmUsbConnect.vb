Option Strict Off
Option Explicit On

''' <summary>
''' USB設定：接続されているUSBデバイス数を表示し、本体(COMM-01)との接続を確認します
''' </summary>
Public Class FrmUsbConnect

    ''' <summary>
    ''' Shows the device count once, when the form loads; nothing in this form refreshes it
    ''' afterwards.
    ''' </summary>
    Private Sub FrmUsbConnect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LblDeviceCount.Text = Usb_GetDeviceCount().ToString
    End Sub

    ''' <summary>
    ''' Any response other than COMM_RES_OK, including cancel and timeout, counts as a failed check.
    ''' </summary>
    Private Sub BtnCheck_Click(sender As Object, e As EventArgs) Handles BtnCheck.Click
        'デバイスが無い・開けない場合はComm_DeviceCheckがメッセージを表示する
        Dim ConnectOK As Boolean = (Comm_DeviceCheck() = EnumCOMM_RESPONSE.COMM_RES_OK)
        ' Closed after every check, whatever the result.
        Call Usb_DeviceClose()
        LblConnectOK.Visible = ConnectOK
        LblConnectError.Text = My.Resources.USB_CONNECT_ERROR
        LblConnectError.Visible = Not ConnectOK
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

End Class
