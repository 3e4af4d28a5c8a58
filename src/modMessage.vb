Option Strict Off
Option Explicit On

''' <summary>
''' メッセージ表示：本文とタイトルはリソースから言語に合わせて取得します
''' </summary>
Module modMessage

    ''' <summary>
    ''' Each routine here shows one modal box whose body and title are read from My.Resources at the
    ''' moment of the call, so the text follows the current resource culture. Information boxes like
    ''' this return nothing and only wait for OK.
    ''' </summary>
    Public Sub DispMessage_Registry_NewMake()
        MsgBox(My.Resources.MSG_REGISTRY_NEWMAKE, MsgBoxStyle.Information, My.Resources.MSG_REGISTRY_NEWMAKE_TITLE)
    End Sub

    ''' <summary>
    ''' Uses its own _FINISH body and title, separate from DispMessage_Registry_NewMake.
    ''' </summary>
    Public Sub DispMessage_Registry_NewMake_Finish()
        MsgBox(My.Resources.MSG_REGISTRY_NEWMAKE_FINISH, MsgBoxStyle.Information, My.Resources.MSG_REGISTRY_NEWMAKE_FINISH_TITLE)
    End Sub

    ''' <summary>
    ''' Same pattern as the NewMake pair, with its own UPDATE resources.
    ''' </summary>
    Public Sub DispMessage_Registry_Update()
        MsgBox(My.Resources.MSG_REGISTRY_UPDATE, MsgBoxStyle.Information, My.Resources.MSG_REGISTRY_UPDATE_TITLE)
    End Sub

    Public Sub DispMessage_Registry_Update_Finish()
        MsgBox(My.Resources.MSG_REGISTRY_UPDATE_FINISH, MsgBoxStyle.Information, My.Resources.MSG_REGISTRY_UPDATE_FINISH_TITLE)
    End Sub

    ''' <summary>
    ''' Uses the Exclamation icon, as every Error_ routine in this module does; with only an OK
    ''' button, the caller learns nothing about how the box was closed.
    ''' </summary>
    Public Sub DispMessage_Error_UsbDeviceNone()
        MsgBox(My.Resources.MSG_ERROR_DEVICENONE, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_DEVICENONE_TITLE)
    End Sub

    ''' <summary>
    ''' NoResponse, CommTimeout and CommIo share MSG_ERROR_COMM_TITLE, so only the body tells these
    ''' three failures apart.
    ''' </summary>
    Public Sub DispMessage_Error_NoResponse()
        MsgBox(My.Resources.MSG_ERROR_COMM_NORESPONSE, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_COMM_TITLE)
    End Sub

    Public Sub DispMessage_Error_CommTimeout()
        MsgBox(My.Resources.MSG_ERROR_COMM_TIMEOUT, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_COMM_TITLE)
    End Sub

    Public Sub DispMessage_Error_CommIo()
        MsgBox(My.Resources.MSG_ERROR_COMM_IO, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_COMM_TITLE)
    End Sub

    ''' <summary>
    ''' MSG_ERROR_NOTACCEPT is also the failure body in DispMessage_Finish_Set_AwDispDigit and
    ''' DispMessage_Finish_MakerSetup; editing this resource changes those boxes too.
    ''' </summary>
    Public Sub DispMessage_Error_NotAccept()
        MsgBox(My.Resources.MSG_ERROR_NOTACCEPT, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_COMM_TITLE)
    End Sub

    ''' <summary>
    ''' Has its own DEVICEINFO title rather than the shared communication title.
    ''' </summary>
    Public Sub DispMessage_Error_Info()
        MsgBox(My.Resources.MSG_ERROR_DEVICEINFO, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_DEVICEINFO_TITLE)
    End Sub

    Public Sub DispMessage_Error_CellConnect()
        MsgBox(My.Resources.MSG_ERROR_CELL_ALREADY_CONNECT, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_CELL_STATUS_TITLE)
    End Sub

    ''' <summary>
    ''' The LogFile and LogData errors share MSG_ERROR_DATA_TITLE and differ only in body.
    ''' </summary>
    Public Sub DispMessage_Error_LogFile()
        MsgBox(My.Resources.MSG_ERROR_LOGFILE_DATA, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_DATA_TITLE)
    End Sub

    Public Sub DispMessage_Error_LogData()
        MsgBox(My.Resources.MSG_ERROR_DATA, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_DATA_TITLE)
    End Sub

    ''' <summary>
    ''' DispMessage_Info_LogGetStop reuses this title.
    ''' </summary>
    Public Sub DispMessage_Error_GetLog()
        MsgBox(My.Resources.MSG_ERROR_GETLOG, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_GETLOG_TITLE)
    End Sub

    Public Sub DispMessage_Error_LogFileErase()
        MsgBox(My.Resources.MSG_ERROR_LOGFILEERASE, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_LOGFILEERASE_TITLE)
    End Sub

    Public Sub DispMessage_Error_SetClock()
        MsgBox(My.Resources.MSG_ERROR_SETCLOCK, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_SETCLOCK_TITLE)
    End Sub

    Public Sub DispMessage_Finish_SetClock()
        MsgBox(My.Resources.MSG_FINISH_SETCLOCK, MsgBoxStyle.Information, My.Resources.MSG_FINISH_SETCLOCK_TITLE)
    End Sub

    Public Sub DispMessage_Finish_LogFileErase()
        MsgBox(My.Resources.MSG_FINISH_LOGFILEERASE, MsgBoxStyle.Information, My.Resources.MSG_FINISH_LOGFILEERASE_TITLE)
    End Sub

    ''' <summary>
    ''' Information icon, yet under the get-log error title, so this notice appears under the same
    ''' heading as DispMessage_Error_GetLog.
    ''' </summary>
    Public Sub DispMessage_Info_LogGetStop()
        MsgBox(My.Resources.MSG_INFO_LOGGETSTOP, MsgBoxStyle.Information, My.Resources.MSG_ERROR_GETLOG_TITLE)
    End Sub

    Public Sub DispMessage_Info_ChangeLanguage()
        MsgBox(My.Resources.MSG_CHANGE_LANGUAGE, MsgBoxStyle.Information, My.Resources.MSG_TITLE_CHANGE_LANGUAGE)
    End Sub

    ''' <summary>
    ''' Returns the button pressed; with YesNo, only MsgBoxResult.Yes or MsgBoxResult.No can come
    ''' back, and the box itself changes nothing.
    ''' </summary>
    Public Function DispMessage_Query_ApplicationExit() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_APPLICATION_EXIT, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_APPLICATION_EXIT_TITLE)
    End Function

    Public Function DispMessage_Query_LogFileErase() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_LOGFILEERASE, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_LOGFILEERASE_TITLE)
    End Function

    ''' <summary>
    ''' YesNoCancel allows three outcomes, so a caller that tests only for Yes treats Cancel the
    ''' same as No.
    ''' </summary>
    Public Function DispMessage_Query_TempCoefsReset_NoExecute() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_QUERY_TEMP_COEFS_INIT_NOT_EXEC, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_TEMP_COEFS_INIT_NOT_EXEC)
    End Function

    ''' <summary>
    ''' The humidity twin of the query above: same three buttons, its own resources.
    ''' </summary>
    Public Function DispMessage_Query_HumiCoefsReset_NoExecute() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_QUERY_HUMI_COEFS_INIT_NOT_EXEC, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_HUMI_COEFS_INIT_NOT_EXEC)
    End Function

    ''' <summary>
    ''' The two sampling queries draw from different resource families (MSG_ and DLGMSG_) for body
    ''' and title.
    ''' </summary>
    Public Function DispMessage_Query_ReSampling() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_RESAMPLING, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_RESAMPLING_TITLE)
    End Function

    Public Function DispMessage_Query_NewSampling() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_QUERY_NEWSAMPLE, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_NEWSAMPLE)
    End Function

    Public Function DispMessage_Query_CalcTemp_Cancel() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_CANCEL_CAL_TEMP, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_CAL_TEMP_CANCEL)
    End Function

    Public Function DispMessage_Query_CalcHumi_Cancel() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_CANCEL_CAL_HUMI, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_CAL_HUMI_CANCEL)
    End Function

    ''' <summary>
    ''' The reset query and DispMessage_Finish_TempCoefsReset share DLGMSG_TITLE_TEMP_COEFS_INIT, so
    ''' the question and its confirmation appear under one heading.
    ''' </summary>
    Public Function DispMessage_Query_TempCoefsReset() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_QUERY_TEMP_COEFS_INIT, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_TEMP_COEFS_INIT)
    End Function

    ''' <summary>
    ''' Shares DLGMSG_TITLE_HUMI_COEFS_INIT with DispMessage_Finish_HumiCoefsReset in the same way.
    ''' </summary>
    Public Function DispMessage_Query_HumiCoefsReset() As MsgBoxResult
        Return MsgBox(My.Resources.DLGMSG_QUERY_HUMI_COEFS_INIT, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.DLGMSG_TITLE_HUMI_COEFS_INIT)
    End Function

    Public Sub DispMessage_Finish_TempCoefsReset()
        MsgBox(My.Resources.DLGMSG_FINISH_TEMP_COEFS_INIT, MsgBoxStyle.Information, My.Resources.DLGMSG_TITLE_TEMP_COEFS_INIT)
    End Sub

    Public Sub DispMessage_Finish_HumiCoefsReset()
        MsgBox(My.Resources.DLGMSG_FINISH_HUMI_COEFS_INIT, MsgBoxStyle.Information, My.Resources.DLGMSG_TITLE_HUMI_COEFS_INIT)
    End Sub

    Public Sub DispMessage_Error_NoSamplePoint()
        MsgBox(My.Resources.DLGMSG_ERROR_NOSAMPLEPOINT, MsgBoxStyle.Exclamation, My.Resources.DLGMSG_TITLE_ERROR_POINT)
    End Sub

    ''' <summary>
    ''' The temperature and humidity standard-value errors have separate bodies and titles.
    ''' </summary>
    Public Sub DispMessage_Error_MultiPoint_StdTemp_Setting()
        MsgBox(My.Resources.DLGMSG_ERROR_STDTEMP, MsgBoxStyle.Exclamation, My.Resources.DLGMSG_TITLE_ERROR_STDTEMP_SET)
    End Sub

    Public Sub DispMessage_Error_MultiPoint_StdHumi_Setting()
        MsgBox(My.Resources.DLGMSG_ERROR_STDHUMI, MsgBoxStyle.Exclamation, My.Resources.DLGMSG_TITLE_ERROR_STDHUMI_SET)
    End Sub

    Public Sub DispMessage_Stop_Sample()
        MsgBox(My.Resources.MSG_STOP_SAMPLE, MsgBoxStyle.Information, My.Resources.MSG_STOP_SAMPLE_TITLE)
    End Sub

    ''' <summary>
    ''' The finish, error and cancel file-save boxes, and DispMessage_Finish_LogData_FileSave, all
    ''' use MSG_FILESAVE_TITLE; only the icon and body differ.
    ''' </summary>
    Public Sub DispMessage_Finish_CalData_FileSave()
        MsgBox(My.Resources.MSG_FINISH_CALDATA_FILESAVE, MsgBoxStyle.Information, My.Resources.MSG_FILESAVE_TITLE)
    End Sub

    Public Sub DispMessage_Error_FileSave()
        MsgBox(My.Resources.MSG_ERROR_FILESAVE, MsgBoxStyle.Exclamation, My.Resources.MSG_FILESAVE_TITLE)
    End Sub

    ''' <summary>
    ''' Cancel is reported with the Information icon, not Exclamation.
    ''' </summary>
    Public Sub DispMessage_Cancel_FileSave()
        MsgBox(My.Resources.MSG_CANCEL_FILESAVE, MsgBoxStyle.Information, My.Resources.MSG_FILESAVE_TITLE)
    End Sub

    Public Sub DispMessage_Finish_Set_MeasureMode(ByVal result As Integer)
        MsgBox(My.Resources.MSG_FINISH_MEASUREMODE, MsgBoxStyle.Information, My.Resources.MSG_FINISH_MEASUREMODE_TITLE)
    End Sub

    ''' <summary>
    ''' Only result = 1 counts as success here; any other value, 0 included, shows the not-accepted
    ''' body with Exclamation under the same title. This convention differs from EnumCOMM_RESPONSE,
    ''' where COMM_RES_OK is 0, so a 0 lands in the Else branch.
    ''' </summary>
    Public Sub DispMessage_Finish_Set_AwDispDigit(ByVal result As Integer)
        If result = 1 Then
            MsgBox(My.Resources.MSG_FINISH_SET_AWDIGIT, MsgBoxStyle.Information, My.Resources.MSG_FINISH_SET_AWDIGIT_TITLE)
        Else
            MsgBox(My.Resources.MSG_ERROR_NOTACCEPT, MsgBoxStyle.Exclamation, My.Resources.MSG_FINISH_SET_AWDIGIT_TITLE)
        End If
    End Sub

    ''' <summary>
    ''' Same 1-for-success rule, but failure shows MSG_ERROR_TEMP_COEFS rather than the not-accepted
    ''' text, under the success title.
    ''' </summary>
    Public Sub DispMessage_Finish_TempCoefsSet(ByVal result As Integer)
        If result = 1 Then
            MsgBox(My.Resources.DLGMSG_FINISH_TEMP_COEFS_SET, MsgBoxStyle.Information, My.Resources.DLGMSG_TITLE_TEMP_COEFS_SET)
        Else
            MsgBox(My.Resources.MSG_ERROR_TEMP_COEFS, MsgBoxStyle.Exclamation, My.Resources.DLGMSG_TITLE_TEMP_COEFS_SET)
        End If
    End Sub

    ''' <summary>
    ''' Same rule again; failure shows MSG_ERROR_HUMI_COEFS.
    ''' </summary>
    Public Sub DispMessage_Finish_HumiCoefsSet(ByVal result As Integer)
        If result = 1 Then
            MsgBox(My.Resources.DLGMSG_FINISH_HUMI_COEFS_SET, MsgBoxStyle.Information, My.Resources.DLGMSG_TITLE_HUMI_COEFS_SET)
        Else
            MsgBox(My.Resources.MSG_ERROR_HUMI_COEFS, MsgBoxStyle.Exclamation, My.Resources.DLGMSG_TITLE_HUMI_COEFS_SET)
        End If
    End Sub

#Region "FrmFilemanage"
    Public Function DispMessage_Query_DataFileDelete() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_DATAFILEDELETE, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_DATAFILEDELETE_TITLE)
    End Function

    ''' <summary>
    ''' No title argument is given, so MsgBox falls back to the application's title.
    ''' </summary>
    Public Sub DispMessage_Error_NotTargetFile()
        MsgBox(My.Resources.MSG_ERROR_NOT_TARGET_FILE, MsgBoxStyle.Exclamation)
    End Sub
