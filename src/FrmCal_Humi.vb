' Runs a multi-point humidity calibration: it collects a measured humidity for each of up to six
' reference points, turns them into piecewise linear coefficients, and writes those to the device
' over the Comm_* calls. The number of active points is the line-type combo index plus 2. A point
' is measured either by a polling loop started from its row button or by typing the value once the
' title label is clicked. The polling loop pumps events, so a second click on the same button
' re-enters BtnStartStop_Click and stops it through mySampleStatus. BtnCal must succeed before
' file save, coefficient write and OK are enabled; the write runs on BtnSet.
Imports System.ComponentModel

Public Class FrmCal_Humi

    ''' <summary>
    ''' Instance handed out by DefInstance; it is rebuilt on the next read once it is Nothing or
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As FrmCal_Humi
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Set before the combo index is assigned in Load, so CboLineType_SelectedIndexChanged ignores
    ''' any change raised while the item list is built.
    ''' </summary>
    Private myFormLoadFlag As Boolean
    ''' <summary>
    ''' Becomes True when the measured-humidity title label is clicked, and decides whether active
    ''' measured boxes are editable after a line-type change.
    ''' </summary>
    Private Humi_EditEnable As Boolean

    '------------------------------------------------
    ' Sampling 用のメンバー変数の定義
    '------------------------------------------------
    Private myHumi() As Single
    ''' <summary>
    ''' Whole seconds elapsed in the current sampling run, counted by TmrSampleInterval.
    ''' </summary>
    Private mySampleTime As Integer
    Private mySampleTime_Limit As Integer
    Private mySampleTimeoutFlag As Boolean
    ''' <summary>
    ''' Drives the Start/Stop button: NONE starts a run, BUSY means a run is looping and the click
    ''' requests a stop.
    ''' </summary>
    Private mySampleStatus As EnumSampleStatus
    ''' <summary>
    ''' Indices 0..6; only 1..6 are used, one per point. True means the point has a usable average
    ''' in Humi_Ave.
    ''' </summary>
    Private mySampleFinishFlag() As Boolean = New Boolean(6) {}

    Private TotalSampleFinishFlag As Boolean

    Private myMeasureCount As Integer
    Private myMeasureCount_Limit As Integer
    Private myMeasureFlag As Boolean

    Private myCalHumiFlag As Boolean
    Private myCoefsResetFlag As Boolean
    Private myCoefsResetMaskFlag As Boolean

    Private splitdt() As String

    ''' <summary>
    ''' Reference (standard) humidity per point, indices 1..6 used.
    ''' </summary>
    Private Humi_Std(6) As Single
    ''' <summary>
    ''' Measured average per point, indices 1..6 used; filled by sampling or by typed entry.
    ''' </summary>
    Private Humi_Ave(6) As Single

    ''' <summary>
    ''' Indices 1..5 hold one segment each, between point n and point n+1.
    ''' </summary>
    Private HumiCoefs(5) As HumiCoefs_t

    ''' <summary>
    ''' CSV text built by BtnCal and written as a whole by FileResult_DataSave.
    ''' </summary>
    Private FileSaveData As String

    ''' <summary>
    ''' Row control arrays; Load resizes them to 0..6 and fills 1..6, so index 0 stays Nothing.
    ''' </summary>
    Private LblPointNo() As Label
    Private TxtStdHumi() As TextBox
    Private TxtHumi() As TextBox
    Private BtnStartStop() As Button

    Public Shared Property DefInstance() As FrmCal_Humi
        Get
            ' A disposed form cannot be shown again, so a closed instance is replaced instead of
            ' returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FrmCal_Humi()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FrmCal_Humi)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub FrmCal_Humi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim pointNo As Integer
        Dim validHumi_cnt As Integer
        Dim lbl_size As New Size(47, 19)
        Dim txt_size As New Size(72, 19)
        Dim btn_size As New Size(60, 19)
        Dim lbl_y As Integer
        Dim lbl_step As Integer

        ' Filled before myFormLoadFlag is True, so any index change raised here does not save the
        ' line type.
        Make_cboLineType_List()

        myFormLoadFlag = True
        mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE

        myFormLoadFlag = True
        myCalHumiFlag = False

        Humi_EditEnable = False

        Clear_SampleFinishFlag()

        MakeOperator()

        ' Index matches the point number; handlers recover it from the "_N" suffix of each
        ' control's Name.
        ReDim LblPointNo(6)
        ReDim TxtStdHumi(6)
        ReDim TxtHumi(6)
        ReDim BtnStartStop(6)

        lbl_y = 0
        lbl_step = 19
        SuspendLayout()
        ' Builds one row per point, 19 pixels apart: point 3 sits at y = 38, with columns at x 0,
        ' 47, 119 and 200.
        For pointNo = 1 To 6
            LblPointNo(pointNo) = New Label() With {
                .Name = "lblPointNo_" & pointNo.ToString,
                .Location = New Point(0, lbl_y + (lbl_step * (pointNo - 1))),
                .Size = lbl_size,
                .BorderStyle = BorderStyle.Fixed3D,
                .Text = pointNo.ToString,
                .TextAlign = ContentAlignment.MiddleCenter
            }

            TxtStdHumi(pointNo) = New TextBox() With {
                .Location = New Point(47, lbl_y + (lbl_step * (pointNo - 1))),
                .Name = "TxtStdHumi_" & pointNo.ToString,
                .Size = txt_size,
                .BorderStyle = BorderStyle.Fixed3D,
                .TabIndex = pointNo,
                .Text = "",
                .TextAlign = HorizontalAlignment.Right
            }
            AddHandler TxtStdHumi(pointNo).Validating, AddressOf TxtStdHumi_Validating
            AddHandler TxtStdHumi(pointNo).Validated, AddressOf TxtStdHumi_Validated

            TxtHumi(pointNo) = New TextBox() With {
                .Font = New Font("MS UI Gothic", 9, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte)),
                .Name = "TxtHumi_" & pointNo.ToString,
                .Location = New Point(119, lbl_y + (lbl_step * (pointNo - 1))),
                .Size = txt_size,
                .BorderStyle = BorderStyle.Fixed3D,
                .TabIndex = pointNo + 6,
                .MaxLength = 10,
                .Text = "",
                .TextAlign = HorizontalAlignment.Right
            }
            AddHandler TxtHumi(pointNo).Validating, AddressOf TxtHumi_Validating
            AddHandler TxtHumi(pointNo).Validated, AddressOf TxtHumi_Validated

            BtnStartStop(pointNo) = New Button() With {
                .Name = "BtnStartStop_" & pointNo.ToString,
                .Location = New Point(200, lbl_y + (lbl_step * (pointNo - 1))),
                .Size = btn_size,
                .Text = My.Resources.STR_START_BTN,
                .TextAlign = ContentAlignment.MiddleCenter
            }
            AddHandler BtnStartStop(pointNo).Click, AddressOf BtnStartStop_Click
        Next

        PnlSample.Controls.AddRange(LblPointNo)
        PnlSample.Controls.AddRange(TxtStdHumi)
        PnlSample.Controls.AddRange(TxtHumi)
        PnlSample.Controls.AddRange(BtnStartStop)

        ResumeLayout()

        ' Measured boxes start read-only; LblMeasureHumiTitle_Click unlocks them for typing.
        For pointNo = 1 To 6
            TxtHumi(pointNo).Text = ""
            TxtHumi(pointNo).ReadOnly = True
        Next
        MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)

        ' Because myFormLoadFlag is already True, this raises CboLineType_SelectedIndexChanged,
        ' which enables the active rows, disables the rest and saves the setting.
        CboLineType.SelectedIndex = MakerSetData.Humi_LineType
        UdSampleTime.Value = MakerSetData.Humi_SampleTime
        ' Five line types map to 2..6 points, for example index 0 gives 2 points and index 4 gives
        ' 6.
        validHumi_cnt = CboLineType.SelectedIndex + 2
        For pointNo = 1 To validHumi_cnt
            TxtStdHumi(pointNo).Text = MakerSetData.stdHumi(pointNo).ToString("0.0")
        Next
        For pointNo = validHumi_cnt + 1 To 6
            TxtStdHumi(pointNo).Text = ""
        Next

    End Sub

    Private Sub FrmCal_Humi_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus like Tab, and Shift+Enter moves backward.
            ProcessTabKey(Not e.Shift)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A numeric entry is stored in Humi_Std; a blank entry is accepted but leaves the stored value
    ''' unchanged; any other text cancels so focus stays in the box.
    ''' </summary>
    Private Sub TxtStdHumi_Validating(sender As Object, e As CancelEventArgs)
        Dim txt As TextBox = sender

        splitdt = txt.Name.Split("_")
        Dim index As Integer = CInt(splitdt(1))

        If IsNumeric(txt.Text) Then
            Humi_Std(index) = CSng(txt.Text)
        Else
            If txt.Text <> "" Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub TxtStdHumi_Validated(sender As Object, e As EventArgs)
        Dim txt As TextBox = sender
        splitdt = txt.Name.Split("_")
        Dim index As Integer = CInt(splitdt(1))

        ' Rewrites the box from Humi_Std with one decimal, so "25" shows as "25.0" and a cleared
        ' box gets its previous stored value back (0.0 if none).
        TxtStdHumi(index).Text = Humi_Std(index).ToString("0.0")

    End Sub

    ''' <summary>
    ''' Typed entry marks the point finished when numeric; a blank entry clears the finished flag,
    ''' and non-numeric text cancels the focus change.
    ''' </summary>
    Private Sub TxtHumi_Validating(sender As Object, e As CancelEventArgs)
        Dim txt As TextBox = sender

        splitdt = txt.Name.Split("_")
        Dim index As Integer = CInt(splitdt(1))

        If IsNumeric(txt.Text) Then
            Humi_Ave(index) = CSng(txt.Text)
            mySampleFinishFlag(index) = True
        Else
            mySampleFinishFlag(index) = False
            If txt.Text <> "" Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub TxtHumi_Validated(sender As Object, e As EventArgs)
        Dim txt As TextBox = sender
        splitdt = txt.Name.Split("_")
        Dim index As Integer = CInt(splitdt(1))

        ' Shows the stored average with one decimal; after a blank entry this puts the earlier
        ' average back into the box even though the finished flag was cleared.
        TxtHumi(index).Text = Humi_Ave(index).ToString("0.0")

    End Sub

    ''' <summary>
    ''' Unlocks typing of measured values for the active rows only; inactive rows stay read-only and
    ''' out of the tab order.
    ''' </summary>
    Private Sub LblMeasureHumiTitle_Click(sender As Object, e As EventArgs) Handles LblMeasureHumiTitle.Click
        Dim pointcnt As Integer
        Dim validHumi_cnt As Integer

        Humi_EditEnable = True

        validHumi_cnt = CboLineType.SelectedIndex + 2
        For pointcnt = 1 To validHumi_cnt
            TxtHumi(pointcnt).ReadOnly = False
            TxtHumi(pointcnt).TabStop = True
        Next

        For pointcnt = validHumi_cnt + 1 To 6
            TxtHumi(pointcnt).ReadOnly = True
            TxtHumi(pointcnt).TabStop = False
        Next

    End Sub

    Private Sub CboLineType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboLineType.SelectedIndexChanged
        Dim pointNo As Integer
        Dim validHumi_cnt As Integer

        ' Skips changes raised before Load sets the flag, so the combo setup does not overwrite
        ' the saved line type.
        If myFormLoadFlag = False Then Exit Sub

        MakerSetData.Humi_LineType = CboLineType.SelectedIndex
        ' The line type is saved to the registry as soon as it changes, before the rows are
        ' updated.
        Reg_Save_MakerSetup_HumiLineType()

        validHumi_cnt = MakerSetData.Humi_LineType + 2
        For pointNo = 1 To validHumi_cnt
            LblPointNo(pointNo).Enabled = True
            TxtStdHumi(pointNo).Enabled = True
            TxtStdHumi(pointNo).TabStop = True
            TxtHumi(pointNo).Enabled = True
            If Humi_EditEnable Then
                TxtHumi(pointNo).ReadOnly = False
                TxtHumi(pointNo).TabStop = True
            Else
                TxtHumi(pointNo).ReadOnly = True
                TxtHumi(pointNo).TabStop = False
            End If
            BtnStartStop(pointNo).Enabled = True
        Next

        ' Rows past the active count are greyed, cleared and marked unfinished, so BtnCal never
        ' counts a sample left over from a longer line type.
        For pointNo = validHumi_cnt + 1 To 6
            LblPointNo(pointNo).BackColor = SystemColors.Control
            LblPointNo(pointNo).Enabled = False
            TxtStdHumi(pointNo).Enabled = False
            TxtHumi(pointNo).Enabled = False
            TxtHumi(pointNo).ReadOnly = True
            TxtHumi(pointNo).TabStop = False
            BtnStartStop(pointNo).Enabled = False
            mySampleFinishFlag(pointNo) = False
            TxtHumi(pointNo).Text = ""
        Next

        Reg_Save_MakerSetup_StdHumi()

    End Sub

    Private Sub UdSampleTime_ValueChanged(sender As Object, e As EventArgs) Handles UdSampleTime.ValueChanged
    End Sub
    ''' <summary>
    ''' The sample time is saved only when the control loses focus, not on every value change.
    ''' </summary>
    Private Sub UdSampleTime_Validated(sender As Object, e As EventArgs) Handles UdSampleTime.Validated
        MakerSetData.Humi_SampleTime = UdSampleTime.Value
        Reg_Save_MakerSetup_HumiSampleTime()
    End Sub

    Private Sub BtnStartStop_Click(sender As Object, e As EventArgs)
        Dim btn As Button = sender
        splitdt = btn.Name.Split("_")
        Dim buttonId As Integer = CInt(splitdt(1))

        ' While a run is looping, Application.DoEvents lets this handler run again; the button of
        ' the running point then shows Stop and takes the BUSY branch.
        Select Case mySampleStatus
            Case EnumSampleStatus.mcSAMPLE_NONE
                ' Asked once per session: Yes resets the coefficients and returns without
                ' sampling, so Start must be clicked again; No sets the mask flag so the question
                ' is skipped until New Sample clears it.
                If Not myCoefsResetFlag And Not myCoefsResetMaskFlag Then
                    Select Case DispMessage_Query_HumiCoefsReset_NoExecute()
                        Case MsgBoxResult.Cancel
                            Exit Sub
                        Case MsgBoxResult.Yes
                            myCoefsResetFlag = Humi_CoefsReset()
                            If myCoefsResetFlag = False Then
                                Exit Sub
                            Else
                                BtnCoefsReset.Enabled = False
                                Exit Sub
                            End If
                        Case MsgBoxResult.No
                            myCoefsResetMaskFlag = True
                        Case Else
                    End Select
                End If

                ' Sampling an already finished point again asks first, because its previous
                ' average is thrown away.
                If mySampleFinishFlag(buttonId) Then
                    Select Case DispMessage_Query_ReSampling()
                        Case MsgBoxResult.No
                            Exit Sub
                        Case Else
                    End Select
                End If

                mySampleFinishFlag(buttonId) = False
                LblPointNo(buttonId).BackColor = SystemColors.Control
                ' The measure timer fires every 500 ms, so a run of N seconds takes about 2N
                ' readings; for N = 10 the limit is 21 and myHumi gets indices 0..21.
                myMeasureCount_Limit = MakerSetData.Humi_SampleTime * 2 + 1
                ReDim myHumi(myMeasureCount_Limit)
                mySampleTime_Limit = MakerSetData.Humi_SampleTime
                ' MultiPoint_ManualSamplingProc returns False on a communication error, in which
                ' case its own status handling and messages stand.
                If MultiPoint_ManualSamplingProc(buttonId) = True Then
                    Select Case mySampleStatus
                        Case EnumSampleStatus.mcSAMPLE_FINISH
                            TxtStdHumi(buttonId).Focus()
                            LblMessage.Text = String.Format(My.Resources.DLGMSG_FINISH_POINT_SAMPLE, buttonId.ToString)
                            LblPointNo(buttonId).BackColor = Color.LightGreen
                            mySampleFinishFlag(buttonId) = True
                        Case EnumSampleStatus.mcSAMPLE_STOP
                            LblMessage.Text = My.Resources.DLGMSG_CANCEL_POINT_SAMPLE
                            TxtStdHumi(buttonId).Focus()
                            mySampleFinishFlag(buttonId) = False
                    End Select
                End If
                ' Back to NONE after every run so the next click starts a new one instead of
                ' stopping.
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE


            Case EnumSampleStatus.mcSAMPLE_BUSY
                MultiPoint_SamplingStop()
            ' Any leftover status, such as FINISH or an error stop, is reset so the next click
            ' starts a run.
            Case Else
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
        End Select

    End Sub

    Private Sub BtnCoefsReset_Click(sender As Object, e As EventArgs) Handles BtnCoefsReset.Click
        ' On success the reset button is disabled so the reset is not repeated before New Sample
        ' re-enables it.
        myCoefsResetFlag = Humi_CoefsReset()
        If myCoefsResetFlag Then
            BtnCoefsReset.Enabled = False
        End If
    End Sub

    Private Sub BtnNewSample_Click(sender As Object, e As EventArgs) Handles BtnNewSample.Click
        Dim pointNo As Integer
        ' After confirmation, every point is cleared and the coefficient reset question will be
        ' asked again on the next Start.
        If DispMessage_Query_NewSampling() = MsgBoxResult.Yes Then
            Clear_SampleFinishFlag()
            For pointNo = 1 To 6
                LblPointNo(pointNo).BackColor = SystemColors.Control
                TxtHumi(pointNo).Text = ""
            Next
            TxtHumiCoefs.Text = ""
            myCoefsResetFlag = False
            myCoefsResetMaskFlag = False
            BtnCoefsReset.Enabled = True

            MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)
        End If
    End Sub

    Private Sub BtnCal_Click(sender As Object, e As EventArgs) Handles BtnCal.Click
        Dim tmpHumi As Single
        Dim point As Integer
        Dim pointNo As Integer
        Dim validHumi_cnt As Integer
        Dim rstr As String
        Dim humitmp As Single

        ' Every active point must be finished before coefficients are computed.
        validHumi_cnt = CboLineType.SelectedIndex + 2
        TotalSampleFinishFlag = Check_TotalSampleFinish(validHumi_cnt)
        If TotalSampleFinishFlag = False Then
            DispMessage_Error_NoSamplePoint()
            MyDispMessage(EnumMSGID.MSGID_NO_FINISH_POINT)
            Exit Sub
        End If

        ' Values are re-read from the boxes, so typed values win over earlier samples; non-numeric
        ' text counts as 0.
        For pointNo = 1 To validHumi_cnt
            If IsNumeric(TxtStdHumi(pointNo).Text) Then
                Humi_Std(pointNo) = CSng(TxtStdHumi(pointNo).Text)
            Else
                Humi_Std(pointNo) = 0
            End If

            If IsNumeric(TxtHumi(pointNo).Text) Then
                Humi_Ave(pointNo) = CSng(TxtHumi(pointNo).Text)
            Else
                Humi_Ave(pointNo) = 0
            End If
        Next

        ' Standards must rise strictly from point to point; for 10, 30, 30 the check fails at
        ' point 3 and nothing is computed or saved.
        tmpHumi = Humi_Std(1)

        For point = 2 To validHumi_cnt
            If tmpHumi < Humi_Std(point) Then
                tmpHumi = Humi_Std(point)
            Else
                DispMessage_Error_MultiPoint_StdHumi_Setting()
                Exit Sub
            End If
        Next

        ' All six standards are saved, including inactive rows, which keep whatever Humi_Std held
        ' before.
        For pointNo = 1 To 6
            MakerSetData.stdHumi(pointNo) = Humi_Std(pointNo)
        Next
        Reg_Save_MakerSetup_StdHumi()

        ' The header lines are the same for the on-screen result and the CSV; only the CSV gets
        ' the measured data table.
        CalResult_Header()
        FileSave_Header()

        FileSave_Add(My.Resources.MSG_FILE_TITLE_MEASURE_DATA)
        FileSave_Add(My.Resources.FILE_TITLE_CAL_HUMI_ITEM)
        For pointNo = 1 To validHumi_cnt
            rstr = Humi_Std(pointNo).ToString("0.0")
            rstr &= "," & Humi_Ave(pointNo).ToString("0.0")
            FileSave_Add(rstr)
        Next
        FileSave_Add("")


        ' Every segment first gets the identity mapping a = 1, b = 0 with bound 100, so unused
        ' segments and segments whose two averages are equal keep it.
        For pointNo = 1 To 5
            HumiCoefs(pointNo).a = 1F
            HumiCoefs(pointNo).b = 0F
            HumiCoefs(pointNo).Humi = 100F
        Next
        ' Segment n maps measured Humi_Ave(n)..Humi_Ave(n+1) linearly onto
        ' Humi_Std(n)..Humi_Std(n+1): with standards 10 and 50 and averages 12 and 48, a = 40 / 36
        ' ≈ 1.111 and b = 10 - 1.111 × 12 ≈ -3.33.
        For pointNo = 1 To validHumi_cnt - 1
            humitmp = Humi_Ave(pointNo + 1) - Humi_Ave(pointNo)
            If humitmp <> 0 Then
                ' The last active segment's bound is fixed at 100 so it covers the rest of the
                ' range; earlier segments end at the next measured average.
                If pointNo = validHumi_cnt - 1 Then
                    HumiCoefs(pointNo).Humi = 100.0
                Else
                    HumiCoefs(pointNo).Humi = Humi_Ave(pointNo + 1)
                End If
                HumiCoefs(pointNo).a = (Humi_Std(pointNo + 1) - Humi_Std(pointNo)) / humitmp
                HumiCoefs(pointNo).b = Humi_Std(pointNo) - (HumiCoefs(pointNo).a * Humi_Ave(pointNo))
            End If
        Next

        CalResult_Add(My.Resources.FILE_TITLE_HUMI_COEFS)
        FileSave_Add(My.Resources.FILE_TITLE_HUMI_COEFS)
        ' Each segment gives three lines such as "a1,<slope>", "b1,<offset>" and "T1,<bound>%RH",
        ' written both to the screen and to the CSV text.
        For pointNo = 1 To validHumi_cnt - 1
            rstr = "a" & pointNo.ToString & "," & HumiCoefs(pointNo).a.ToString
            CalResult_Add(rstr)
            FileSave_Add(rstr)

            rstr = "b" & pointNo.ToString & "," & HumiCoefs(pointNo).b.ToString
            CalResult_Add(rstr)
            FileSave_Add(rstr)

            rstr = "T" & pointNo.ToString & "," & HumiCoefs(pointNo).Humi.ToString("0.0") & "%RH"
            CalResult_Add(rstr)
            FileSave_Add(rstr)
        Next

        CalResult_Add("")
        FileSave_Add("")

        MyDispMessage(EnumMSGID.MSGID_FINISH_CAL_COEFS)

        ' Saving, writing to the device and OK become available only after a successful
        ' calculation; Button_Enable does not turn them on.
        BtnFileSave.Enabled = True
        BtnSet.Enabled = True
        BtnOK.Enabled = True

    End Sub

    Private Sub BtnFileSave_Click(sender As Object, e As EventArgs) Handles BtnFileSave.Click
        Dim stmp As String
        Dim rval As Integer

        ' Suggested name uses the current time to the second, for example Humi_20240102030405.csv.
        stmp = "Humi_" & Now.ToString("yyyyMMddHHmmss") & ".csv"
        rval = FileResult_DataSave(stmp)

        ' FileResult_DataSave returns 0 for saved, 1 for a write failure and 2 for a cancelled
        ' dialog.
        Select Case rval
            Case 0
                DispMessage_Finish_CalData_FileSave()
            Case 1
                DispMessage_Error_FileSave()
            Case 2
                DispMessage_Cancel_FileSave()
        End Select
    End Sub

    Private Sub BtnSet_Click(sender As Object, e As EventArgs) Handles BtnSet.Click
        Dim result As Integer

        ' Inputs are locked while Set_HumiCoefs waits on the device, since its loop pumps events.
        GrpSample.Enabled = False
        GrpCoefs.Enabled = False
        GrpInfo.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False

        result = Set_HumiCoefs()

        GrpSample.Enabled = True
        GrpCoefs.Enabled = True
        GrpInfo.Enabled = True
        BtnOK.Enabled = True
        ' After a successful write (result 1) Cancel stays disabled, so the form can then be left
        ' only through OK.
        If result = 1 Then
            BtnCancel.Enabled = False
        Else
            BtnCancel.Enabled = True
        End If

    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        ' Operator list and last operator are saved before closing.
        Update_OperatorInfo()
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Dim stmp As String

        If DispMessage_Query_CalcHumi_Cancel() = MsgBoxResult.Yes Then
            ' myCalHumiFlag is True after a coefficient reset has sent Comm_OCH(1) and before
            ' Set_HumiCoefs has sent Comm_OCH(0); in that case Comm_OCH(2) is sent before closing.
            If myCalHumiFlag Then
                If Comm_DeviceCheck() = EnumDeviceCheckResult.DEVICE_EXIST Then
                    stmp = ""
                    Comm_OCH(2, stmp)
                    myCalHumiFlag = False
                    Call Usb_DeviceClose()
                Else
                    myCalHumiFlag = False
                End If
            End If

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads one humidity value; humi is changed only when the reply is OK and not empty, and the
    ''' response code is returned as the result.
    ''' </summary>
    Private Function Get_Humi(ByRef humi As Single) As Integer
        Dim resultVal As EnumCOMM_RESPONSE
        Dim rstr As String
        Dim ReceiveStatus As Integer

        rstr = ""
        resultVal = Comm_RMH(rstr)
        If resultVal = EnumCOMM_RESPONSE.COMM_RES_OK Then
            If rstr <> "" Then
                splitdt = rstr.Split(",")
                ' The character after the first one of the first field is parsed into
                ' ReceiveStatus.
                ReceiveStatus = CInt(splitdt(0).Substring(1, 1))
                ' The first four characters of the second field are read in tenths: "0553" gives
                ' 55.3.
                humi = CSng(splitdt(1).Substring(0, 4)) / 10.0F
            End If
        End If

        Return resultVal
    End Function

    ''' <summary>
    ''' Writes HumiCoefs for the current line type; returns 1 on success, and 0 when no device is
    ''' found, on an error reply or after three timeouts.
    ''' </summary>
    Private Function Set_HumiCoefs() As Integer
        Dim result As Integer

        Dim resultVal As EnumCOMM_RESPONSE
        Dim rstr As String

        If Comm_DeviceCheck() <> EnumDeviceCheckResult.DEVICE_EXIST Then
            result = 0
        Else
            ' Timeouts are retried up to three times. Any other answer than OK or a timeout ends
            ' the loop as a failure.
            RetryCount = 0
            result = -1

            Do
                Application.DoEvents()
                rstr = ""
                ' The whole HumiCoefs array is passed together with the line type.
                resultVal = Comm_WHC(MakerSetData.Humi_LineType, HumiCoefs, rstr)
                If resultVal <> EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                    Select Case resultVal
                        Case EnumCOMM_RESPONSE.COMM_RES_OK
                            result = 1
                        Case EnumCOMM_RESPONSE.COMM_RES_ERROR_EEPROM
                            result = 0
                            MyDispMessage(EnumMSGID.MSGID_ERROR_HUMI_COEFS)
                        Case Else
                            result = 0
                    End Select
                Else
                    RetryCount += 1
                    If RetryCount >= 3 Then Exit Do
                End If
            Loop While result = -1

            ' Three timeouts leave the loop through Exit Do with result still -1, so it is turned
            ' into a failure here.
            If resultVal = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                result = 0
            End If
            rstr = ""
            ' Sent after every write attempt and clears myCalHumiFlag, so a later Cancel does not
            ' send Comm_OCH(2).
            Comm_OCH(0, rstr)
            myCalHumiFlag = False

            DispMessage_Finish_HumiCoefsSet(result)
            MyDispMessage(EnumMSGID.MSGID_FINISH_HUMI_COEFS)
        End If

        ' Runs whether or not a device was found.
        Call Usb_DeviceClose()

        Return result

    End Function

    ''' <summary>
    ''' Disabling first restarts the 500 ms interval from zero for each run.
    ''' </summary>
    Private Sub Start_MeasureTimer()
        With TmrMeasure
            .Enabled = False
            .Interval = 500
            .Enabled = True
        End With
    End Sub

    Private Sub Stop_MeasureTimer()
        TmrMeasure.Enabled = False
    End Sub

    Private Sub TmrMeasure_Tick(sender As Object, e As EventArgs) Handles TmrMeasure.Tick
        ' Only raises a flag; the sampling loop waits for it, which sets the polling rate.
        myMeasureFlag = True
    End Sub

    Private Sub Start_SampleTimer()
        With TmrSampleInterval
            .Enabled = False
            .Interval = 1000
            .Enabled = True
        End With
    End Sub

    Private Sub Stop_SampleTimer()
        TmrSampleInterval.Enabled = False
    End Sub

    ''' <summary>
    ''' Counts elapsed seconds; the sampling loop compares mySampleTime with mySampleTime_Limit
    ''' itself.
    ''' </summary>
    Private Sub TmrSampleInterval_Tick(sender As Object, e As EventArgs) Handles TmrSampleInterval.Tick
        mySampleTime += 1
        If mySampleTime = mySampleTime_Limit Then mySampleTimeoutFlag = True
    End Sub

    ''' <summary>
    ''' Leaves only the running point's button enabled so it can serve as Stop.
    ''' </summary>
    Private Sub StartButton_AllDisable(index As Integer)
        Dim pointNo As Integer

        For pointNo = 1 To 6
            If pointNo <> index Then
                BtnStartStop(pointNo).Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Re-enables Start only for the active points of the current line type.
    ''' </summary>
    Private Sub StartButton_Enable()
        Dim pointNo As Integer
        Dim validHumi_cnt As Integer

        validHumi_cnt = CboLineType.SelectedIndex + 2
        For pointNo = 1 To validHumi_cnt
            BtnStartStop(pointNo).Enabled = True
        Next

        For pointNo = validHumi_cnt + 1 To 6
            BtnStartStop(pointNo).Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Blocks every action that could change settings or close the form while a run is looping.
    ''' </summary>
    Private Sub Button_Disable()

        GrpSampleSet.Enabled = False
        GrpCoefs.Enabled = False
        BtnNewSample.Enabled = False
        BtnFileSave.Enabled = False
        BtnSet.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' File save, Set and OK are left as they are, because they depend on a completed calculation.
    ''' </summary>
    Private Sub Button_Enable()

        GrpSampleSet.Enabled = True
        GrpCoefs.Enabled = True
        BtnNewSample.Enabled = True
        BtnCancel.Enabled = True
    End Sub

    Private Sub Clear_SampleFinishFlag()
        Dim pointNo As Integer

        For pointNo = 1 To 6
            mySampleFinishFlag(pointNo) = False
        Next
    End Sub

    ''' <summary>
    ''' Checks points 1..cnt in order and stops at the first unfinished one; for cnt = 3 only points
    ''' 1 to 3 count.
    ''' </summary>
    Private Function Check_TotalSampleFinish(cnt As Integer) As Boolean
        Dim SampleFinishFlag As Boolean
        Dim loopcnt As Short

        SampleFinishFlag = True
        For loopcnt = 1 To cnt
            If mySampleFinishFlag(loopcnt) = False Then
                SampleFinishFlag = False
                Exit For
            End If

        Next
        Return SampleFinishFlag
    End Function

    ''' <summary>
    ''' Five entries, whose index plus 2 gives the number of active points.
    ''' </summary>
    Private Sub Make_cboLineType_List()
        With CboLineType
            .Items.Clear()
            .Items.Add(My.Resources.LINE_TYPE_0)
            .Items.Add(My.Resources.LINE_TYPE_1)
            .Items.Add(My.Resources.LINE_TYPE_2)
            .Items.Add(My.Resources.LINE_TYPE_3)
            .Items.Add(My.Resources.LINE_TYPE_4)
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when the device confirms the reset through Comm_HCI; with no device found
    ''' it returns False without a message.
    ''' </summary>
    Private Function Humi_CoefsReset() As Boolean
        Dim retval As Boolean
        Dim stmp As String

        retval = False

        GrpSample.Enabled = False
        GrpCoefs.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False

        If DispMessage_Query_HumiCoefsReset() = MsgBoxResult.Yes Then
            If Comm_DeviceCheck() = EnumDeviceCheckResult.DEVICE_EXIST Then
                stmp = ""
                ' Any answer but OK from Comm_OCH or Comm_HCI is reported as a communication
                ' timeout. GoTo still reaches the device close and re-enables the groups.
                If Comm_OCH(1, stmp) <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                    DispMessage_Error_CommTimeout()
                    GoTo end_proc
                End If

                ' Set as soon as Comm_OCH(1) succeeds, even if Comm_HCI then fails, so Cancel
                ' still sends Comm_OCH(2).
                myCalHumiFlag = True
                stmp = ""
                If Comm_HCI(stmp) <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                    DispMessage_Error_CommTimeout()
                Else
                    DispMessage_Finish_HumiCoefsReset()
                    retval = True
                End If
            End If
        End If

        end_proc:
        Call Usb_DeviceClose()

        GrpSample.Enabled = True
        GrpCoefs.Enabled = True
        BtnOK.Enabled = True
        BtnCancel.Enabled = True

        Return retval

    End Function

    ''' <summary>
    ''' Progress maximum is the sample time in seconds, matching mySampleTime.
    ''' </summary>
    Private Sub Set_Prgbar()
        With PrgSampleTime
            .Enabled = True
            .Maximum = MakerSetData.Humi_SampleTime
            .Minimum = 0
            .Value = 0
        End With
    End Sub

    Private Sub Reset_PrgBar()
        With PrgSampleTime
            .Value = 0
            .Enabled = False
        End With
    End Sub

    Private Sub Disp_PrgBar(value As Integer)
        With PrgSampleTime
            ' Clamped because mySampleTime can reach the maximum before the loop ends, and a value
            ' above Maximum would throw.
            If value > .Maximum Then value = .Maximum
            .Value = value
        End With
    End Sub

    ''' <summary>
    ''' Samples one point: polls the device every 500 ms for the configured seconds, averages the
    ''' readings into Humi_Ave and sets mySampleStatus to FINISH or STOP; returns False on a
    ''' communication error or when no device is found.
    ''' </summary>
    Private Function MultiPoint_ManualSamplingProc(Index As Integer) As Boolean
        Dim retval As Boolean
        Dim rval As EnumCOMM_RESPONSE

        Dim measureNo As Integer
        Dim Humi As Single

        retval = True
        TxtHumi(Index).Text = ""
        Set_Prgbar()
        StartButton_AllDisable(Index)
        Button_Disable()
        BtnStartStop(Index).Text = My.Resources.STR_STOP_BTN
        ' Focus is moved off the measured box of this row, which is cleared and rewritten during
        ' the run.
        TxtStdHumi(Index).Focus()

        If Comm_DeviceCheck() = EnumDeviceCheckResult.DEVICE_EXIST Then
            mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY
            MyDispMessage(EnumMSGID.MSGID_EXEC_SAMPLE)
            myMeasureCount = 0
            mySampleTime = 0
            myMeasureFlag = False
            mySampleTimeoutFlag = False

            Start_MeasureTimer()
            Start_SampleTimer()

            Do
                ' Waits for the 500 ms tick while still handling UI events, including a Stop
                ' click.
                Do While myMeasureFlag = False
                    Application.DoEvents()
                Loop
                myMeasureFlag = False

                RetryCount = 0
                ' One reading per tick: timeouts are retried up to three times; any other failing
                ' reply ends the run as an error.
                Do
                    Application.DoEvents()
                    rval = Get_Humi(Humi)
                    If rval = EnumCOMM_RESPONSE.COMM_RES_OK Then
                        myMeasureCount += 1
                        myHumi(myMeasureCount) = Humi
                        TxtHumi(Index).Text = myHumi(myMeasureCount).ToString("0.0")
                    ElseIf rval = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
                        RetryCount += 1
                        If RetryCount >= 3 Then Exit Do
                    Else
                        mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                        Exit Do
                    End If
                Loop While rval <> EnumCOMM_RESPONSE.COMM_RES_OK

                Disp_PrgBar(mySampleTime)

                If rval <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                End If

                ' Once the time limit is reached the status becomes NONE, even if a Stop or error
                ' status was set in this same pass, and the run is treated as complete.
                If mySampleTime >= mySampleTime_Limit Then mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
            Loop While mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY

            Stop_MeasureTimer()
            Stop_SampleTimer()

            Select Case mySampleStatus
                Case EnumSampleStatus.mcSAMPLE_STOP
                    DispMessage_Stop_Sample()
                    MyDispMessage(EnumMSGID.MSGID_STOP_SAMPLE)

                Case EnumSampleStatus.mcSAMPLE_ERROR_STOP
                    LblPointNo(Index).BackColor = Color.Red
                    RetryCount = 0
                    MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
                    retval = False

                ' Reached when the run ended on time; the average is the plain mean of the
                ' readings, for example 55.0, 55.2 and 55.4 give 55.2.
                Case Else
                    mySampleFinishFlag(Index) = True
                    LblPointNo(Index).BackColor = Color.LightGreen

                    Dim HumiSum As Single = 0
                    For measureNo = 1 To myMeasureCount
                        HumiSum += myHumi(measureNo)
                    Next
                    Humi_Ave(Index) = HumiSum / myMeasureCount
                    TxtHumi(Index).Text = Humi_Ave(Index).ToString("0.0")
                    mySampleStatus = EnumSampleStatus.mcSAMPLE_FINISH
                    MyDispMessage(EnumMSGID.MSGID_FINISH_SAMPLE)
            End Select
        Else
            MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
            retval = False
        End If

        ' Restored on every exit path, including errors and a missing device.
        Reset_PrgBar()
        StartButton_Enable()
        Button_Enable()
        BtnStartStop(Index).Text = My.Resources.STR_START_BTN

        Call Usb_DeviceClose()

        Return retval

    End Function

    ''' <summary>
    ''' Only sets the status; the sampling loop sees it after its current poll and ends the run.
    ''' </summary>
    Private Sub MultiPoint_SamplingStop()
        mySampleStatus = EnumSampleStatus.mcSAMPLE_STOP
    End Sub

    ''' <summary>
    ''' Most messages show on both labels; coefficient messages blank the sample label.
    ''' </summary>
    Private Sub MyDispMessage(MsgId As EnumMSGID)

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
            Case EnumMSGID.MSGID_FINISH_HUMI_COEFS
                LblMessage.Text = My.Resources.MSG_FINISH_HUMI_COEFS
                LblSampleMessage.Text = My.Resources.MSG_BLANK
            Case EnumMSGID.MSGID_ERROR_COMM
                LblMessage.Text = My.Resources.MSG_ERROR_COMM
                LblSampleMessage.Text = My.Resources.MSG_ERROR_COMM
            Case EnumMSGID.MSGID_ERROR_HUMI_COEFS
                LblMessage.Text = My.Resources.MSG_ERROR_HUMI_COEFS
                LblSampleMessage.Text = My.Resources.MSG_BLANK
            Case Else
        End Select
    End Sub

    Private Sub MakeOperator()
        Dim wstr As String

        For Each wstr In OperatorInfo.OperatorNames
            CboOperatorName.Items.Add(wstr)
        Next
    End Sub

    ''' <summary>
    ''' The saved name list is rebuilt from the combo only when it has items, and blank names are
    ''' dropped.
    ''' </summary>
    Private Sub Update_OperatorInfo()
        Dim i As Integer

        With OperatorInfo
            If CboOperatorName.Items.Count > 0 Then
                .OperatorNames = Nothing
                .OperatorNames = New Collection
                For i = 0 To CboOperatorName.Items.Count - 1
                    If Trim(CboOperatorName.Items(i).ToString) <> "" Then
                        .OperatorNames.Add(CboOperatorName.Items(i))
                    End If
                Next
            End If

            .LastOperator = CboOperatorName.Text
        End With

        Call Reg_Save_OperatorInfo()
    End Sub

    Private Sub CboOperatorName_KeyDown(sender As Object, e As KeyEventArgs) Handles CboOperatorName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call OperatorName_Add(CboOperatorName.Text)
        End If
    End Sub
    Private Sub CboOperatorName_Validating(sender As Object, e As CancelEventArgs) Handles CboOperatorName.Validating
        Call OperatorName_Add(CboOperatorName.Text)
    End Sub

    ''' <summary>
    ''' Trims the name, adds it once when it is not yet listed, and selects it in either case.
    ''' </summary>
    Private Sub OperatorName_Add(Name As String)
        With CboOperatorName
            .Text = Trim(Name)
            If .Items.IndexOf(.Text) = -1 Then
                .Items.Add(.Text)
                .SelectedItem = .Text
            Else
                .SelectedItem = .Text
            End If
        End With
    End Sub

    Private Sub CalResult_Clear()
        TxtHumiCoefs.Text = ""
        TxtHumiCoefs.Refresh()
    End Sub

    ''' <summary>
    ''' Clears the result box first, so each calculation starts a fresh display.
    ''' </summary>
    Private Sub CalResult_Header()
        CalResult_Clear()
        CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_CALIB_DATE, DateTimePicker.Text))
        CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_OPERATOR_NAME, CboOperatorName.SelectedItem))
        CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_COMMENT, TxtMemo.Text))
        CalResult_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_LINETYPE, CboLineType.SelectedIndex.ToString))
        CalResult_Add("")
    End Sub

    Private Sub CalResult_Add(str As String)
        ' Refresh repaints the box at once, so lines appear while the calculation is still
        ' running.
        TxtHumiCoefs.Text &= str & vbCrLf
        TxtHumiCoefs.Refresh()
    End Sub

    ''' <summary>
    ''' Used to put the file name above the header after a save; it changes only the display, not
    ''' FileSaveData.
    ''' </summary>
    Private Sub CalResult_Insert(str As String)
        TxtHumiCoefs.Text = str & vbCrLf & TxtHumiCoefs.Text
        TxtHumiCoefs.Refresh()
    End Sub

    Private Sub FileSave_Clear()
        FileSaveData = ""
    End Sub

    ''' <summary>
    ''' Clears the CSV text first, so a new calculation replaces any earlier data.
    ''' </summary>
    Private Sub FileSave_Header()
        FileSave_Clear()
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_CALIB_DATE, DateTimePicker.Text))
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_OPERATOR_NAME, CboOperatorName.SelectedItem))
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_COMMENT, TxtMemo.Text))
        FileSave_Add(String.Format("{0},{1}", My.Resources.MSG_FILE_TITLE_LINETYPE, CboLineType.SelectedIndex.ToString))
        FileSave_Add("")
    End Sub

    Private Sub FileSave_Add(str As String)
        FileSaveData &= str & vbCrLf
    End Sub


    ''' <summary>
    ''' Shows the save dialog and writes FileSaveData; returns 0 when saved, 1 when writing throws,
    ''' 2 when cancelled.
    ''' </summary>
    Private Function FileResult_DataSave(InitFileName As String) As Integer

        Dim result As Integer
        Dim chosenFileName As String
        Dim filePathList() As String
        Dim fileName As String

        With DlgFileSave
            .AddExtension = True
            .Filter = My.Resources.CSV_FILE_FILTER
            .FilterIndex = 0
            .InitialDirectory = DataSaveFolder
            .FileName = InitFileName
            .Title = My.Resources.CSV_FILE_SAVE_TITLE

            Select Case .ShowDialog
                Case DialogResult.OK
                    chosenFileName = DlgFileSave.FileName
                    ' The last part of the path is the file name; the parts before it become the
                    ' next default folder.
                    filePathList = chosenFileName.Split("\")
                    fileName = filePathList(filePathList.GetUpperBound(0))

                    CalResult_Insert(String.Format("{0},{1}", My.Resources.FILE_TITLE_FILE_NAME, fileName))

                    Try
                        Dim FileNumber As Integer = FreeFile()
                        FileOpen(FileNumber, chosenFileName, OpenMode.Output)
                        ' PrintLine adds one more line end after the text, which already ends with
                        ' CRLF.
                        PrintLine(FileNumber, FileSaveData)
                        FileClose(FileNumber)

                        DataSaveFolder = ""
                        ' Rebuilds the folder with a trailing backslash: for D:\cal\Humi_1.csv it
                        ' stores D:\cal\.
                        For i As Integer = 0 To filePathList.GetUpperBound(0) - 1
                            DataSaveFolder &= filePathList(i) & "\"
                        Next
                        Reg_Save_DataSaveFolder()
                        result = 0
                    Catch ex As Exception
                        result = 1
                    End Try

                Case DialogResult.Cancel
                    result = 2

            End Select
        End With

        Return result

    End Function

End Class
