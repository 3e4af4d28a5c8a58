Option Strict Off
Option Explicit On

''' <summary>
''' Records Aw readings over a set time and derives the response-time adjustment from them. It then
''' writes the values to the device with WRA and can save them as a CSV line. Typed edits to the
''' three boxes feed the same myValue.
''' </summary>
Public Class FrmResponseTime
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' False until Load finishes, so Setup_Changed ignores the control changes Load itself makes.
    ''' </summary>
    Private myFormLoadFlag As Boolean
    ''' <summary>
    ''' True only after WRA succeeded and no value box has changed since; FormClosing asks before
    ''' closing while it is False.
    ''' </summary>
    Private mySetFlag As Boolean
    ''' <summary>
    ''' BUSY while the Measure loop runs; Start/Stop and FormClosing set STOP to end it.
    ''' </summary>
    Private mySampleStatus As EnumSampleStatus
    ''' <summary>
    ''' Seconds since the measurement started, advanced by TmrSampleInterval_Tick.
    ''' </summary>
    Private mySampleTime As Integer
    ''' <summary>
    ''' Measure5MinValue is the last reading taken at or before 300 s, MeasureTimeValue the last
    ''' reading of the run, and AdjValue = MeasureTimeValue - Measure5MinValue.
    ''' </summary>
    Private myValue As ResponseTimeCalValue_t

    Private Sub FrmResponseTime_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '
        ' 表示文字列
        '
        LblCellTypeTitle.Text = My.Resources.TITLE_CELL_TYPE
        LblMeasureTimeTitle.Text = My.Resources.TITLE_MEASURE_TIME
        LblMeasureTimeUnit.Text = My.Resources.TIME_UNIT_MINUTE
        LblLogIntervalTitle.Text = My.Resources.TITLE_LOG_INTERVAL
        LblLogIntervalUnit.Text = My.Resources.TIME_UNIT_SECOND
        LblMeasure5MinTitle.Text = My.Resources.TITLE_MEASURE_5MIN_VALUE
        LblMeasureTimeValueTitle.Text = My.Resources.TITLE_MEASURE_TIME_VALUE
        LblAdjValueTitle.Text = My.Resources.TITLE_RESPONSE_TIME_ADJ_VALUE
        BtnStartStop.Text = My.Resources.STR_START_BTN

        ' Item order gives index 0 and index 1, the values stored in
        ' SetData.ResponseTimeCal_CellType.
        CboCellType.Items.Add(My.Resources.CELL_TYPE_CAPACITIVE)
        CboCellType.Items.Add(My.Resources.CELL_TYPE_ELECTRICAL_REGISTANCE)

        '
        ' 応答時間測定設定
        '
        CboCellType.SelectedIndex = SetData.ResponseTimeCal_CellType
        UdMeasureTime.Value = SetData.ResponseTimeCal_MeasureTime
        ' The registry default of the interval is 0, below the 1 s minimum of the box.
        UdLogInterval.Value = Math.Max(SetData.ResponseTimeCal_LogInterval, 1)

        mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
        ' Filling the boxes raises TextChanged, which clears mySetFlag; it is set False explicitly
        ' below as well.
        Disp_Values()
        mySetFlag = False
        ' Set last, so only changes made by the user after loading are saved.
        myFormLoadFlag = True
    End Sub

    ' ＜概要＞
    ' 測定設定変更処理（変更の都度レジストリへ保存する）
    '
    Private Sub Setup_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboCellType.SelectedIndexChanged, UdMeasureTime.ValueChanged, UdLogInterval.ValueChanged
        ' Each change saves all three settings together.
        If myFormLoadFlag Then
            SetData.ResponseTimeCal_CellType = CboCellType.SelectedIndex
            SetData.ResponseTimeCal_MeasureTime = CInt(UdMeasureTime.Value)
            SetData.ResponseTimeCal_LogInterval = CInt(UdLogInterval.Value)
            Reg_Save_Setup()
        End If
    End Sub

    ' ＜概要＞
    ' 測定値入力確定前処理
    '
    Private Sub TxtValue_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtMeasure5Min.Validating, TxtMeasureTime.Validating, TxtAdjValue.Validating
        Dim ctl As TextBox = CType(sender, TextBox)

        ' Empty text passes without changing myValue; TxtValue_Validated then writes the stored
        ' value back, so clearing a box restores it.
        If IsNumeric(ctl.Text) Then ' 入力値が数値である場合
            ' A typed adjustment is kept as typed. Typing either measured value recomputes the
            ' adjustment, for example 0.780 - 0.750 = 0.030, and replaces any typed adjustment.
            If ctl Is TxtAdjValue Then
                myValue.AdjValue = CSng(ctl.Text)
            Else
                If ctl Is TxtMeasure5Min Then
                    myValue.Measure5MinValue = CSng(ctl.Text)
                Else
                    myValue.MeasureTimeValue = CSng(ctl.Text)
                End If
                ' A typed measured value recalculates the adjustment.
                myValue.AdjValue = myValue.MeasureTimeValue - myValue.Measure5MinValue
            End If
        ElseIf ctl.Text <> "" Then  ' 入力値が数値ではない場合
            ' Cancelling keeps the focus in the box until the text is numeric or empty.
            e.Cancel = True
        End If
    End Sub

    ' ＜概要＞
    ' 測定値入力確定後処理
    '
    Private Sub TxtValue_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMeasure5Min.Validated, TxtMeasureTime.Validated, TxtAdjValue.Validated
        ' Only the box left and the adjustment are rewritten; the other box may hold text not yet
        ' validated.
        If sender Is TxtMeasure5Min Then
            ' Rewrites the accepted value in the three-decimal display form.
            TxtMeasure5Min.Text = myValue.Measure5MinValue.ToString("0.000")
        ElseIf sender Is TxtMeasureTime Then
            TxtMeasureTime.Text = myValue.MeasureTimeValue.ToString("0.000")
        End If
        TxtAdjValue.Text = myValue.AdjValue.ToString("0.000")
    End Sub

    Private Sub TxtValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMeasure5Min.TextChanged, TxtMeasureTime.TextChanged, TxtAdjValue.TextChanged
        ' Changed values have not been written yet.
        mySetFlag = False
    End Sub

    ' ＜概要＞
    ' 測定開始/中止ボタン処理
    '
    Private Sub BtnStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnStartStop.Click
        ' This click arrives through the DoEvents call inside Measure's loop.
        If mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY Then
            ' The measuring loop below sees this on its next pass.
            mySampleStatus = EnumSampleStatus.mcSAMPLE_STOP
        Else
            ' Measure runs to completion inside this click handler.
            Measure()
        End If
    End Sub

    ' ＜概要＞
    ' 測定時間の間、ログインターバル毎にAwを取得する
    '
    Private Sub Measure()
        Dim commDt As String
        Dim status As EnumCOMM_RESPONSE
        Dim Aw As Single
        Dim NextTime As Integer
        Dim LimitTime As Integer

        If Comm_DeviceCheck() = EnumUSB_DeviceStatus.USB_STATUS_OK Then
            ' Minutes become seconds, so 10 minutes gives 600.
            LimitTime = CInt(UdMeasureTime.Value) * 60
            PrgMeasureTime.Maximum = LimitTime
            ' Settings, Set, Save and Close are disabled for the run; Start/Stop stays enabled so
            ' the user can stop it.
            GrpSetup.Enabled = False
            BtnSet.Enabled = False
            BtnFileSave.Enabled = False
            BtnClose.Enabled = False
            BtnStartStop.Text = My.Resources.STR_STOP_BTN

            mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY
            mySampleTime = 0
            NextTime = 0
            TmrSampleInterval.Enabled = True
            Do
                ' The one-second tick and the Stop click run inside this wait.
                System.Windows.Forms.Application.DoEvents()
                If mySampleTime >= NextTime Then
                    ' The next reading is due one interval after the moment of this check. With a
                    ' 10 s interval and a late check at 12 s, the next reading is at 22 s.
                    NextTime = mySampleTime + CInt(UdLogInterval.Value)

                    RetryCount = 0
                    ' Makes up to three attempts while they time out; any other result stops
                    ' retrying at once.
                    Do
                        commDt = ""
                        status = Comm_RMA(2, commDt)
                        If status = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                            RetryCount += 1
                        Else
                            Exit Do
                        End If
                    Loop While RetryCount < 3

                    ' Any non-OK result ends the measurement; only a timeout shows a message here.
                    If status <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                        If status = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                            DispMessage_Error_CommTimeout()
                        End If
                        Exit Do
                    End If

                    ' 応答のフィールド1先頭4桁がAw×1000
                    Aw = CSng(commDt.Split(","c)(1).Substring(0, 4)) / 1000
                    ' Readings taken after 300 s leave Measure5MinValue unchanged. With 60 s steps
                    ' over 10 minutes, the adjustment is reading(600) - reading(300). A run of 5
                    ' minutes or less gives an adjustment of 0.
                    If mySampleTime <= 300 Then
                        myValue.Measure5MinValue = Aw
                    End If
                    myValue.MeasureTimeValue = Aw
                    myValue.AdjValue = myValue.MeasureTimeValue - myValue.Measure5MinValue
                    Disp_Values()
                    ' Math.Min keeps Value within Maximum, since a ProgressBar rejects a larger
                    ' Value.
                    PrgMeasureTime.Value = Math.Min(mySampleTime, LimitTime)

                    ' The run stops after the first reading taken at or past LimitTime.
                    If mySampleTime >= LimitTime Then
                        Exit Do
                    End If
                End If
            Loop While mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY
            ' The controls are restored whether the loop ended by Stop, a communication failure or
            ' the time limit.
            TmrSampleInterval.Enabled = False

            mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
            PrgMeasureTime.Value = 0
            GrpSetup.Enabled = True
            BtnSet.Enabled = True
            BtnFileSave.Enabled = True
            BtnClose.Enabled = True
            BtnStartStop.Text = My.Resources.STR_START_BTN
        End If

        ' Runs even when the device check failed.
        Usb_DeviceClose()
    End Sub

    Private Sub TmrSampleInterval_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TmrSampleInterval.Tick
        mySampleTime += 1
    End Sub

    ' ＜概要＞
    ' 応答時間校正値設定ボタン処理
    '
    Private Sub BtnSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnSet.Click
        Dim COMM_RES As EnumCOMM_RESPONSE
        Dim i As Integer

        If Comm_DeviceCheck() = EnumUSB_DeviceStatus.USB_STATUS_OK Then
            RetryCount = 0

            ' i is -1 while retrying, 1 on success and 0 on any failure.
            i = -1
            Do
                Application.DoEvents()
                Dim ReceiveData As String = ""
                ' Sends all three values in myValue, including an adjustment that was typed by
                ' hand.
                COMM_RES = Comm_WRA(myValue, ReceiveData)

                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        i = 1
                        ' The flag is set only on an OK response, so a failed write still makes
                        ' closing ask.
                        mySetFlag = True
                        DispMessage_Finish_ResponseTimeAdjValue()
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_NotAccept()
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

        Usb_DeviceClose()
    End Sub

    ' ＜概要＞
    ' 測定値ファイル保存処理
    '
    Private Sub BtnFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnFileSave.Click
        With DlgFileSave
            .Filter = My.Resources.CSV_FILE_FILTER
            .InitialDirectory = DataSaveFolder
            .FileName = "ResponseTime_" + Now.ToString("yyyyMMddHHmmss") + ".csv"
            .Title = My.Resources.CSV_FILE_SAVE_TITLE

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    ' Writes a heading line and one data line built from the box and combo texts
                    ' as they appear on screen.
                    System.IO.File.WriteAllText(.FileName, My.Resources.RESPONSE_TIME_FILE_SAVE_ITEM_TITLE & vbCrLf & _
                        String.Format("{0},{1},{2},{3},{4}", CboCellType.Text, UdMeasureTime.Value, _
                                      TxtMeasure5Min.Text, TxtMeasureTime.Text, TxtAdjValue.Text) & vbCrLf, System.Text.Encoding.Default)
                    DispMessage_Finish_CalData_FileSave()
                Catch ex As Exception
                    DispMessage_Error_FileSave()
                End Try
            End If
        End With
    End Sub

    Private Sub BtnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ' ＜概要＞
    ' 画面終了処理（未設定の校正値があれば確認する）
    '
    Private Sub FrmResponseTime_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The question appears only when the values are not written; any answer other than Yes
        ' keeps the form open.
        If Not mySetFlag AndAlso DispMessage_Query_ResponseTimeAdjValue_NotSave() <> MsgBoxResult.Yes Then
            e.Cancel = True
        Else
            ' A measurement still running ends with the form.
            mySampleStatus = EnumSampleStatus.mcSAMPLE_STOP
        End If
    End Sub

    ' ＜概要＞
    ' 測定値表示
    '
    Private Sub Disp_Values()
        ' Each assignment raises TextChanged, which clears mySetFlag.
        TxtMeasure5Min.Text = myValue.Measure5MinValue.ToString("0.000")
        TxtMeasureTime.Text = myValue.MeasureTimeValue.ToString("0.000")
        TxtAdjValue.Text = myValue.AdjValue.ToString("0.000")
    End Sub

End Class