#End Region

#Region "FrmCal_Aw"
    ''' <summary>
    ''' mode 0 selects the quick text, and any other value, not only 1, selects the stability text;
    ''' this matches the quick 0 / stability 1 coding of MeasureMode.
    ''' </summary>
    Public Function DispMessage_Query_AwCoefsReset(ByVal mode As Integer) As MsgBoxResult
        Return MsgBox(If(mode = 0, My.Resources.MSG_QUERY_COEFSRESET_QUICK, My.Resources.MSG_QUERY_COEFSRESET_STABILITY), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_COEFSRESET_TITLE)
    End Function

    ''' <summary>
    ''' Same mode rule as the query, but the title here is MSG_COEFSRESET_TITLE, not the query's
    ''' title.
    ''' </summary>
    Public Sub DispMessage_Finish_AwCoefsReset(ByVal mode As Integer)
        MsgBox(If(mode = 0, My.Resources.MSG_FINISH_COEFSRESET_QUICK, My.Resources.MSG_FINISH_COEFSRESET_STABILITY), MsgBoxStyle.Information, My.Resources.MSG_COEFSRESET_TITLE)
    End Sub

    Public Sub DispMessage_Error_StdAw_Setting()
        MsgBox(My.Resources.MSG_ERROR_STDAW_SET, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_STDAW_SET_TITLE)
    End Sub

    Public Sub DispMessage_Finish_AwCoefsSet()
        MsgBox(My.Resources.MSG_FINISH_AW_COEFSSET, MsgBoxStyle.Information, My.Resources.MSG_FINISH_AW_COEFSSET_TITLE)
    End Sub

    Public Function DispMessage_Query_CalAw_Cancel() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_CALAW_CANCEL, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_CALAW_CANCEL_TITLE)
    End Function
