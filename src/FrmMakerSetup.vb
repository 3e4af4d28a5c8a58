Option Strict Off
Option Explicit On

''' <summary>
''' メーカー設定：校正係数アラーム、セル温度モニター、Aw補正テーブル(クイック測定・安定判定)の本体書き込み
''' </summary>
Public Class FrmMakerSetup

    ''' <summary>
    ''' Aw補正テーブル：添字 0 がクイック測定、1 が安定判定。入力欄の第2添字は点番号 0..5
    ''' </summary>
    Private CboLineType() As ComboBox
    ''' <summary>
    ''' Each element is the array object taken from MakerSetData, not a copy, so Array.Copy into
    ''' AwTbl(m) or AdjTbl(m) in BtnSetAw_Click changes MakerSetData's own tables.
    ''' </summary>
    Private AwTbl()() As Single
    Private AdjTbl()() As Single
    ''' <summary>
    ''' TextBoxes for 2 modes by 6 points, created in FrmMakerSetup_Load; the first index follows
    ''' the same 0 = Quick, 1 = Stability rule as the tables.
    ''' </summary>
    Private TxtAw(1, 5) As TextBox
    Private TxtAdjust(1, 5) As TextBox

    Private Sub FrmMakerSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim grp() As GroupBox = {GrpQuick, GrpStability}
        Dim m As Integer
        Dim i As Integer

        UdAlarmMin.Value = MakerSetData.CalCoefsAlarm_Min
        UdAlarmMax.Value = MakerSetData.CalCoefsAlarm_Max
        UdRange.Value = MakerSetData.CellTempMonitorRange

        CboLineType = {CboLineType_Quick, CboLineType_Stability}
        AwTbl = {MakerSetData.AwAdjust_QuickMode_Aw, MakerSetData.AwAdjust_StabilityMode_Aw}
        AdjTbl = {MakerSetData.AwAdjust_QuickMode_Adjust, MakerSetData.AwAdjust_StabilityMode_Adjust}

        For m = 0 To 1
            ' 点ごとの入力欄(Aw、調整値)
            For i = 0 To 5
                ' Row i sits at y = 66 + 22i, so row 5 is at y = 176. The Aw box is at x = 10 and
                ' the adjustment box at x = 85 in the same row.
                TxtAw(m, i) = New TextBox With {.Name = "TxtAw_" & i, .Location = New Point(10, 66 + 22 * i), .Size = New Size(70, 19), .TextAlign = HorizontalAlignment.Right, .Text = AwTbl(m)(i).ToString("0.000")}
                TxtAdjust(m, i) = New TextBox With {.Name = "TxtAdjust_" & i, .Location = New Point(85, 66 + 22 * i), .Size = New Size(70, 19), .TextAlign = HorizontalAlignment.Right, .Text = AdjTbl(m)(i).ToString("0.000")}
                grp(m).Controls.Add(TxtAw(m, i))
                grp(m).Controls.Add(TxtAdjust(m, i))
            Next i

            ' LineType(n で n+2 点)
            CboLineType(m).Items.AddRange({My.Resources.LINE_TYPE_0, My.Resources.LINE_TYPE_1, My.Resources.LINE_TYPE_2, My.Resources.LINE_TYPE_3, My.Resources.LINE_TYPE_4})
        Next m
        ' The items and TextBoxes must exist before these assignments, because setting
        ' SelectedIndex raises CboLineType_SelectedIndexChanged, which enables the rows.
        CboLineType_Quick.SelectedIndex = MakerSetData.AwAdjust_QuickMode_LineType
        CboLineType_Stability.SelectedIndex = MakerSetData.AwAdjust_StabilityMode_LineType
    End Sub

    Private Sub CboLineType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboLineType_Quick.SelectedIndexChanged, CboLineType_Stability.SelectedIndexChanged
        Dim m As Integer = If(sender Is CboLineType_Quick, 0, 1)

        ' 点数を超える行は入力不可
        For i As Integer = 0 To 5
            ' Row i is usable when i < index + 2; index 1 (three points) enables rows 0 to 2 and
            ' disables rows 3 to 5.
            TxtAw(m, i).Enabled = i < CboLineType(m).SelectedIndex + 2
            TxtAdjust(m, i).Enabled = TxtAw(m, i).Enabled
        Next i
    End Sub

