Option Strict Off
Option Explicit On

''' <summary>
''' This form lets the operator sample one to three reference points from the device, turn them into
''' linear Aw coefficients, save them as CSV and write them to the device. Each Start button runs
''' MultiPoint_ManualSamplingProc, which fills Aw_Ave and the point's finish flag. BtnCal_Click
''' checks those flags, builds AwCoefs and the CSV text, and enables Save, Set and OK. BtnSet_Click
''' then sends AwCoefs through Comm_WAC.
''' </summary>
Public Class FrmCal_Aw
    Inherits System.Windows.Forms.Form
#Region "Window Form Designer generated code"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Private Shared m_vb6FormDefInstance As FrmCal_Aw
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' The getter returns one shared form. It creates a new one on first use, or when the previous
    ''' one has been disposed, so callers never receive a disposed form.
    ''' </summary>
    Public Shared Property DefInstance() As FrmCal_Aw
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FrmCal_Aw
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FrmCal_Aw)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' This stays False while Load sets the radio buttons and the combo box, so the change handlers
    ''' that fire then do not write to the registry.
    ''' </summary>
    Private myFormLoadFlag As Boolean
    ''' <summary>
    ''' This becomes True when LblMeasureAwTitle is clicked and is reset only by Load. While it is
    ''' True, Enable_Rows lets the operator type measured values into the rows in use.
    ''' </summary>
    Private Aw_EditEnable As Boolean
    ''' <summary>
    ''' 1-based, re-dimensioned for each sampling run.
    ''' </summary>
    Private myAw() As Single
    ''' <summary>
    ''' This counts whole seconds through TmrSampleInterval. The sampling loop compares it with
    ''' mySampleTime_Limit, which holds SetData.SampleTime as it was when the run started.
    ''' </summary>
    Private mySampleTime As Integer
    Private mySampleTime_Limit As Integer
    ''' <summary>
    ''' This is shared between the sampling loop and BtnStartStop_Click, which can run inside that
    ''' loop's DoEvents calls. The status goes NONE to BUSY, then to FINISH, STOP or ERROR_STOP,
    ''' then back to NONE.
    ''' </summary>
    Private mySampleStatus As EnumSampleStatus
    ''' <summary>
    ''' Index 0 is not used. A True flag means Aw_Ave holds a value for that point, either from a
    ''' finished run or typed in, and BtnCal_Click requires it for every point in use.
    ''' </summary>
    Private mySampleFinishFlag(3) As Boolean
    ''' <summary>
    ''' This is the number of readings stored in myAw during the current run, and it is the divisor
    ''' for the average.
    ''' </summary>
    Private myMeasureCount As Integer
    ''' <summary>
    ''' TmrMeasure sets this every 500 ms. The sampling loop clears it after each wait, so one
    ''' reading is taken per tick.
    ''' </summary>
    Private myMeasureFlag As Boolean
    ''' <summary>
    ''' Several handlers reuse this shared buffer, both for control names and for device replies.
    ''' </summary>
    Private splitdt() As String
    ''' <summary>
    ''' Aw_Std and Aw_Ave use points 1..3; AwCoefs uses segments 1..2, the ones Comm_WAC sends.
    ''' </summary>
    Private Aw_Std(3) As Single
    Private Aw_Ave(3) As Single
    Private AwCoefs(2) As AwAdjustCoefs_t
    ''' <summary>
    ''' BtnCal_Click builds this CSV text. The same text is shown in TxtAwCoefs and written by
    ''' FileResult_DataSave.
    ''' </summary>
    Private FileSaveData As String

    Private LblPointNo() As Label
    Private TxtStdAw() As TextBox
    Private TxtAw() As TextBox
    Private BtnStartStop() As Button

    Private Sub FrmCal_Aw_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim CtlTop As Integer

        '
        ' 起動時に読み込まれない設定をロードする
        '
        Reg_Load_StdAw()
        Reg_Load_CalMode()
        Reg_Load_Aw_LineType()
        Reg_Load_SampleTime()
        Reg_Load_SerialNo()

        With CboLineType
            ' Clearing the list first keeps a repeated Load from adding the items twice.
            .Items.Clear()
            ' Index n means n+1 points.
            .Items.Add(My.Resources.USER_LINE_TYPE_0)
            .Items.Add(My.Resources.USER_LINE_TYPE_1)
            .Items.Add(My.Resources.USER_LINE_TYPE_2)
        End With
        RdoQuick.Text = My.Resources.MSG_MODE_QUICK
        RdoStability.Text = My.Resources.MSG_MODE_STABILITY

        mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
        Aw_EditEnable = False

        '
        ' オペレーター名リストボックス内容作成
        '
        For Each Name As String In OperatorInfo.OperatorNames
            CboOperatorName.Items.Add(Name)
        Next

        ' Each array gets elements 0 to 3. Rows use 1 to 3, and element 0 stays Nothing.
        ReDim LblPointNo(3)
        ReDim TxtStdAw(3)
        ReDim TxtAw(3)
        ReDim BtnStartStop(3)

        '
        ' コントロール追加開始
        '
        SuspendLayout()
        For i = 1 To 3
            ' Rows are placed 23 pixels apart: row 1 at 0, row 2 at 23 and row 3 at 46.
            CtlTop = 23 * (i - 1)
            ' ラベル(No)
            LblPointNo(i) = New Label
            With LblPointNo(i)
                ' Handlers recover the point index from the part after "_".
                .Name = "lblPointNo_" + i.ToString()
                .Location = New System.Drawing.Point(0, CtlTop)
                .Size = New Size(47, 21)
                .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                .Text = i.ToString
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With

            ' テキストボックス（基準Aw）
            TxtStdAw(i) = New TextBox
            With TxtStdAw(i)
                .Name = "TxtStdAw_" + i.ToString
                .Location = New System.Drawing.Point(47, CtlTop)
                .Size = New Size(72, 21)
                ' The reference boxes take tab indexes 1 to 3 and the measured boxes 4 to 6, so
                ' Tab moves down the reference column first.
                .TabIndex = i
                AddHandler .Validating, AddressOf TxtStdAw_Validating
                AddHandler .Validated, AddressOf TxtStdAw_Validated
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            End With

            ' テキストボックス（計測Aw）
            TxtAw(i) = New TextBox
            With TxtAw(i)
                .Name = "TxtAw_" + i.ToString()
                .Location = New System.Drawing.Point(119, CtlTop)
                .Size = New Size(72, 21)
                .TabIndex = i + 3
                .MaxLength = 10
                ' The measured boxes start read-only and out of the tab order. Enable_Rows opens
                ' them only once manual entry has been allowed.
                .ReadOnly = True
                .TabStop = False
                AddHandler .Validating, AddressOf TxtAw_Validating
                AddHandler .Validated, AddressOf TxtAw_Validated
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            End With

            ' ボタン（サンプル開始/中止)
            BtnStartStop(i) = New Button
            With BtnStartStop(i)
                .Name = "BtnStartStop_" + i.ToString
                .Location = New System.Drawing.Point(194, CtlTop)
                .Size = New Size(60, 23)
                .Text = My.Resources.STR_START_BTN
                ' All three buttons share one handler, which gets the row number back from the
                ' button's name.
                AddHandler .Click, AddressOf BtnStartStop_Click
            End With
        Next i

        PnlSample.Controls.AddRange(LblPointNo)
        PnlSample.Controls.AddRange(TxtStdAw)
        PnlSample.Controls.AddRange(TxtAw)
        PnlSample.Controls.AddRange(BtnStartStop)
        ResumeLayout()
        '
        ' コントロール追加完了
        '

        ' デフォルト表示メッセージ
        MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)

        For i = 1 To 3
            Aw_Std(i) = SetData.StdAw(i)
            ' The values are shown with three decimals, so 0.5 appears as 0.500.
            TxtStdAw(i).Text = Aw_Std(i).ToString("0.000")
        Next
        NumSerialNo.Value = SetData.SerialNo
        UdSampleTime.Value = SetData.SampleTime
        ' Exactly one radio button ends up checked. Their CheckedChanged events fire here, but
        ' myFormLoadFlag is still False, so nothing is saved.
        RdoQuick.Checked = (SetData.CalMode = 0)
        RdoStability.Checked = (SetData.CalMode <> 0)

        ' Set after the values above, so that the assignment below runs
        ' CboLineType_SelectedIndexChanged, which enables the rows.
        myFormLoadFlag = True
        ' After Items.Clear the index is -1, so any stored value from 0 to 2 changes it and raises
        ' the handler. A stored value outside that range would make this assignment throw.
        CboLineType.SelectedIndex = SetData.Aw_LineType
    End Sub

    ' ＜概要＞
    ' Aw校正画面キー操作時コールバック関数
    '
    Private Sub FrmCal_Aw_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter acts like Tab and moves focus to the next control. Shift+Enter moves it back.
            ProcessTabKey(Not e.Shift)
            e.Handled = True
        End If
    End Sub

    ' ＜概要＞
    ' 基準Aw入力確定前処理
    '
    Private Sub TxtStdAw_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ctl As TextBox = CType(sender, TextBox)
        Dim Index As Integer

        ' For example, "TxtStdAw_2" splits into "TxtStdAw" and "2", giving Index 2. This depends
        ' on the name having exactly one underscore, placed before the number.
        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))
        ' A numeric entry is stored. An empty box is accepted but leaves Aw_Std unchanged, so
        ' Validated shows the old value again. Any other text cancels, which keeps focus in the
        ' box.
        If IsNumeric(ctl.Text) Then ' 入力値が数値である場合
            Aw_Std(Index) = CSng(ctl.Text)
        ElseIf ctl.Text <> "" Then
            e.Cancel = True
        End If
    End Sub

    ' ＜概要＞
    ' 基準Aw入力確定後処理
    '
    Private Sub TxtStdAw_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As TextBox = CType(sender, TextBox)

        splitdt = ctl.Name.Split("_"c)
        ' The text is redisplayed from the stored value, so "0.5" becomes "0.500" and an emptied
        ' box gets its previous value back.
        ctl.Text = Aw_Std(CInt(splitdt(1))).ToString("0.000")
    End Sub

    ' ＜概要＞
    ' 計測Aw入力確定前処理
    '
    Private Sub TxtAw_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ctl As TextBox = CType(sender, TextBox)
        Dim Index As Integer

        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))
        If IsNumeric(ctl.Text) Then ' 入力値が数値である場合
            Aw_Ave(Index) = CSng(ctl.Text)
            ' A typed value counts as a sampled point.
            mySampleFinishFlag(Index) = True
        Else
            ' Clearing the box marks the point as not sampled, so BtnCal_Click will refuse to
            ' calculate until the point is sampled or typed in again.
            mySampleFinishFlag(Index) = False
            If ctl.Text <> "" Then
                e.Cancel = True
            End If
        End If
    End Sub

    ' ＜概要＞
    ' 計測Aw入力確定後処理
    '
    Private Sub TxtAw_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As TextBox = CType(sender, TextBox)
        Dim Index As Integer

        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))
        ' A cleared box is left blank instead of being reformatted.
        If mySampleFinishFlag(Index) Then
            ctl.Text = Aw_Ave(Index).ToString("0.000")
        End If
    End Sub

    ' ＜概要＞
    ' 計測Aw表示ラベルクリック処理（計測値の手入力を許可する）
    '
    Private Sub LblMeasureAwTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LblMeasureAwTitle.Click
        ' Nothing in this form sets the flag back to False, so manual entry stays allowed until
        ' the form is loaded again.
        Aw_EditEnable = True
        Enable_Rows()
    End Sub

    ' ＜概要＞
    ' Calモード選択処理
    '
    Private Sub RdoQuick_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RdoQuick.CheckedChanged
        If myFormLoadFlag Then
            ' Quick is stored as 0 and Stability as 1. Load treats any non-zero value as
            ' Stability.
            SetData.CalMode = If(RdoQuick.Checked, 0, 1)
            Reg_Save_CalMode()
        End If
    End Sub

    ' ＜概要＞
    ' ＬｉｎｅＴｙｐｅ選択処理
    '
    Private Sub CboLineType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CboLineType.SelectedIndexChanged
        If myFormLoadFlag Then
            ' The index, from 0 to 2, is saved as it is, so the number of points is this value
            ' plus one.
            SetData.Aw_LineType = CboLineType.SelectedIndex
            Reg_Save_Aw_LineType()
            Enable_Rows()
        End If
    End Sub

    ' ＜概要＞
    ' 製造番号確定処理
    '
    Private Sub NumSerialNo_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NumSerialNo.Validated
        ' The serial number is saved as soon as the control is validated, without waiting for OK.
        SetData.SerialNo = CLng(NumSerialNo.Value)
        Reg_Save_SerialNo()
    End Sub

    ' ＜概要＞
    ' サンプル時間確定処理
    '
    Private Sub UdSampleTime_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UdSampleTime.Validated
        ' Like the serial number, the sample time is saved as soon as the control is validated.
        ' The next sampling run reads it from SetData.
        SetData.SampleTime = CInt(UdSampleTime.Value)
        Reg_Save_SampleTime()
    End Sub

    ' ＜概要＞
    ' 計測点の行を LineType に合わせて使用可能/不能にする
    '
    Private Sub Enable_Rows()
        Dim i As Integer
        ' An index of 0 to 2 gives 1 to 3 points in use. An index of -1 gives 0, which disables
        ' every row.
        Dim cnt As Integer = CboLineType.SelectedIndex + 1

        For i = 1 To 3
            LblPointNo(i).Enabled = (i <= cnt)
            TxtStdAw(i).Enabled = (i <= cnt)
            TxtAw(i).Enabled = (i <= cnt)
            ' A measured box is editable only when manual entry is allowed and its row is in use.
            ' TabStop follows ReadOnly, so Tab skips boxes that cannot be edited.
            TxtAw(i).ReadOnly = Not (Aw_EditEnable And i <= cnt)
            TxtAw(i).TabStop = Not TxtAw(i).ReadOnly
            BtnStartStop(i).Enabled = (i <= cnt)
            ' Rows beyond the point count are blanked and must be sampled again.
            If i > cnt Then
                ' For example, going from three points to two blanks row 3, clears its colour and
                ' clears its finish flag.
                LblPointNo(i).BackColor = System.Drawing.SystemColors.Control
                mySampleFinishFlag(i) = False
                TxtAw(i).Text = ""
            End If
        Next
    End Sub

    ' ＜概要＞
    ' 計測Aw開始/中止ボタン処理
    '
    Private Sub BtnStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim ctl As Button = CType(eventSender, System.Windows.Forms.Button)
        Dim Index As Integer

        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))

        Select Case mySampleStatus
            Case EnumSampleStatus.mcSAMPLE_NONE
                ' The finish flag is cleared before the run, so a run that is stopped or fails
                ' leaves the point unsampled.
                mySampleFinishFlag(Index) = False
                LblPointNo(Index).BackColor = System.Drawing.SystemColors.Control
                ' Readings arrive about every 500 ms: two slots a second plus one.
                ReDim myAw(SetData.SampleTime * 2 + 1)
                ' This limit is in seconds, and the loop compares it with the count kept by
                ' TmrSampleInterval.
                mySampleTime_Limit = SetData.SampleTime
                ' A False result means a communication failure, and the procedure has already
                ' shown its message. After True, the status is either FINISH or STOP.
                If MultiPoint_ManualSamplingProc(Index) Then
                    Select Case mySampleStatus
                        Case EnumSampleStatus.mcSAMPLE_STOP
                            LblMessage.Text = My.Resources.DLGMSG_CANCEL_POINT_SAMPLE
                        Case EnumSampleStatus.mcSAMPLE_FINISH
                            LblMessage.Text = String.Format(My.Resources.DLGMSG_FINISH_POINT_SAMPLE, Index.ToString())
                    End Select
                End If
                ' Setting NONE here lets the next click start a new run.
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
            Case EnumSampleStatus.mcSAMPLE_BUSY
                ' Runs inside the DoEvents pump of the sampling loop; that loop sees the STOP.
                mySampleStatus = EnumSampleStatus.mcSAMPLE_STOP
        End Select
    End Sub

    ' ＜概要＞
    ' 係数リセットボタン処理
    '
    Private Sub BtnCoefsReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCoefsReset.Click
        Dim result As MsgBoxResult
        Dim status As EnumCOMM_RESPONSE
        Dim commDt As String = ""

        ' The wording of the question depends on the calibration mode.
        result = DispMessage_Query_AwCoefsReset(SetData.CalMode)

        If result = MsgBoxResult.Yes Then
            If Comm_DeviceCheck() = EnumUSB_DeviceStatus.USB_STATUS_OK Then
                ' ユーザー係数を初期化する
                status = Comm_ACI(3, commDt)

                ' Any status other than OK is reported with the timeout message.
                If status <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                    DispMessage_Error_CommTimeout()
                Else
                    DispMessage_Finish_AwCoefsReset(SetData.CalMode)
                End If
            End If
        End If

        ' The device is closed on every path, including when the operator answers No.
        Usb_DeviceClose()
    End Sub

    ' ＜概要＞
    ' 計算実行ボタン処理
    '
    Private Sub BtnCal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCal.Click
        Dim i As Integer
        Dim aw_data As Single
        Dim LineTypeCnt As Integer = CboLineType.SelectedIndex + 1

        '
        ' すべての計測データが取得されているのかチェックする
        '
        For i = 1 To LineTypeCnt
            If Not mySampleFinishFlag(i) Then
                DispMessage_Error_NoSamplePoint()
                MyDispMessage(EnumMSGID.MSGID_NO_FINISH_POINT)
                Exit Sub
            End If
        Next

        ' The values are read again from the boxes. A non-numeric box is taken as 0.
        For i = 1 To LineTypeCnt
            Aw_Std(i) = If(IsNumeric(TxtStdAw(i).Text), CSng(TxtStdAw(i).Text), 0)
            Aw_Ave(i) = If(IsNumeric(TxtAw(i).Text), CSng(TxtAw(i).Text), 0)
        Next

        ' 基準Awは点ごとに大きくなること
        For i = 2 To LineTypeCnt
            ' For example, 0.330, 0.753 and 0.973 pass. An equal or smaller value rejects the
            ' calculation before anything is saved.
            If Aw_Std(i) <= Aw_Std(i - 1) Then
                DispMessage_Error_StdAw_Setting()
                Exit Sub
            End If
        Next

        ' All three values are saved, so rows beyond the point count keep their earlier values in
        ' the registry.
        For i = 1 To 3
            SetData.StdAw(i) = Aw_Std(i)
        Next
        Reg_Save_StdAw()

        ' Unused segments are written to the device as a=1, b=0 over the whole range.
        For i = 1 To 2
            AwCoefs(i).a = 1
            AwCoefs(i).b = 0
            AwCoefs(i).Aw = 1
        Next i

        If LineTypeCnt = 1 Then
            ' 1点校正はオフセットのみ
            AwCoefs(1).b = Aw_Std(1) - Aw_Ave(1)
        End If

        ' Segment i maps the measured range Ave(i)..Ave(i+1) onto Std(i)..Std(i+1) as a*measured
        ' + b; Aw is the segment's upper measured bound.
        For i = 1 To LineTypeCnt - 1
            ' For example, measured 0.340 and 0.760 against references 0.330 and 0.753 give
            ' aw_data = 0.420, a = 0.423 / 0.420 ≈ 1.00714, b ≈ 0.330 − 0.34243 ≈ −0.01243 and Aw
            ' = 0.760. Then a × 0.760 + b gives 0.753.
            aw_data = Aw_Ave(i + 1) - Aw_Ave(i)
            ' When two measured values are equal, the segment keeps a = 1, b = 0 and Aw = 1
            ' instead of dividing by zero.
            If aw_data <> 0 Then
                AwCoefs(i).Aw = Aw_Ave(i + 1)
                AwCoefs(i).a = (Aw_Std(i + 1) - Aw_Std(i)) / aw_data
                AwCoefs(i).b = Aw_Std(i) - AwCoefs(i).a * Aw_Ave(i)
            End If
        Next i

        ' The text is cleared first, so each calculation rebuilds the whole CSV text.
        FileSaveData = ""
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_CALIB_DATE, DateTimePicker.Text))
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_OPERATOR_NAME, CboOperatorName.Text))
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_COMMENT, TxtMemo.Text))
        FileSave_Add(String.Format("{0},{1}", My.Resources.TITLE_CALIB_MODE, If(RdoQuick.Checked, RdoQuick.Text, RdoStability.Text)))
        ' The line type is written as the combo index, from 0 to 2, not as the number of points.
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_LINETYPE, CboLineType.SelectedIndex.ToString()))
        ' The serial number is padded to six digits, so 1234 is written as 001234.
        FileSave_Add(String.Format("{0},{1}", My.Resources.TITLE_SERIAL_NO, SetData.SerialNo.ToString("000000")))
        FileSave_Add("")
        FileSave_Add(My.Resources.MSG_FILE_TITLE_MEASURE_DATA)
        FileSave_Add(My.Resources.TITLE_CALDATA_ITEM_TITLE)
        For i = 1 To LineTypeCnt
            FileSave_Add(String.Format("{0},{1},{2}", i, Aw_Std(i).ToString("0.000"), Aw_Ave(i).ToString("0.000")))
        Next
        FileSave_Add("")
        FileSave_Add(My.Resources.TITLE_CALIB_COEFS)
        ' Three points give two segments and two points give one. A one-point calibration still
        ' lists segment 1, which carries the offset.
        For i = 1 To Math.Max(LineTypeCnt - 1, 1)
            FileSave_Add(String.Format("a{0},{1}", i.ToString(), AwCoefs(i).a.ToString()))
            FileSave_Add(String.Format("b{0},{1}", i.ToString(), AwCoefs(i).b.ToString()))
            FileSave_Add(String.Format("Aw{0},{1}", i.ToString(), AwCoefs(i).Aw.ToString("0.000")))
        Next

        ' The box starts as an exact copy of FileSaveData. Only the box gets a file-name line
        ' later, when the file is saved.
        TxtAwCoefs.Text = FileSaveData
        MyDispMessage(EnumMSGID.MSGID_FINISH_CAL_COEFS)

        ' These buttons are enabled only once the coefficients have been calculated.
        BtnFileSave.Enabled = True
        BtnSet.Enabled = True
        BtnOK.Enabled = True
    End Sub

    ' ＜概要＞
    ' 計算データファイルデータ保存処理
    '
    Private Sub BtnFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnFileSave.Click
        ' The default name uses the local time down to the second, so names sort by time. The
        ' return value from 0 to 2 selects the message.
        Select Case FileResult_DataSave("Aw_" + Now.ToString("yyyyMMddHHmmss") + ".csv")
            Case 0 ' Save完了
                DispMessage_Finish_CalData_FileSave()
            Case 1 ' Save処理エラー
                DispMessage_Error_FileSave()
            Case 2 ' キャンセル
                DispMessage_Cancel_FileSave()
        End Select
    End Sub

    ' ＜概要＞
    ' 係数設定ボタン処理
    '
    Private Sub BtnSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnSet.Click
        Dim status As Integer

        ' Set_AwCoefs pumps DoEvents, so the controls are disabled meanwhile.
        GrpSample.Enabled = False
        GrpCoefs.Enabled = False
        GrpInfo.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False

        ' Set_AwCoefs returns 1 only when the device accepted the coefficients.
        status = Set_AwCoefs()

        GrpSample.Enabled = True
        GrpCoefs.Enabled = True
        GrpInfo.Enabled = True
        BtnOK.Enabled = True
        ' Once the coefficients are written, the form can only be left with OK.
        BtnCancel.Enabled = (status <> 1)
    End Sub

    ' ＜概要＞
    ' ＯＫボタン処理
    '
    Private Sub BtnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnOK.Click
        Dim i As Integer

        '
        ' オペレータ名を更新する
        '
        With OperatorInfo
            ' The stored list is rebuilt from the combo items and blank names are dropped. If the
            ' combo is empty, the stored list is left as it was.
            If CboOperatorName.Items.Count > 0 Then
                .OperatorNames = New Collection
                For i = 0 To CboOperatorName.Items.Count - 1
                    If Trim(CboOperatorName.Items.Item(i).ToString()) <> "" Then
                        .OperatorNames.Add(CboOperatorName.Items.Item(i))
                    End If
                Next
            End If
            ' The last operator is taken from the combo text even when that text is blank.
            .LastOperator = CboOperatorName.Text
            Reg_Save_OperatorInfo()
        End With

        Me.Close()
    End Sub

    ' ＜概要＞
    ' ＣＡＮＣＥＬボタン処理
    '
    Private Sub BtnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCancel.Click
        ' Close ends ShowDialog; the caller disposes the form.
        If DispMessage_Query_CalAw_Cancel() = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ' ＜概要＞
    ' Aw係数を設定する
    '
    ' ＜戻り値＞
    ' 1 : 設定完了, 0 : 失敗
    '
    Private Function Set_AwCoefs() As Integer
        Dim response As EnumCOMM_RESPONSE
        Dim ret As Integer
        Dim commDt As String

        ' When the device check fails, the function returns 0 without sending anything and shows
        ' no message of its own.
        If Comm_DeviceCheck() <> EnumUSB_DeviceStatus.USB_STATUS_OK Then
            ret = 0
        Else
            RetryCount = 0
            ' A value of -1 means try again. The loop ends only when a reply sets 0 or 1.
            ret = -1
            Do
                ' DoEvents runs on each attempt to keep the window painting while BtnSet_Click has
                ' its groups disabled.
                System.Windows.Forms.Application.DoEvents()
                commDt = ""
                response = Comm_WAC(SetData, AwCoefs, TxtMemo.Text, CboOperatorName.Text, commDt)

                Select Case response
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        ret = 1
                        DispMessage_Finish_AwCoefsSet()
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_NotAccept()
                        ret = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        ' RetryCount was reset before the loop, so the third timeout in a row
                        ' gives up.
                        RetryCount += 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            ret = 0
                        End If
                    Case Else
                        ret = 0
                End Select
            Loop While ret = -1
        End If

        ' The device is closed whatever the result.
        Usb_DeviceClose()

        Set_AwCoefs = ret
    End Function

    ' ＜概要＞
    ' 計測タイマティック処理
    '
    Private Sub TmrMeasure_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TmrMeasure.Tick
        ' Ticks that arrive while the loop is still waiting for a reply only set the flag again,
        ' so they merge into one reading.
        myMeasureFlag = True
    End Sub

    ' ＜概要＞
    ' 計測間隔タイマ処理
    '
    Private Sub TmrSampleInterval_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TmrSampleInterval.Tick
        ' This count drives both the progress bar and the end of the run.
        mySampleTime += 1
    End Sub

    ' ＜概要＞
    ' 各種ボタンを使用可能/不能にする（サンプリング中）
    '
    Private Sub Button_Enable(ByVal enable As Boolean)
        GrpSampleSet.Enabled = enable
        GrpCoefs.Enabled = enable
        BtnCoefsReset.Enabled = enable
        BtnCancel.Enabled = enable
        ' File Save, Set and OK wait for the next calculation.
        BtnFileSave.Enabled = False
        BtnSet.Enabled = False
        BtnOK.Enabled = False
    End Sub

    ' ＜概要＞
    ' 指定された計測ポイントのAwデータを複数取得し、平均を求める
    '
    ' ＜戻り値＞
    ' False : 通信エラー
    '
    ' ＜引数＞
    ' index ：計測ポイント
    '
    Private Function MultiPoint_ManualSamplingProc(ByVal Index As Integer) As Boolean
        Dim i As Integer
        Dim aw As Single
        Dim status As EnumCOMM_RESPONSE
        Dim ret As Boolean = True
        Dim AwSum As Single
        Dim commDt As String

        ' The box is emptied first, so it shows only readings from this run.
        TxtAw(Index).Text = ""

        With PrgSampleTime
            ' The progress bar's maximum is in seconds, matching the ticks of TmrSampleInterval.
            .Maximum = SetData.SampleTime
            .Value = 0
        End With
        ' This button stays active as Stop; the other Start buttons are disabled.
        For i = 1 To 3
            If i <> Index Then BtnStartStop(i).Enabled = False
        Next
        Button_Enable(False)
        BtnStartStop(Index).Text = My.Resources.STR_STOP_BTN

        ' When no device is found, the sampling is skipped and the status stays NONE.
        If Comm_DeviceCheck() <> EnumUSB_DeviceStatus.USB_STATUS_OK Then
            MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
            ret = False
        Else
            mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY
            MyDispMessage(EnumMSGID.MSGID_EXEC_SAMPLE)
            myMeasureCount = 0
            mySampleTime = 0
            myMeasureFlag = False
            TmrMeasure.Interval = 500 ' every 0.5[S]
            TmrMeasure.Enabled = True
            TmrSampleInterval.Interval = 1000
            TmrSampleInterval.Enabled = True

            Do
                ' The wait pumps messages, so the Stop click and both ticks are handled here.
                Do Until myMeasureFlag
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' The flag is cleared so that the next reading waits for the next tick.
                myMeasureFlag = False

                RetryCount = 0
                ' Up to three timeouts a reading; any other non-OK reply ends the run as an error.
                Do
                    System.Windows.Forms.Application.DoEvents()
                    commDt = ""
                    status = Comm_RMA(2, commDt)
                    If status = EnumCOMM_RESPONSE.COMM_RES_OK Then
                        ' 2番目の項目が Aw×1000 (4桁)
                        splitdt = commDt.Split(","c)
                        ' For example, a second field of "0753" gives 753 / 1000 = 0.753. The
                        ' field needs at least four characters.
                        aw = CSng(splitdt(1).Substring(0, 4)) / 1000
                        myMeasureCount += 1
                        myAw(myMeasureCount) = aw
                        ' Each raw reading is shown as it arrives. The average replaces it at the
                        ' end.
                        TxtAw(Index).Text = aw.ToString("0.000")
                    ElseIf status <> EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                        Exit Do
                    Else
                        RetryCount += 1
                        If RetryCount >= 3 Then
                            Exit Do
                        End If
                    End If
                Loop Until status = EnumCOMM_RESPONSE.COMM_RES_OK

                ' The value is capped because mySampleTime can pass the maximum before the loop
                ' notices.
                PrgSampleTime.Value = Math.Min(mySampleTime, PrgSampleTime.Maximum)

                If status <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                ElseIf mySampleTime >= mySampleTime_Limit And mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY Then
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_FINISH
                End If
            Loop Until mySampleStatus <> EnumSampleStatus.mcSAMPLE_BUSY

            TmrMeasure.Enabled = False
            TmrSampleInterval.Enabled = False

            Select Case mySampleStatus
                ' A stopped run leaves the finish flag False and takes no average.
                Case EnumSampleStatus.mcSAMPLE_STOP
                    DispMessage_Stop_Sample()
                Case EnumSampleStatus.mcSAMPLE_ERROR_STOP
                    LblPointNo(Index).BackColor = System.Drawing.Color.Red
                    MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
                    ret = False
                Case Else
                    mySampleFinishFlag(Index) = True
                    LblPointNo(Index).BackColor = System.Drawing.Color.LightGreen

                    AwSum = 0
                    For i = 1 To myMeasureCount
                        AwSum = AwSum + myAw(i)
                    Next
                    ' A run reaches this branch only after at least one OK reading, so the count
                    ' is never 0 here. For example, 0.752, 0.754 and 0.753 average to 0.753.
                    Aw_Ave(Index) = AwSum / myMeasureCount
                    TxtAw(Index).Text = Aw_Ave(Index).ToString("0.000")
                    MyDispMessage(EnumMSGID.MSGID_FINISH_SAMPLE)
            End Select
        End If

        ' This cleanup runs on every path, including when no device is found.
        PrgSampleTime.Value = 0
        ' Enable_Rows turns back on the Start buttons that were disabled above, for the rows still
        ' in use.
        Enable_Rows()
        Button_Enable(True)
        BtnStartStop(Index).Text = My.Resources.STR_START_BTN

        Usb_DeviceClose()
        Return ret
    End Function

    ' ＜概要＞
    ' 指定されたステータスに応じたメッセージを表示する
    '
    Private Sub MyDispMessage(ByVal MsgId As EnumMSGID)
        ' Both labels get the same text except after a calculation, when the sampling label is
        ' blanked. An ID not listed here leaves both labels unchanged.
        Select Case MsgId
            Case EnumMSGID.MSGID_NO_SAMPLE
                LblMessage.Text = My.Resources.MSG_NO_SAMPLE
                LblSampleMessage.Text = My.Resources.MSG_NO_SAMPLE
            Case EnumMSGID.MSGID_NO_FINISH_POINT
                LblMessage.Text = My.Resources.MSG_NO_FINISH_POINT
                LblSampleMessage.Text = My.Resources.MSG_NO_FINISH_POINT
            Case EnumMSGID.MSGID_EXEC_SAMPLE
                LblMessage.Text = My.Resources.MSG_EXEC_SAMPLE
                LblSampleMessage.Text = My.Resources.MSG_EXEC_SAMPLE
            Case EnumMSGID.MSGID_FINISH_SAMPLE
                LblMessage.Text = My.Resources.MSG_FINISH_SAMPLE
                LblSampleMessage.Text = My.Resources.MSG_FINISH_SAMPLE
            Case EnumMSGID.MSGID_FINISH_CAL_COEFS
                LblMessage.Text = My.Resources.MSG_FINISH_AW_COEFS
                LblSampleMessage.Text = My.Resources.MSG_BLANK
            Case EnumMSGID.MSGID_ERROR_COMM
                LblMessage.Text = My.Resources.MSG_ERROR_COMM
                LblSampleMessage.Text = My.Resources.MSG_ERROR_COMM
        End Select
    End Sub

    ' ＜概要＞
    ' オペレータ名称リストボックスのキー入力処理（追加処理）
    '
    Private Sub CboOperatorName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CboOperatorName.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Call OperatorName_Add(CboOperatorName.Text)
        End If
    End Sub

    ' ＜概要＞
    ' オペレータ名称リストボックス確定時の処理（追加処理）
    '
    Private Sub CboOperatorName_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CboOperatorName.Validating
        Call OperatorName_Add(CboOperatorName.Text)
    End Sub

    ' ＜概要＞
    ' オペレータ名称リストボックス確定時の処理
    '
    Private Sub OperatorName_Add(ByVal Name As String)
        With CboOperatorName
            .Text = Trim(Name)
            ' The match is exact and case-sensitive, so names that differ only in case are added
            ' as separate entries. An empty name is added too, and BtnOK_Click drops blank items
            ' when it stores the list.
            If .Items.IndexOf(.Text) = -1 Then
                ' 新規追加データの場合
                .Items.Add(.Text)
            End If
            .SelectedItem = .Text
        End With
    End Sub

    ' ＜概要＞
    ' 計算データ追記作成
    '
    Private Sub FileSave_Add(ByVal str As String)
        ' Each piece of text ends with CRLF, so every FileSave_Add call makes one line.
        FileSaveData = FileSaveData & str & vbCrLf
    End Sub

    ' ＜概要＞
    ' 計算データファイル作成
    '
    ' ＜戻り値＞
    ' 0 : 正常終了, 1 : 異常終了, 2 : キャンセル
    '
    Private Function FileResult_DataSave(ByVal InitFileName As String) As Integer
        Dim SaveFileName As String
        Dim SplitFileName() As String
        Dim FileNum As Integer
        Dim i As Integer

        With DlgFileSave
            .AddExtension = True
            .Filter = My.Resources.CSV_FILE_FILTER
            .FilterIndex = 0
            .InitialDirectory = DataSaveFolder
            .FileName = InitFileName
            .Title = My.Resources.CSV_FILE_SAVE_TITLE

            ' Closing or cancelling the dialog returns 2 without touching the box or the file.
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return 2
            End If
            SaveFileName = .FileName
        End With

        ' The last path piece is the bare file name; the rest is kept as the next folder.
        SplitFileName = SaveFileName.Split("\"c)
        ' Only the box gets the file-name line, and each save adds another one at the top.
        ' FileSaveData is written without it.
        TxtAwCoefs.Text = String.Format("{0},{1}", My.Resources.FILE_TITLE_FILE_NAME, SplitFileName(SplitFileName.GetUpperBound(0))) & vbCrLf & TxtAwCoefs.Text

        Try
            FileNum = FreeFile()
            ' Output mode replaces any existing file. PrintLine adds one more line break after
            ' text that already ends in CRLF.
            FileOpen(FileNum, SaveFileName, OpenMode.Output)
            PrintLine(FileNum, FileSaveData)
            FileClose(FileNum)

            DataSaveFolder = ""
            For i = 0 To SplitFileName.GetUpperBound(0) - 1
                DataSaveFolder = DataSaveFolder + SplitFileName(i) + "\"
            Next i
            Call Reg_Save_DataSaveFolder()

            Return 0
        Catch ex As Exception
            ' Any exception while writing returns 1, and the remembered folder is left unchanged.
            Return 1
        End Try
    End Function

End Class