#End Region

#Region "FrmResponseTime"
    Public Sub DispMessage_Finish_ResponseTimeAdjValue()
        MsgBox(My.Resources.MSG_FINISH_RESPONSETIME_ADJVALUE, MsgBoxStyle.Information, My.Resources.MSG_FINISH_RESPONSETIME_ADJVALUE_TITLE)
    End Sub

    Public Function DispMessage_Query_ResponseTimeAdjValue_NotSave() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_RESPONSETIME_ADJVALUE_NOTSAVE, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_RESPONSETIME_ADJVALUE_NOTSAVE_TITLE)
    End Function
#End Region

#Region "FrmCellManage"
    ''' <summary>
    ''' The cell-save and file-save finish boxes share MSG_FINISH_CELLDATA_SAVE_TITLE.
    ''' </summary>
    Public Sub DispMessage_Finish_CellData_CellSave()
        MsgBox(My.Resources.MSG_FINISH_CELLDATA_CELLSAVE, MsgBoxStyle.Information, My.Resources.MSG_FINISH_CELLDATA_SAVE_TITLE)
    End Sub

    Public Sub DispMessage_Finish_CellData_FileSave()
        MsgBox(My.Resources.MSG_FINISH_CELLDATA_FILESAVE, MsgBoxStyle.Information, My.Resources.MSG_FINISH_CELLDATA_SAVE_TITLE)
    End Sub

    Public Sub DispMessage_Error_CellDataFile()
        MsgBox(My.Resources.MSG_ERROR_CELL_DATAFILE, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_CELL_DATAFILE_TITLE)
    End Sub

    ''' <summary>
    ''' Starts from the base text and appends one line per True flag, each after vbCrLf, always in
    ''' the order quick, stability, adjustment. Example: False, True, True gives the base, the
    ''' stability line and then the adjustment line; all False shows the base text alone.
    ''' </summary>
    Public Sub DispMessage_Finish_CellData_Init(ByVal q_span As Boolean, ByVal s_span As Boolean, ByVal adj As Boolean)
        Dim msg As String = My.Resources.MSG_FINISH_CELLDATA_INIT
        If q_span Then
            msg = msg & vbCrLf & My.Resources.MSG_FINISH_CELLDATA_QUICK_SPAN
        End If
        If s_span Then
            msg = msg & vbCrLf & My.Resources.MSG_FINISH_CELLDATA_STABILITY_SPAN
        End If
        If adj Then
            msg = msg & vbCrLf & My.Resources.MSG_FINISH_CELLDATA_ADJ
        End If
        MsgBox(msg, MsgBoxStyle.Information, My.Resources.MSG_FINISH_CELLDATA_INIT_TITLE)
    End Sub
