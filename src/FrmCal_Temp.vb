' Runs a temperature calibration dialog for two to six reference points, where the number of
' points comes from the line-type list. For each point it pairs a typed reference temperature with
' a measured one, which is either entered by hand or averaged from device readings polled over a
' set sample time. From those pairs it computes a slope, an offset and an upper bound for each
' segment between neighbouring points, shows them, can write them to a CSV file, and can send them
' to the device. Per-point state lives in parallel 1-based arrays of controls and values built at
' load. The handlers gate the flow: sampling first asks for a coefficient reset unless one was
' done or declined; calculation needs every active point flagged; and only calculation enables the
' save, set and OK buttons.
Option Strict Off
Option Explicit On

Public Class FrmCal_Temp
    Inherits System.Windows.Forms.Form
#Region "Window Form Designer generated code"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Holds the one shared form that DefInstance hands out; the setter lets callers replace or
    ''' clear it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As FrmCal_Temp
    ''' <summary>
    ''' True only while the DefInstance getter is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As FrmCal_Temp
        Get
            ' A new form is made when none exists or the previous one was disposed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FrmCal_Temp
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FrmCal_Temp)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Guards CboLineType_SelectedIndexChanged: until Load sets it, selection changes neither
    ''' persist settings nor touch the per-point controls, which Load creates.
    ''' </summary>
    Private myFormLoadFlag As Boolean
    ''' <summary>
    ''' Set by clicking the measured-temperature title; the line-type handler reads it to decide
    ''' whether the measured boxes of active rows stay editable.
    ''' </summary>
    Private Temp_EditEnable As Boolean
    ''' <summary>
    ''' Reading buffer for one sampling run, filled from index 1 and resized before each run in
    ''' BtnStartStop_Click.
    ''' </summary>
    Private myTemp() As Single
    Private mySampleTime As Integer
    Private mySampleTime_Limit As Integer
    Private mySampleTimeoutFlag As Boolean
    ''' <summary>
    ''' Shared between the start/stop click handler and the sampling loop, which is how a second
    ''' click stops a running sample.
    ''' </summary>
    Private mySampleStatus As EnumSampleStatus
    ''' <summary>
    ''' Per-point done flags, indices 1 to 6 with 0 unused; set by a finished sampling run or a
    ''' numeric manual entry and checked by BtnCal_Click.
    ''' </summary>
    Private mySampleFinishFlag(6) As Boolean
    Private TotalSampleFinishFlag As Boolean
    Private myMeasureCount As Integer
    Private myMeasureCount_Limit As Integer
    Private myMeasureFlag As Boolean
    ''' <summary>
    ''' True once Temp_CoefsReset's first device command succeeds; BtnCancel_Click then sends its
    ''' closing device command, and Set_TempCoefs clears it.
    ''' </summary>
    Private myCalTempFlag As Boolean
    ''' <summary>
    ''' myCoefsResetFlag records a successful reset, and myCoefsResetMaskFlag records that the user
    ''' declined one, so the start handler stops asking until BtnNewSample_Click clears both.
    ''' </summary>
    Private myCoefsResetFlag As Boolean
    Private myCoefsResetMaskFlag As Boolean
    ''' <summary>
    ''' Scratch array reused by every handler that parses a control name or a device reply; it only
    ''' ever holds the most recent split.
    ''' </summary>
    Private splitdt() As String
    ''' <summary>
    ''' Reference and measured temperature per point, indices 1 to 6.
    ''' </summary>
    Private Temp_Std(6) As Single
    Private Temp_Ave(6) As Single
    ''' <summary>
    ''' Slope, offset and upper temperature bound for each segment between neighbouring points,
    ''' indices 1 to 5.
    ''' </summary>
    Private TempCoefs(5) As TempCoefs_t
    ''' <summary>
    ''' CSV text built by the FileSave_ routines and written out by FileResult_DataSave.
    ''' </summary>
    Private FileSaveData As String

    ''' <summary>
    ''' Per-point controls created in Load, indices 1 to 6; each control's name ends in an
    ''' underscore and its row number, which the shared handlers split off to find their row.
    ''' </summary>
    Private LblPointNo() As Label
    Private TxtStdTemp() As TextBox
    Private TxtTemp() As TextBox
    Private BtnStartStop() As Button

    Private Sub FrmCal_Temp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim loopCnt As Integer
        Dim CtlTop As Integer
        Dim lblStep As Integer
        Dim lblSize As New Size(47, 19)
        Dim txtSize As New Size(72, 19)
        Dim btnSize As New Size(60, 19)

        ' Filled first so that SelectedIndex can be assigned near the end of Load; with five
        ' entries the index runs from 0 to 4.
        Make_cboLineType_List()
        myFormLoadFlag = True

        '
        ' 初期化
        '
        mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE

        myFormLoadFlag = True

        '
        ' キャリブレーション実施中フラグ初期化
        '
        myCalTempFlag = False

        '
        ' 計測値編集可能フラグを初期化
        '
        Temp_EditEnable = False

        '
        ' 敷居値設定完了フラグを初期化
        '
        Clear_SampleFinishFlag()

        '
        ' オペレーター名リストボックス内容作成
        '
        MakeOperator()

        ' Sized 0 to 6 so that a point number can be used directly as an index; slot 0 is never
        ' assigned.
        ReDim LblPointNo(6)
        ReDim TxtStdTemp(6)
        ReDim TxtTemp(6)
        ReDim BtnStartStop(6)

        '
        ' コントロール追加開始
        '
        CtlTop = 0
        ' Row pitch in pixels, equal to the control height.
        lblStep = 19
        ' Layout is suspended while the 24 row controls are built and added, then resumed once.
        SuspendLayout()
        ' Row i sits at y = 19 × (i − 1). The columns are at x 0, 47, 119 and 200: a label 47
        ' wide, two boxes 72 wide that end at 191, then the button. Row 3, for example, sits at y
        ' 38.
        For i = 1 To 6
            ' ラベル(No)
            LblPointNo(i) = New Label
            With LblPointNo(i)
                .Name = "lblPointNo_" + i.ToString()
                .Location = New System.Drawing.Point(0, CtlTop + lblStep * (i - 1))
                .Size = lblSize
                .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                .Text = i.ToString
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With

            ' テキストボックス（目盛温度）
            TxtStdTemp(i) = New TextBox
            With TxtStdTemp(i)
                .Location = New System.Drawing.Point(47, CtlTop + lblStep * (i - 1))
                .Name = "TxtStdTemp_" + i.ToString
                .Size = txtSize
                .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                ' Tab order runs down the reference column (1 to 6) and then down the measured
                ' column (7 to 12).
                .TabIndex = i
                .Text = ""
                ' All six reference boxes share one pair of handlers, which recover the row from
                ' the box name.
                AddHandler .Validating, AddressOf TxtStdTemp_Validating
                AddHandler .Validated, AddressOf TxtStdTemp_Validated
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            End With

            ' テキストボックス（計測温度）
            TxtTemp(i) = New TextBox
            With TxtTemp(i)
                .Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                .Name = "TxtTemp_" + i.ToString()
                .Location = New System.Drawing.Point(119, CtlTop + lblStep * (i - 1))
                .Size = txtSize
                .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                .TabIndex = i + 6
                .MaxLength = 10
                .Text = ""
                AddHandler .Validating, AddressOf TxtTemp_Validating
                AddHandler .Validated, AddressOf TxtTemp_Validated
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            End With

            ' ボタン（サンプル開始/中止)
            BtnStartStop(i) = New Button
            With BtnStartStop(i)
                .Name = "BtnStartStop_" + i.ToString
                .Location = New System.Drawing.Point(200, CtlTop + lblStep * (i - 1))
                .Size = btnSize
                .Text = My.Resources.STR_START_BTN
                ' All six buttons share one click handler, which reads the row from the button
                ' name.
                AddHandler .Click, AddressOf BtnStartStop_Click
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With
        Next i

        PnlSample.Controls.AddRange(LblPointNo)
        PnlSample.Controls.AddRange(TxtStdTemp)
        PnlSample.Controls.AddRange(TxtTemp)
        PnlSample.Controls.AddRange(BtnStartStop)

        ResumeLayout()
        '
        ' コントロール追加完了
        '

        '
        ' 計測値は手作業で入力するため、リードオンリーとする
        '
        For i = 1 To 6
            TxtTemp(i).Text = ""
            TxtTemp(i).ReadOnly = True
        Next

        ' デフォルト表示メッセージ
        MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)

        ' LineType
        CboLineType.SelectedIndex = MakerSetData.Temp_LineType

        ' サンプル時間
        UdSampleTime.Value = MakerSetData.Temp_SampleTime

        ' 目盛温度
        loopCnt = CboLineType.SelectedIndex + 2
        ' Active rows show the saved reference temperatures with one decimal, and the remaining
        ' rows are blanked.
        For i = 1 To loopCnt
            TxtStdTemp(i).Text = MakerSetData.stdTemp(i).ToString("0.0")
        Next
        For i = loopCnt + 1 To 6
            TxtStdTemp(i).Text = ""
        Next i

    End Sub

    ' ＜概要＞
    ' 温度係数計算画面キー操作時コールバック関数
    '
    Private Sub FrmCal_Temp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter moves focus like Tab and Shift+Enter moves it backwards; marking the key handled
        ' stops any further processing of it.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ProcessTabKey(Not e.Shift)
            e.Handled = True
        End If
    End Sub

    ' ＜概要＞
    ' 目盛温度入力確定前処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal sender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal e As System.ComponentModel.CancelEventArgs   : イベントデータを含んでいます。
    '
    Private Sub TxtStdTemp_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ctl As TextBox
        Dim Index As Integer
        Dim Temp As Single

        ctl = CType(sender, TextBox)

        '
        ' コントロール名を分解して添え字を取得する
        '
        splitdt = ctl.Name.Split("_"c)
        ' A name such as TxtStdTemp_3 splits into TxtStdTemp and 3, which gives row 3.
        Index = CInt(splitdt(1))
        ' A number is stored in Temp_Std. Any other non-empty text cancels validation and keeps
        ' focus in the box. Empty text passes and leaves the stored value unchanged, so Validated
        ' then writes that earlier value back into the box.
        If IsNumeric(ctl.Text) Then ' 入力値が数値である場合
            Temp = CSng(ctl.Text)
            Temp_Std(Index) = Temp
        Else                        ' 入力値が数値ではない場合
            If ctl.Text <> "" Then   ' スペースのみの場合
                e.Cancel = True
            End If
        End If
    End Sub

    ' ＜概要＞
    ' 目盛温度入力確定後処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal sender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal e As System.EventArgs     : イベントに关する情報
    '
    Private Sub TxtStdTemp_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As TextBox
        Dim Index As Integer

        ctl = CType(sender, TextBox)

        '
        ' コントロール名を分解して添え字を取得する
        '
        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))
        ' Re-displays the stored value with one decimal, so an entry of 25 shows as 25.0.
        TxtStdTemp(Index).Text = Temp_Std(Index).ToString("0.0")
    End Sub

    ' ＜概要＞
    ' 計測温度入力確定前処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal sender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal e As System.ComponentModel.CancelEventArgs   : イベントデータを含んでいます。
    '
    Private Sub TxtTemp_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim ctl As TextBox
        Dim Index As Integer
        Dim Temp As Single

        ctl = CType(sender, TextBox)

        '
        ' コントロール名を分解して添え字を取得する
        '
        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))
        If IsNumeric(ctl.Text) Then ' 入力値が数値である場合
            Temp = CSng(ctl.Text)
            Temp_Ave(Index) = Temp
            ' A numeric manual entry counts as a finished point for the check in BtnCal_Click, and
            ' any other text clears that flag.
            mySampleFinishFlag(Index) = True ' OKボタンを押せるようにするために追加 2020.04.02
        Else                        ' 入力値が数値ではない場合
            mySampleFinishFlag(Index) = False
            If ctl.Text <> "" Then   ' スペースのみの場合
                e.Cancel = True
            End If
        End If
    End Sub

    ' ＜概要＞
    ' 計測入力確定後処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal sender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal e As System.EventArgs     : イベントに关する情報
    '
    Private Sub TxtTemp_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As TextBox
        Dim Index As Integer

        ctl = CType(sender, TextBox)

        '
        ' コントロール名を分解して添え字を取得する
        '
        splitdt = ctl.Name.Split("_"c)
        Index = CInt(splitdt(1))
        ' Re-displays the stored measured value with one decimal, in the same way as the reference
        ' column.
        TxtTemp(Index).Text = Temp_Ave(Index).ToString("0.0")
    End Sub

    ' ＜概要＞
    ' 計測温度表示ラベルクリック処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに関する情報
    '
    Private Sub LblMeasureTempTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LblMeasureTempTitle.Click
        Dim i As Integer
        Dim cnt As Integer

        '
        ' 計測値は手入力を許可する
        '
        Temp_EditEnable = True

        cnt = CboLineType.SelectedIndex + 2
        For i = 1 To cnt
            TxtTemp(i).ReadOnly = False
            TxtTemp(i).TabStop = True
        Next i
        For i = cnt + 1 To 6
            TxtTemp(i).ReadOnly = True
            TxtTemp(i).TabStop = False
        Next i
    End Sub

    ' ＜概要＞
    ' ＬＩｎｅＴｙｐｅ選択処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub CboLineType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CboLineType.SelectedIndexChanged
        Dim i As Integer
        Dim cnt As Integer

        ' Skipped until Load sets the flag, because the per-point controls are created in Load.
        If myFormLoadFlag Then
            MakerSetData.Temp_LineType = CboLineType.SelectedIndex
            Reg_Save_MakerSetup_TempLineType()

            ' Example: index 2 gives 4 points, so rows 1 to 4 are enabled and rows 5 and 6 are
            ' disabled.
            cnt = MakerSetData.Temp_LineType + 2
            For i = 1 To cnt
                LblPointNo(i).Enabled = True
                TxtStdTemp(i).Enabled = True
                TxtStdTemp(i).TabStop = True
                TxtTemp(i).Enabled = True
                If Temp_EditEnable Then
                    TxtTemp(i).ReadOnly = False
                    TxtTemp(i).TabStop = True
                Else
                    TxtTemp(i).ReadOnly = True
                    TxtTemp(i).TabStop = False
                End If
                BtnStartStop(i).Enabled = True
            Next
            For i = cnt + 1 To 6
                LblPointNo(i).BackColor = System.Drawing.SystemColors.Control
                LblPointNo(i).Enabled = False
                TxtStdTemp(i).Enabled = False
                TxtTemp(i).Enabled = False
                TxtTemp(i).ReadOnly = True
                TxtTemp(i).TabStop = False
                BtnStartStop(i).Enabled = False
                ' Dropped rows lose their finish flag and measured text, so raising the point
                ' count again means those rows must be sampled again.
                mySampleFinishFlag(i) = False
                TxtTemp(i).Text = ""
            Next
            ' Persists the reference temperatures held in MakerSetData, not the values currently
            ' shown in the boxes.
            Reg_Save_MakerSetup_StdTemp()
        End If
    End Sub

    ' ＜概要＞
    ' サンプル時間変更処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに関する情報
    '
    Private Sub UdSampleTime_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UdSampleTime.ValueChanged

    End Sub

    ' ＜概要＞
    ' サンプル時間確定処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに関する情報
    '
    Private Sub UdSampleTime_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UdSampleTime.Validated
        ' The sample time is saved only when the control validates, and each sampling run reads it
        ' from MakerSetData when it starts.
        MakerSetData.Temp_SampleTime = CInt(UdSampleTime.Value)
        Reg_Save_MakerSetup_TempSampleTime()
    End Sub

    ' ＜概要＞
    ' 計測温度開始/中止ボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim ctl As Button
        Dim Index As Integer
        Dim ret As MsgBoxResult

        ctl = CType(eventSender, System.Windows.Forms.Button)

        '
        ' コントロール名を分解して添え字を取得する
        '
        splitdt = ctl.Name.Split("_"c)
        ' The row number comes from the button name, for example BtnStartStop_4 gives 4.
        Index = CInt(splitdt(1))

        ' The same button starts and stops a run. While MultiPoint_ManualSamplingProc pumps
        ' messages, a click on it re-enters this handler with the status BUSY.
        Select Case mySampleStatus
            Case EnumSampleStatus.mcSAMPLE_NONE
                '
                ' 敷居値リセットを実行しないで、次を実行した場合
                '
                If Not (myCoefsResetFlag) And Not (myCoefsResetMaskFlag) Then
                    ret = DispMessage_Query_TempCoefsReset_NoExecute()

                    Select Case ret
                        Case MsgBoxResult.Cancel
                            ' and do nothing
                            Exit Sub
                        Case MsgBoxResult.Yes
                            ' After a reset attempt the handler returns without sampling whatever
                            ' the outcome, so the user must press Start again; a successful reset
                            ' also disables the reset button.
                            myCoefsResetFlag = Temp_CoefsReset()
                            If Not (myCoefsResetFlag) Then
                                Exit Sub
                            Else
                                BtnCoefsReset.Enabled = False
                                Exit Sub
                            End If
                        Case MsgBoxResult.No
                            ' and do nothing
                            myCoefsResetMaskFlag = True
                    End Select
                End If
                ' Re-sampling a point that is already finished needs confirmation; any answer
                ' other than No proceeds.
                If mySampleFinishFlag(Index) Then
                    ret = DispMessage_Query_ReSampling()
                    If ret = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                mySampleFinishFlag(Index) = False
                LblPointNo(Index).BackColor = System.Drawing.SystemColors.Control
                ' With a sample time of 10 the limit is 21 and the buffer runs from 0 to 21. At
                ' one reading per 500 ms over 10 seconds, the run stores about 20 readings
                ' starting at index 1.
                myMeasureCount_Limit = (MakerSetData.Temp_SampleTime * 2) + 1
                ReDim myTemp(myMeasureCount_Limit)
                mySampleTime_Limit = MakerSetData.Temp_SampleTime
                ' True with STOP means the user stopped the run, so the point stays unfinished;
                ' True with FINISH marks the point green and finished. On False the proc has
                ' already shown the error, and nothing here changes.
                If MultiPoint_ManualSamplingProc(Index) Then
                    Select Case mySampleStatus
                        Case EnumSampleStatus.mcSAMPLE_STOP
                            LblMessage.Text = My.Resources.DLGMSG_CANCEL_POINT_SAMPLE

                            TxtStdTemp(Index).Focus()
                            mySampleFinishFlag(Index) = False
                        Case EnumSampleStatus.mcSAMPLE_FINISH
                            TxtStdTemp(Index).Focus()
                            LblMessage.Text = String.Format(My.Resources.DLGMSG_FINISH_POINT_SAMPLE, Index.ToString())

                            LblPointNo(Index).BackColor = System.Drawing.Color.LightGreen

                            mySampleFinishFlag(Index) = True
                    End Select
                End If
                ' Cleared so that the next click on any start button begins a new run.
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
            Case EnumSampleStatus.mcSAMPLE_BUSY
                ' Only changes the status; the running loop sees it after its current tick and
                ' ends.
                MultiPoint_SamplingStop()
            Case Else
                ' Any status left over from an earlier run is cleared, so the next click starts
                ' normally.
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
        End Select
    End Sub

    ' ＜概要＞
    ' 係数リセットボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnCoefsReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCoefsReset.Click
        ' Disabled after a successful reset; BtnNewSample_Click enables it again.
        myCoefsResetFlag = Temp_CoefsReset()

        If (myCoefsResetFlag) Then
            BtnCoefsReset.Enabled = False
        End If
    End Sub

    ' ＜概要＞
    ' 再頭からサンプルボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnNewSample_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnNewSample.Click
        Dim ret As MsgBoxResult
        Dim i As Integer

        '
        ' 再頭からサンプリングの確認を行う
        '
        ret = DispMessage_Query_NewSampling()

        If ret = MsgBoxResult.Yes Then ' 再頭からサンプリング
            ' Starts over by clearing every finish flag, the measured values, the results text and
            ' both reset flags, so the next start asks about a reset again. Reference temperatures
            ' are kept.
            Clear_SampleFinishFlag()

            For i = 1 To 6
                LblPointNo(i).BackColor = System.Drawing.SystemColors.Control
                TxtTemp(i).Text = ""
            Next i

            TxtTempCoefs.Text = ""

            myCoefsResetFlag = False
            myCoefsResetMaskFlag = False
            BtnCoefsReset.Enabled = True

            MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)
        End If
    End Sub
    ' ＜概要＞
    ' 計算実行ボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnCal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCal.Click
        Dim i As Integer
        Dim temp_data As Single ' 小数点以下を使用するため	2020.04.02
        Dim LineTypeCnt As Integer
        Dim StdTempSrt As Single
        Dim FileSaveStr As String

        ' Point count from the line type, 2 to 6.
        LineTypeCnt = CboLineType.SelectedIndex + 2

        '
        ' すべての計測データが取得されているのかチェックする
        '
        TotalSampleFinishFlag = Check_TotalSampleFinish(LineTypeCnt)

        ' Every active point must be flagged, either by sampling or by a numeric manual entry.
        If Not (TotalSampleFinishFlag) Then
            DispMessage_Error_NoSamplePoint()

            MyDispMessage(EnumMSGID.MSGID_NO_FINISH_POINT)
            Exit Sub
        End If

        ' Values are read again from the boxes, and a box that is not numeric counts as 0.
        For i = 1 To LineTypeCnt
            If IsNumeric(TxtStdTemp(i).Text) Then
                Temp_Std(i) = CSng(TxtStdTemp(i).Text)
            Else
                Temp_Std(i) = 0
            End If
            If IsNumeric(TxtTemp(i).Text) Then
                Temp_Ave(i) = CSng(TxtTemp(i).Text)
            Else
                Temp_Ave(i) = 0
            End If
        Next

        StdTempSrt = Temp_Std(1)

        ' Reference temperatures must rise from point to point.
        For i = 2 To LineTypeCnt
            ' The check is strict: 20, 40, 60 passes, while 20, 40, 40 stops with an error before
            ' anything is saved or computed.
            If StdTempSrt < Temp_Std(i) Then
                StdTempSrt = Temp_Std(i)
            Else
                DispMessage_Error_MultiPoint_StdTemp_Setting()
                Exit Sub
            End If
        Next

        ' 基準温度は設定値と紐付けして保存しない	2011.10.26
        For i = 1 To 6
            ' All six slots are copied, inactive rows included, before the settings are persisted.
            MakerSetData.stdTemp(i) = Temp_Std(i)
        Next

        Reg_Save_MakerSetup_StdTemp()

        ' The displayed results and the file buffer get the same header; only the file also lists
        ' each point as reference,measured.
        CalResult_Header()

        FileSave_Header()
        FileSave_Add(My.Resources.MSG_FILE_TITLE_MEASURE_DATA)
        FileSave_Add(My.Resources.MSG_FILE_TITLE_TEMP_MEASURE_ITEM)

        For i = 1 To LineTypeCnt
            FileSaveStr = Temp_Std(i).ToString("0.0")
            FileSaveStr = FileSaveStr & "," & Temp_Ave(i).ToString("0.0")

            FileSave_Add(FileSaveStr)
        Next
        FileSave_Add("")

        ' All five segments start as the identity (a 1, b 0, bound 100). Unused segments keep
        ' these values, and so do segments whose measured ends are equal.
        For i = 1 To 5
            TempCoefs(i).a = 1
            TempCoefs(i).b = 0
            TempCoefs(i).Temp = 100
        Next i

        ' Segment i maps measured to reference between points i and i+1, with a = ΔStd/ΔAve and b
        ' = Std(i) − a·Ave(i). Example: measured 10 and 30 with reference 0 and 40 give a = 40/20
        ' = 2 and b = 0 − 2·10 = −20, so a reading of 30 maps to 40.
        For i = 1 To LineTypeCnt - 1
            temp_data = Temp_Ave(i + 1) - Temp_Ave(i)
            ' A zero measured span would divide by zero, so such a segment keeps its identity
            ' values.
            If temp_data <> 0 Then
                ' Each segment's bound is the measured temperature at its upper point, except the
                ' last segment, whose bound is fixed at 100. With three points, T1 = Ave(2) and T2
                ' = 100.
                If i = LineTypeCnt - 1 Then
                    TempCoefs(i).Temp = 100
                Else
                    TempCoefs(i).Temp = Temp_Ave(i + 1)
                End If

                TempCoefs(i).a = (Temp_Std(i + 1) - Temp_Std(i)) / temp_data
                TempCoefs(i).b = Temp_Std(i) - TempCoefs(i).a * Temp_Ave(i)
            End If

        Next i

        ' Only the LineTypeCnt − 1 computed segments are listed, each as a, b and T lines, in both
        ' the display and the file buffer.
        CalResult_Add(My.Resources.MSG_FILE_TITLE_TEMP_COEFS)
        FileSave_Add(My.Resources.MSG_FILE_TITLE_TEMP_COEFS)
        For i = 1 To LineTypeCnt - 1
            FileSaveStr = String.Format("a{0},{1}", i.ToString(), TempCoefs(i).a.ToString())

            CalResult_Add(FileSaveStr)
            FileSave_Add(FileSaveStr)

            FileSaveStr = String.Format("b{0},{1}", i.ToString(), TempCoefs(i).b.ToString())

            CalResult_Add(FileSaveStr)
            FileSave_Add(FileSaveStr)

            FileSaveStr = String.Format("T{0},{1}℃", i.ToString(), TempCoefs(i).Temp.ToString("0.0"))

            CalResult_Add(FileSaveStr)
            FileSave_Add(FileSaveStr)
        Next
        CalResult_Add("")
        FileSave_Add("")

        MyDispMessage(EnumMSGID.MSGID_FINISH_CAL_COEFS)

        ' Save, Set and OK become available only here; Button_Enable after a sampling run leaves
        ' them off.
        BtnFileSave.Enabled = True
        BtnSet.Enabled = True
        BtnOK.Enabled = True
    End Sub

    ' ＜概要＞
    ' 計算データファイルデータ保存処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnFileSave.Click
        Dim TitleStr As String
        Dim Result As Integer
        ' The suggested name is Temp_ followed by a 14-digit local timestamp, and the user can
        ' change it in the dialog.
        TitleStr = "Temp_" + Now.ToString("yyyyMMddHHmmss") + ".csv"

        Result = FileResult_DataSave(TitleStr)

        Select Case Result
            Case 0 ' Save完了
                DispMessage_Finish_CalData_FileSave()
            Case 1 ' Save処理エラー
                DispMessage_Error_FileSave()
            Case 2 ' キャンセル
                DispMessage_Cancel_FileSave()
            Case Else

        End Select

    End Sub

    ' ＜概要＞
    ' 係数設定ボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnSet.Click
        Dim status As Integer

        ' Inputs are locked while Set_TempCoefs talks to the device and pumps messages.
        GrpSample.Enabled = False
        GrpCoefs.Enabled = False
        GrpInfo.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False

        status = Set_TempCoefs()

        GrpSample.Enabled = True
        GrpCoefs.Enabled = True
        GrpInfo.Enabled = True
        BtnOK.Enabled = True
        ' Once the device has accepted the coefficients, Cancel stays disabled and the dialog can
        ' only be closed through OK.
        If status = 1 Then
            BtnCancel.Enabled = False
        Else
            BtnCancel.Enabled = True
        End If
    End Sub

    ' ＜概要＞
    ' ＯＫボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnOK.Click
        '
        ' オペレータ名を更新する
        '
        Update_OperatorInfo()

        ' The operator list and the last operator are saved before closing; the Cancel path skips
        ' this.
        Me.Close()
    End Sub

    ' ＜概要＞
    ' ＣＡＮＣＥＬボタン処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' ByVal eventSender As System.Object   : イベントを発生させたオブジェクト
    ' ByVal eventArgs As System.EventArgs   : イベントに关する情報
    '
    Private Sub BtnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCancel.Click
        Dim Result As MsgBoxResult

        Result = DispMessage_Query_CalcTemp_Cancel()

        Select Case Result
            Case MsgBoxResult.Yes ' 計算を中止する場合

                ' If a reset was started on the device, a closing command is sent while the device
                ' is still reachable; otherwise only the flag is cleared.
                If myCalTempFlag Then
                    If Comm_DeviceCheck() <> EnumUSB_DeviceStatus.USB_STATUS_OK Then
                        myCalTempFlag = False
                    Else
                        Dim commDt As String

                        commDt = ""
                        Comm_OCT(2, commDt)

                        myCalTempFlag = False
                        Usb_DeviceClose()

                    End If
                End If

                Me.Close()
            Case MsgBoxResult.No ' 計算を継続する
                ' and do nothing
            Case Else
                ' and do nothing
        End Select
    End Sub

    ' ＜概要＞
    ' 未確定な計測温度を取得する
    '
    ' ＜戻り値＞
    ' 通信結果
    '
    ' ＜引数＞
    ' Temp : 計測温度
    '
    Private Function Get_Temp(ByRef temp As Single) As Integer
        Dim ReceiveStatus As Integer
        Dim response As EnumCOMM_RESPONSE
        Dim commDt As String

        '
        ' 未確定な計測温度を取得する
        '
        commDt = ""
        ' The reply is split on commas, and the first four characters of the second field are read
        ' as tenths of a degree, so a field starting 0253 gives 25.3. temp is left unchanged when
        ' the reply is empty or not OK.
        response = Comm_RMT(commDt)

        If response = EnumCOMM_RESPONSE.COMM_RES_OK Then ' RMTコマンドタイムアウトエラーでない場合
            If commDt <> "" Then
                splitdt = commDt.Split(","c)

                ReceiveStatus = CInt(splitdt(0).Substring(1, 1))
                temp = CSng(splitdt(1).Substring(0, 4)) / 10

            End If
        End If

        ' The response enum is returned as an Integer, and callers compare it with
        ' EnumCOMM_RESPONSE values.
        Get_Temp = response
    End Function

    ' ＜概要＞
    ' 温度係数(Temp)を設定する
    '
    ' ＜戻り値＞
    ' 設定結果
    '
    ' ＜引数＞
    ' なし
    '
    Private Function Set_TempCoefs() As Integer
        ' Returns 1 when the device accepted the coefficients and 0 when there is no device, an
        ' error answer or three timeouts.
        Dim response As EnumCOMM_RESPONSE
        Dim ret As Integer
        Dim commDt As String

        If Comm_DeviceCheck() <> EnumUSB_DeviceStatus.USB_STATUS_OK Then
            ret = 0
        Else
            RetryCount = 0
            ' A value of -1 means unresolved: the loop runs until an answer sets 0 or 1, or until
            ' the third timeout exits it.
            ret = -1

            Do
                ' Pumps messages between attempts so the form keeps repainting during the retries.
                System.Windows.Forms.Application.DoEvents()

                commDt = ""
                response = Comm_WTC(MakerSetData.Temp_LineType, TempCoefs, commDt)
                ' Only timeouts count toward the three-attempt limit. Any other non-OK response
                ' ends the loop as a failure.
                If response <> EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                    Select Case response
                        Case EnumCOMM_RESPONSE.COMM_RES_OK
                            ret = 1
                        Case EnumCOMM_RESPONSE.COMM_RES_ERROR_EEPROM
                            ret = 0
                            MyDispMessage(EnumMSGID.MSGID_ERROR_TEMP_COEFS)
                        Case Else
                            ret = 0
                    End Select
                Else
                    RetryCount += 1
                    If RetryCount >= 3 Then
                        Exit Do
                    End If
                End If
            Loop While ret = -1

            ' After three timeouts ret is still -1, so it is forced to 0 here.
            If response = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                ' リトライ3回を超える場合
                ret = 0
            End If

            commDt = ""
            ' Runs after the exchange whenever a device is present, accepted or not. It also
            ' clears the reset flag, so Cancel will not send its own closing command.
            Comm_OCT(0, commDt)

            myCalTempFlag = False
            DispMessage_Finish_TempCoefsSet(ret)
            MyDispMessage(EnumMSGID.MSGID_FINISH_TEMP_COEFS)
        End If

        ' The device is closed on both branches.
        Usb_DeviceClose()

        Set_TempCoefs = ret
    End Function

    ' ＜概要＞
    ' 計測タイマスタート
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    Private Sub Start_MeasureTimer()
        With TmrMeasure
            ' Disabling before setting the interval restarts the countdown, so the first tick
            ' comes a full 500 ms after the start.
            .Enabled = False
            .Interval = 500 ' every 0.5[S]
            .Enabled = True
        End With
    End Sub

    ' ＜概要＞
    ' 計測タイマストップ
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    Private Sub Stop_MeasureTimer()
        With TmrMeasure
            .Enabled = False
        End With
    End Sub

    ' ＜概要＞
    ' 計測タイマティック処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    Private Sub TmrMeasure_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TmrMeasure.Tick
        ' Only raises a flag; the sampling loop polls and clears it, so each tick allows one round
        ' of device reads.
        myMeasureFlag = True
    End Sub

    ' ＜概要＞
    ' 計測間隔タイマスタート
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    Private Sub Start_SampleTimer()
        ' Restarted the same way as the measure timer, with a one-second interval.
        With TmrSampleInterval
            .Enabled = False
            .Interval = 1 * 1000
            .Enabled = True
        End With
    End Sub

    ' ＜概要＞
    ' 計測間隔タイマスストップ
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    Private Sub Stop_SampleTimer()
        With TmrSampleInterval
            .Enabled = False
        End With
    End Sub

    ' ＜概要＞
    ' 計測間隔タイマ処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    Private Sub TmrSampleInterval_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TmrSampleInterval.Tick
        ' Counts whole seconds of the run; the sampling loop compares this count with
        ' mySampleTime_Limit, and the progress bar shows it.
        mySampleTime += 1
        If (mySampleTime = mySampleTime_Limit) Then
            mySampleTimeoutFlag = True
        End If
    End Sub

    ' ＜概要＞
    ' 開始ボタン全て使用不能にする
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' int index ：インデックス
    '
    Private Sub StartButton_AllDisable(ByVal index As Integer)
        Dim i As Integer

        ' The row's own button stays enabled so it can act as Stop.
        For i = 1 To 6
            If i <> index Then
                BtnStartStop(i).Enabled = False
            End If
        Next
    End Sub

    ' ＜概要＞
    ' 開始ボタン全て使用可能にする
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub StartButton_Enable()
        Dim i As Integer
        Dim cnt As Integer

        ' Restores the start buttons of the active rows and keeps the rest disabled.
        cnt = CboLineType.SelectedIndex + 2

        For i = 1 To cnt
            BtnStartStop(i).Enabled = True
        Next
        For i = cnt + 1 To 6
            BtnStartStop(i).Enabled = False
        Next

    End Sub

    ' ＜概要＞
    ' 各種ボタンを使用不能にする
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Button_Disable()
        ' Locks the controls that could start other work while the sampling loop pumps messages.
        GrpSampleSet.Enabled = False
        GrpCoefs.Enabled = False
        BtnNewSample.Enabled = False
        BtnFileSave.Enabled = False
        BtnSet.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False
    End Sub

    ' ＜概要＞
    ' 各種ボタンを使用可能にする
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Button_Enable()
        ' Save, Set and OK are not restored here, so they stay off until BtnCal_Click runs again.
        GrpSampleSet.Enabled = True
        GrpCoefs.Enabled = True
        BtnNewSample.Enabled = True
        BtnCancel.Enabled = True
    End Sub

    ' ＜概要＞
    ' サンプル終了フラグを初期化する
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Clear_SampleFinishFlag()
        Dim i As Integer

        For i = 1 To 6
            mySampleFinishFlag(i) = False
        Next i
    End Sub

    ' ＜概要＞
    ' すべての計測温度が採取されているかをチェックする
    '
    ' ＜戻り値＞
    ' チェック結果
    '
    ' ＜引数＞
    ' int cnt ：チェックを行うLineTypeに応じた計測点数
    '
    Private Function Check_TotalSampleFinish(ByVal cnt As Integer) As Boolean ' globalModule	2019.12.16
        Dim i As Short
        Dim ret As Boolean

        ' Returns False at the first unflagged point among 1 to cnt; a cnt below 1 returns True.
        ret = True

        For i = 1 To CShort(cnt)
            If Not (mySampleFinishFlag(i)) Then
                ret = False
                Exit For
            End If
        Next

        Check_TotalSampleFinish = ret ' globalModule	2019.12.16
    End Function

    ' ＜概要＞
    ' LineType選択リストを表示する
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Make_cboLineType_List()
        With CboLineType
            .Items.Clear()

            ' Five entries, so SelectedIndex 0 to 4 maps to 2 to 6 points wherever the code adds
            ' 2.
            .Items.Add(My.Resources.LINE_TYPE_0)
            .Items.Add(My.Resources.LINE_TYPE_1)
            .Items.Add(My.Resources.LINE_TYPE_2)
            .Items.Add(My.Resources.LINE_TYPE_3)
            .Items.Add(My.Resources.LINE_TYPE_4)
        End With
    End Sub

    ' ＜概要＞
    ' 敷居値をリセットする
    '
    ' ＜戻り値＞
    ' 敷居値リセット結果
    '
    ' ＜引数＞
    '
    Private Function Temp_CoefsReset() As Boolean   ' globalModule	2019.12.16
        Dim ret As Boolean
        Dim result As MsgBoxResult
        Dim status As Integer
        Dim commDt As String

        ret = False

        '
        ' 敷居値をリセットする
        '
        GrpSample.Enabled = False
        GrpCoefs.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False

        result = DispMessage_Query_TempCoefsReset() ' globalModule	2019.12.16

        If result = MsgBoxResult.Yes Then
            If Comm_DeviceCheck() = EnumUSB_DeviceStatus.USB_STATUS_OK Then ' globalModule	2019.12.16
                commDt = ""
                ' Both commands must succeed: Comm_OCT with 1, then Comm_TCI. myCalTempFlag is set
                ' between them, so Cancel sends its closing command even when the second one
                ' fails.
                status = Comm_OCT(1, commDt)

                If (status <> EnumCOMM_RESPONSE.COMM_RES_OK) Then
                    DispMessage_Error_CommTimeout() ' globalModule	2019.12.16
                Else
                    myCalTempFlag = True

                    commDt = ""
                    status = Comm_TCI(commDt)

                    If (status <> EnumCOMM_RESPONSE.COMM_RES_OK) Then
                        DispMessage_Error_CommTimeout() ' globalModule	2019.12.16
                    Else
                        DispMessage_Finish_TempCoefsReset() ' globalModule	2019.12.16

                        ret = True
                    End If
                End If
            End If ' globalModule	2019.12.16
        End If

        ' Closed whether the reset succeeded, failed or was declined.
        Usb_DeviceClose()

        GrpSample.Enabled = True
        GrpCoefs.Enabled = True
        BtnOK.Enabled = True
        BtnCancel.Enabled = True

        Temp_CoefsReset = ret ' globalModule	2019.12.16
    End Function

    ' ＜概要＞
    ' プログレスバーを設定する
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Set_Prgbar() ' globalModule	2019.12.16
        With PrgSampleTime
            .Enabled = True
            ' The scale is in whole seconds of sample time, matching mySampleTime.
            .Maximum = MakerSetData.Temp_SampleTime
            .Minimum = 0
            .Value = 0 ' 1情報表示時にゼロからのカウントにする	2011.06.03
        End With
    End Sub

    ' ＜概要＞
    ' プログレスバーをリセットする
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Reset_PrgBar() ' globalModule	2019.12.16
        With PrgSampleTime
            .Value = 0
            .Enabled = False
        End With
    End Sub

    ' ＜概要＞
    ' プログレスバーに表示する
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Disp_PrgBar(ByVal value As Integer) ' globalModule	2019.12.16
        With PrgSampleTime
            ' Clamped because the seconds counter can pass the maximum before the loop checks it,
            ' and assigning a value above Maximum throws.
            If value > .Maximum Then
                value = .Maximum
            End If
            .Value = value
        End With
    End Sub

    ' ＜概要＞
    ' 指定された計測ポイントの温度データを複数取得し、平均を求める
    '
    ' ＜戻り値＞
    ' サンプル結果
    '
    ' ＜引数＞
    ' index ：計測ポイント
    '
    Private Function MultiPoint_ManualSamplingProc(ByVal Index As Integer) As Boolean ' globalModule	2019.12.16
        Dim i As Integer
        Dim temp As Single
        Dim status As EnumCOMM_RESPONSE
        Dim ret As Boolean
        Dim TempSum As Single

        ret = True

        ' Returns False only when no device is found or communication fails. A user stop and a
        ' finished run both return True, and mySampleStatus tells them apart.
        TxtTemp(Index).Text = ""

        Set_Prgbar()
        StartButton_AllDisable(Index)
        ' Controls are locked before the device check and released at the end on every path.
        Button_Disable()
        BtnStartStop(Index).Text = My.Resources.STR_STOP_BTN
        TxtStdTemp(Index).Focus()
        If Comm_DeviceCheck() <> EnumUSB_DeviceStatus.USB_STATUS_OK Then ' globalModule	2019.12.16
            MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
            ret = False
        Else
            ' BUSY lets a second click on this row's button reach MultiPoint_SamplingStop.
            mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY
            MyDispMessage(EnumMSGID.MSGID_EXEC_SAMPLE)
            myMeasureCount = 0
            mySampleTime = 0
            myMeasureFlag = False
            mySampleTimeoutFlag = False
            Call Start_MeasureTimer()
            Call Start_SampleTimer()


            ' Each pass waits for a 500 ms tick while pumping messages, so timer ticks and Stop
            ' clicks are processed; without DoEvents the flag could never be set.
            Do
                Do Until myMeasureFlag
                    System.Windows.Forms.Application.DoEvents()
                Loop

                myMeasureFlag = False

                RetryCount = 0
                ' Up to three timeouts per tick are retried. An OK reply stores one reading and
                ' shows it, and any other reply ends the run with an error.
                Do
                    System.Windows.Forms.Application.DoEvents()
                    status = Get_Temp(temp)
                    If status <> EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                        If status <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                            mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                            Exit Do
                        End If

                        myMeasureCount += 1
                        myTemp(myMeasureCount) = temp
                        TxtTemp(Index).Text = myTemp(myMeasureCount).ToString("0.0")
                    Else
                        RetryCount += 1
                        If RetryCount >= 3 Then
                            Exit Do
                        End If
                    End If
                Loop Until status = EnumCOMM_RESPONSE.COMM_RES_OK

                Disp_PrgBar(mySampleTime)

                ' Three timeouts leave the status at TIMEOUT, which also ends the run with an
                ' error.
                If status <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                End If

                ' The run ends normally once the seconds counter reaches the limit; with a sample
                ' time of 10 that happens after the tenth one-second tick.
                If (mySampleTime >= mySampleTime_Limit) Then
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
                End If
            Loop Until mySampleStatus <> EnumSampleStatus.mcSAMPLE_BUSY

            Call Stop_MeasureTimer()
            Call Stop_SampleTimer()

            ' Reaching the time limit leaves the status at NONE, which falls to Case Else and
            ' completes the point.
            Select Case mySampleStatus
                Case EnumSampleStatus.mcSAMPLE_STOP
                    DispMessage_Stop_Sample() ' globalModule	2019.12.16
                    MyDispMessage(EnumMSGID.MSGID_STOP_SAMPLE)
                Case EnumSampleStatus.mcSAMPLE_ERROR_STOP
                    LblPointNo(Index).BackColor = System.Drawing.Color.Red
                    RetryCount = 0
                    MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
                    ret = False
                Case Else
                    mySampleFinishFlag(Index) = True

                    LblPointNo(Index).BackColor = System.Drawing.Color.LightGreen

                    TempSum = 0

                    ' Averages the stored readings: 25.1, 25.3 and 25.2 sum to 75.6 and give 25.2.
                    For i = 1 To myMeasureCount
                        TempSum = TempSum + myTemp(i)
                    Next

                    Temp_Ave(Index) = TempSum / myMeasureCount
                    TxtTemp(Index).Text = Temp_Ave(Index).ToString("0.0")
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_FINISH
                    MyDispMessage(EnumMSGID.MSGID_FINISH_SAMPLE)
            End Select
        End If ' globalModule	2019.12.16

        ' Progress bar, buttons and button caption are restored on every path, including the
        ' no-device path.
        Reset_PrgBar()
        StartButton_Enable()
        Button_Enable()
        BtnStartStop(Index).Text = My.Resources.STR_START_BTN

        ' The device is closed after every run, whatever the outcome.
        Usb_DeviceClose() ' globalModule	2019.12.16
        Return ret ' globalModule	2019.12.16
    End Function

    ' ＜概要＞
    ' サンプル処理を中止する
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub MultiPoint_SamplingStop()
        ' Only changes the shared status; the sampling loop checks it after its current tick.
        mySampleStatus = EnumSampleStatus.mcSAMPLE_STOP
    End Sub

    ' ＜概要＞
    ' 指定されたステータスに応じたメッセージを表示する
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' int MsgId ：メッセージId
    '
    Private Sub MyDispMessage(ByVal MsgId As EnumMSGID)

        ' Each ID sets both the main label and the sampling label. After a calculation or a
        ' coefficient set the sampling label is blanked, and unknown IDs leave both labels
        ' unchanged.
        Select Case MsgId
            Case EnumMSGID.MSGID_BLANK
                LblMessage.Text = My.Resources.MSG_BLANK
                LblSampleMessage.Text = My.Resources.MSG_BLANK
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
                LblMessage.Text = My.Resources.MSG_FINISH_CAL_COEFS
                LblSampleMessage.Text = My.Resources.MSG_BLANK
            Case EnumMSGID.MSGID_FINISH_TEMP_COEFS
                LblMessage.Text = My.Resources.MSG_FINISH_TEMP_COEFS
                LblSampleMessage.Text = My.Resources.MSG_BLANK
            Case EnumMSGID.MSGID_ERROR_COMM
                LblMessage.Text = My.Resources.MSG_ERROR_COMM
                LblSampleMessage.Text = My.Resources.MSG_ERROR_COMM
            Case EnumMSGID.MSGID_ERROR_TEMP_COEFS
                LblMessage.Text = My.Resources.MSG_ERROR_TEMP_COEFS
                LblSampleMessage.Text = My.Resources.MSG_BLANK
            Case Else
                ' and do nothing
        End Select
    End Sub

    ' ＜概要＞
    ' オペレータ名リスト作成処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし

    Private Sub MakeOperator()
        Dim Name As String

        ' Loads the saved operator names into the combo in their stored order.
        For Each Name In OperatorInfo.OperatorNames
            Call CboOperatorName.Items.Add(Name)
        Next
    End Sub

    ' ＜概要＞
    ' オペレータ名称リスト（備考）追加処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub Update_OperatorInfo()
        Dim i As Integer

        With OperatorInfo

            ' The stored collection is rebuilt from the combo only when it has items, skipping
            ' blank entries; with no items the old list stays. The last operator is taken from the
            ' combo text, which may be empty.
            If CboOperatorName.Items.Count > 0 Then
                .OperatorNames = Nothing
                .OperatorNames = New Collection
                For i = 0 To CboOperatorName.Items.Count - 1
                    If Trim(CboOperatorName.Items.Item(i).ToString()) <> "" Then
                        .OperatorNames.Add(CboOperatorName.Items.Item(i))
                    End If
                Next
            End If
            .LastOperator = CboOperatorName.Text
            Call Reg_Save_OperatorInfo()
        End With
    End Sub

    ' ＜概要＞
    ' オペレータ名称リストボックスのキー入力処理（追加処理）
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' sender
    ' e
    Private Sub CboOperatorName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CboOperatorName.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Call OperatorName_Add(CboOperatorName.Text)
        End If
    End Sub

    ' ＜概要＞
    ' オペレータ名称リストボックス確定時の処理（追加処理）
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    ' ＜備考＞
    ' フレームワークの不具合によって、EnterキーでInvalidatinイベントが発生しない場合
    ' があるのをカバーする。
    Private Sub CboOperatorName_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CboOperatorName.Validating
        Call OperatorName_Add(CboOperatorName.Text)
    End Sub

    ' ＜概要＞
    ' オペレータ名称リストボックス確定時の処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub OperatorName_Add(ByVal Name As String)
        With CboOperatorName
            ' The name is trimmed first. An unseen name is appended and selected, while a known
            ' one is only selected, so the Enter and Validating paths together add no duplicates.
            ' An empty name can be added here, but Update_OperatorInfo drops it when saving.
            .Text = Trim(Name)
            If .Items.IndexOf(.Text) = -1 Then
                ' 新規追加データの場合
                .Items.Add(.Text)
                .SelectedItem = .Text
            Else
                ' すでに作成されている項目を選択されていた場合
                .SelectedItem = .Text
            End If
        End With
    End Sub

    ' ＜概要＞
    ' 計算結果クリア処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub CalResult_Clear()
        TxtTempCoefs.Text = ""
        ' Refresh repaints the box at once rather than waiting for the message loop.
        Call TxtTempCoefs.Refresh()
    End Sub

    ' ＜概要＞
    ' 計算結果ヘッダー作成処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub CalResult_Header()
        Call CalResult_Clear()
        ' Lines use a name,value form, and the line type is written as its index, 0 to 4.
        Call CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_CALIB_DATE, DateTimePicker.Text))
        Call CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_OPERATOR_NAME, CboOperatorName.SelectedItem))
        Call CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_COMMENT, TxtMemo.Text))
        Call CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_LINETYPE, CboLineType.SelectedIndex.ToString()))
        Call CalResult_Add("")
    End Sub

    ' ＜概要＞
    ' 計算結果追加処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub CalResult_Add(ByVal str As String)
        ' Each line ends with CR LF, and the box is repainted immediately.
        TxtTempCoefs.Text = TxtTempCoefs.Text & str & vbCrLf
        Call TxtTempCoefs.Refresh()
    End Sub

    ' ＜概要＞
    ' 計算結果挿入処理
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    Private Sub CalResult_Insert(ByVal str As String)
        ' Prepends, so a file name added after saving appears above the header.
        TxtTempCoefs.Text = str & vbCrLf & TxtTempCoefs.Text
        Call TxtTempCoefs.Refresh()
    End Sub

    ' ＜概要＞
    ' 出荷時データ作成
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    ' ＜備考＞
    ' なし
    '
    Private Sub FileSave_Clear()
        FileSaveData = ""
    End Sub

    ' ＜概要＞
    ' 出荷時データヘッダー作成
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    ' なし
    '
    ' ＜備考＞
    ' なし
    '
    Private Sub FileSave_Header()

        ' Clears the file buffer, then writes the same four header lines as CalResult_Header,
        ' followed by a blank line.
        Call FileSave_Clear()
        Call FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_CALIB_DATE, DateTimePicker.Text))
        Call FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_OPERATOR_NAME, CboOperatorName.SelectedItem))
        Call FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_COMMENT, TxtMemo.Text))
        Call FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_LINETYPE, CboLineType.SelectedIndex.ToString()))
        Call FileSave_Add("")
    End Sub

    ' ＜概要＞
    ' 出荷時データ追記作成
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    ' ＜備考＞
    ' なし
    '
    Private Sub FileSave_Add(ByVal str As String)
        ' Appends one line terminated by CR LF.
        FileSaveData = FileSaveData & str & vbCrLf
    End Sub

    ' ＜概要＞
    ' 出荷時データファイル作成
    '
    ' ＜戻り値＞
    ' なし
    '
    ' ＜引数＞
    '
    ' ＜備考＞
    ' 0 : 正常終了
    ' 1 : 異常終了
    Private Function FileResult_DataSave(ByVal InitFileName As String) As Integer
        ' Returns 0 when saved, 1 when writing throws, and 2 when the dialog is cancelled.
        Dim SaveFileName As String
        Dim SplitFileName() As String
        Dim FileNum As Integer
        Dim i As Integer

        With DlgFileSave
            ' The dialog opens in the last folder used and suggests the timestamped name.
            .AddExtension = True
            .Filter = My.Resources.CSV_FILE_FILTER
            .FilterIndex = 0
            .InitialDirectory = DataSaveFolder
            .FileName = InitFileName
            .Title = My.Resources.CSV_FILE_SAVE_TITLE

            Select Case .ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    SaveFileName = Me.DlgFileSave.FileName
                    ' The last backslash-separated segment is the bare file name, and the other
                    ' segments rebuild the folder.
                    SplitFileName = SaveFileName.Split("\"c)
                    InitFileName = SplitFileName(SplitFileName.GetUpperBound(0))

                    ' The name is prepended to the displayed results before writing, so it is
                    ' shown even when writing fails.
                    CalResult_Insert(String.Format("{0},{1}", My.Resources.FILE_TITLE_FILE_NAME, InitFileName))

                    Try
                        FileNum = FreeFile()
                        ' Output mode creates or overwrites the file. PrintLine writes the whole
                        ' buffer, which already ends with CR LF, plus one more line end.
                        FileOpen(FileNum, SaveFileName, OpenMode.Output)
                        PrintLine(FileNum, FileSaveData)
                        FileClose(FileNum)

                        ' The folder is rebuilt with a trailing backslash, so a\b\c.csv gives
                        ' a\b\, and it is persisted for the next dialog.
                        DataSaveFolder = ""
                        For i = 0 To SplitFileName.GetUpperBound(0) - 1
                            DataSaveFolder = DataSaveFolder + SplitFileName(i) + "\"
                        Next i

                        Call Reg_Save_DataSaveFolder()

                        FileResult_DataSave = 0
                    Catch ex As Exception
                        FileResult_DataSave = 1
                    End Try
                ' A cancelled dialog writes nothing and reports 2.
                Case Windows.Forms.DialogResult.Cancel
                    FileResult_DataSave = 2
            End Select
        End With

    End Function

End Class