#Region "校正係数アラーム"
    Private Sub BtnSetCalCoefsAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetCalCoefsAlarm.Click
        MakerSetData.CalCoefsAlarm_Min = UdAlarmMin.Value
        MakerSetData.CalCoefsAlarm_Max = UdAlarmMax.Value
        Call Reg_Save_MakerSetup_CalCoefsAlarm()            'レジストリへの保存は常に実施
        ' Number 0 selects WCA in Set_MakerSetup; only numbers 2 and 3 use coefs, so Nothing is
        ' passed.
        Call Set_MakerSetup(0, Nothing)
    End Sub
#End Region

#Region "セル温度モニター"
    Private Sub BtnSetCellTempMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetCellTempMonitor.Click
        MakerSetData.CellTempMonitorRange = UdRange.Value
        Call Reg_Save_MakerSetup_CellTempMonitor()          'レジストリへの保存は常に実施
        Call Set_MakerSetup(1, Nothing)
    End Sub
#End Region

#Region "Aw補正"
    Private Sub BtnSetAw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetQuick.Click, BtnSetStability.Click
        Dim m As Integer = If(sender Is BtnSetQuick, 0, 1)
        ' Combo index n gives n + 2 points, so 2 to 6.
        Dim cnt As Integer = CboLineType(m).SelectedIndex + 2   '点数
        Dim aw(5) As Single
        Dim adj(5) As Single
        Dim coefs(4) As AwAdjustCoefs_t
        Dim i As Integer

        ' 入力チェック：Aw は 0～1 で増加すること、調整値は ±9.999 (Aw と同じ 1000 倍 4 桁) 以内
        For i = 0 To cnt - 1
            ' OrElse stops at the first failing test, so CSng runs only on numeric text.
            If Not IsNumeric(TxtAw(m, i).Text) OrElse CSng(TxtAw(m, i).Text) < 0 OrElse CSng(TxtAw(m, i).Text) > 1 Then
                DispMessage_Error_AwRange()
                Exit Sub
            End If
            aw(i) = CSng(TxtAw(m, i).Text)
            ' Strictly increasing Aw is required because the slope below divides by aw(i+1) -
            ' aw(i); equal points would divide by zero.
            If i > 0 AndAlso aw(i) <= aw(i - 1) Then
                DispMessage_Error_AwSetting()
                Exit Sub
            End If
            If Not IsNumeric(TxtAdjust(m, i).Text) OrElse Math.Abs(CSng(TxtAdjust(m, i).Text)) > 9.999 Then
                DispMessage_Error_AdjRange()
                Exit Sub
            End If
            adj(i) = CSng(TxtAdjust(m, i).Text)
        Next i

        ' 区間 i は点 i～i+1 を結ぶ直線 a*Aw + b (FrmCal_Temp と同じ式で、基準値 = Aw + 調整値、計測値 = Aw)。
        ' 区間の Aw は上端で、最後の区間は 1。使わない区間は最後の区間を繰り返す。
        For i = 0 To 4
            If i < cnt - 1 Then
                ' For example, with cnt = 3, segment 0 gets Aw = aw(1) and segment 1 gets Aw = 1;
                ' segments 2 to 4 then copy segment 1.
                coefs(i).Aw = If(i = cnt - 2, 1, aw(i + 1))
                ' Take Aw 0.5 with adjustment 0.01 and Aw 0.8 with adjustment -0.02. Then a =
                ' (0.78 - 0.51) / 0.3 = 0.9 and b = 0.51 - 0.9 × 0.5 = 0.06, so 0.8 maps to 0.78.
                coefs(i).a = (aw(i + 1) + adj(i + 1) - aw(i) - adj(i)) / (aw(i + 1) - aw(i))
                coefs(i).b = aw(i) + adj(i) - coefs(i).a * aw(i)
            Else
                ' cnt is at least 2, so segment 0 is always computed and i - 1 here is never
                ' negative.
                coefs(i) = coefs(i - 1)
            End If
        Next i

        ' Only the first cnt points are copied; table entries beyond them keep their earlier
        ' values.
        Array.Copy(aw, AwTbl(m), cnt)
        Array.Copy(adj, AdjTbl(m), cnt)
        If m = 0 Then
            ' cnt - 2 is again the combo index, so reloading the form restores the same selection.
            MakerSetData.AwAdjust_QuickMode_LineType = cnt - 2
            Call Reg_Save_MakerSetup_AwAdjust_QuickMode()       'レジストリへの保存は常に実施
        Else
            MakerSetData.AwAdjust_StabilityMode_LineType = cnt - 2
            Call Reg_Save_MakerSetup_AwAdjust_StabilityMode()   'レジストリへの保存は常に実施
        End If
        ' Number 2 selects WNA (Quick) and 3 selects WTA (Stability).
        Call Set_MakerSetup(m + 2, coefs)
    End Sub