#End Region

#Region "FrmMakerSetup"
    Public Sub DispMessage_Finish_MakerSetup(ByVal no As Integer, ByVal result As Integer)
        ' Both arrays are rebuilt from the current resources on each call and indexed by no: 0 cal
        ' coefs alarm, 1 cell temperature monitor, 2 quick Aw adjust, 3 stability Aw adjust. Both
        ' branches index title, so any no outside 0 to 3 raises IndexOutOfRangeException, and the
        ' two arrays must keep the same order.
        Dim msg() As String = {My.Resources.MSG_FINISH_SETCALCOEFSALARM, My.Resources.MSG_FINISH_SETCELLTEMPMONITOR, My.Resources.MSG_FINISH_SET_AWADJUST_QUICK, My.Resources.MSG_FINISH_SET_AWADJUST_STABILITY}
        Dim title() As String = {My.Resources.MSG_FINISH_SETCALCOEFSALARM_TITLE, My.Resources.MSG_FINISH_SETCELLTEMPMONITOR_TITLE, My.Resources.MSG_FINISH_SET_AWADJUST_QUICK_TITLE, My.Resources.MSG_FINISH_SET_AWADJUST_STABILITY_TITLE}
        ' On failure, the not-accepted body still uses title(no); for example, no = 2 with result
        ' 0 shows MSG_ERROR_NOTACCEPT under the quick Aw adjust title.
        If result = 1 Then
            MsgBox(msg(no), MsgBoxStyle.Information, title(no))
        Else
            MsgBox(My.Resources.MSG_ERROR_NOTACCEPT, MsgBoxStyle.Exclamation, title(no))
        End If
    End Sub

    ''' <summary>
    ''' The Aw range and Aw setting errors share MSG_ERROR_AW_SETTING_TITLE and differ only in body.
    ''' </summary>
    Public Sub DispMessage_Error_AwRange()
        MsgBox(My.Resources.MSG_ERROR_AW_RANGE, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_AW_SETTING_TITLE)
    End Sub

    Public Sub DispMessage_Error_AwSetting()
        MsgBox(My.Resources.MSG_ERROR_AW_SETTING, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_AW_SETTING_TITLE)
    End Sub

    ''' <summary>
    ''' The adjustment range error has its own ADJ title.
    ''' </summary>
    Public Sub DispMessage_Error_AdjRange()
        MsgBox(My.Resources.MSG_ERROR_ADJ_RANGE, MsgBoxStyle.Exclamation, My.Resources.MSG_ERROR_ADJ_SETTING_TITLE)
    End Sub
#End Region

#Region "FrmLogData"
    ''' <summary>
    ''' Shares MSG_FILESAVE_TITLE with the other file-save boxes.
    ''' </summary>
    Public Sub DispMessage_Finish_LogData_FileSave()
        MsgBox(My.Resources.MSG_FINISH_LOGDATA_FILESAVE, MsgBoxStyle.Information, My.Resources.MSG_FILESAVE_TITLE)
    End Sub

    ''' <summary>
    ''' Returns Yes or No unchanged; any action is left to the caller.
    ''' </summary>
    Public Function DispMessage_Query_DataNotSave() As MsgBoxResult
        Return MsgBox(My.Resources.MSG_QUERY_DATANOTSAVE, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.MSG_QUERY_DATANOTSAVE_TITLE)
    End Function
#End Region

End Module