#End Region

#Region "閉じる"
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "本体書き込み"
    ''' <summary>
    ''' メーカー設定書き込み(no 0:校正係数アラーム / 1:セル温度モニター / 2:Aw補正クイック測定 / 3:Aw補正安定判定)
    ''' </summary>
    Private Sub Set_MakerSetup(ByVal no As Integer, ByVal coefs() As AwAdjustCoefs_t)
        ' Sends one maker setting by number and retries up to three timeouts. The controls are
        ' locked for the whole exchange and unlocked afterwards, whatever the result.
        Dim i As Integer
        Dim c As Control

        ' 通信中は DoEvents で他のボタンが動かないよう操作をロックする
        For Each c In Controls
            c.Enabled = False
        Next
        ' RetryCount is reset before each write, so timeouts from an earlier exchange do not
        ' count.
        If Comm_DeviceCheck() = EnumCOMM_RESPONSE.COMM_RES_OK Then
            RetryCount = 0

            ' i is -1 while retrying, 1 on success and 0 on any failure.
            i = -1
            Do
                Application.DoEvents()
                Dim ReceiveData As String = ""
                Dim COMM_RES As EnumCOMM_RESPONSE
                Select Case no
                    Case 0
                        COMM_RES = Comm_WCA(MakerSetData.CalCoefsAlarm_Min, MakerSetData.CalCoefsAlarm_Max, ReceiveData)
                    Case 1
                        COMM_RES = Comm_WCT(MakerSetData.CellTempMonitorRange, ReceiveData)
                    Case 2
                        COMM_RES = Comm_WNA(MakerSetData.AwAdjust_QuickMode_LineType, coefs, ReceiveData)
                    Case Else
                        COMM_RES = Comm_WTA(MakerSetData.AwAdjust_StabilityMode_LineType, coefs, ReceiveData)
                End Select
                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        i = 1
                        DispMessage_Finish_MakerSetup(no, i)
                    ' Value and EEPROM errors go to the same finish message as success, with i =
                    ' 0, so it can report the failure.
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_VALUE, EnumCOMM_RESPONSE.COMM_RES_ERROR_EEPROM
                        i = 0
                        DispMessage_Finish_MakerSetup(no, i)
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_NotAccept()
                        i = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        ' A timeout below three leaves i at -1 and repeats the same command; the
                        ' third timeout shows the message.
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

        ' Runs on every path, including a failed device check.
        Call Usb_DeviceClose()
        For Each c In Controls
            c.Enabled = True
        Next
    End Sub
#End Region

End Class
