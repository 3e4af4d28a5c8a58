' The main window's device jobs through FrmMain, Comm, FTD2XX and the instrument stand-in.
Imports System.IO
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmMainDeviceTests

    ''' <summary>
    ''' Builds the title|text form in which the harness records each message box.
    ''' </summary>
    Private Shared Function Shown(title As String, text As String) As String
        Return title & "|" & text
    End Function

    <Fact>
    Public Sub GetDeviceInfoShowsTheDeviceAndItsLogFiles()
        NewDevice()
        RunUI(Sub()
                  Main.BtnGetInfo.PerformClick()
                  ' A full read with a device present shows no message box at all.
                  Assert.Empty(Messages)
                  Assert.Equal("V1.04.1", Main.LblVersion.Text)
                  Assert.Equal("2", Main.LblLogFileCount.Text)
                  ' The judge time is shown for the memory file as copied; once quick mode is
                  ' written it is hidden, as the measure mode test checks.
                  Assert.True(Main.LblJudgeTime.Visible)
                  Assert.Equal("4", Main.LblJudgeTime.Text)
                  Assert.Equal("0.0010", Main.LblJudgeRange.Text)
                  Assert.Equal(2, Main.DgvLogFile.Rows.Count)
                  ' Columns are number, measure time, serial and measured value; the first file's
                  ' value keeps its trailing space as the grid holds it.
                  Assert.Equal("1|2026/12/01 09:30:00|000042|0.81 ", RowText(Main.DgvLogFile, 0))
                  Assert.Equal("2|2026/12/08 14:15:00|000042|0.753", RowText(Main.DgvLogFile, 1))
              End Sub)
    End Sub

    <Fact>
    Public Sub AnUnparsableLogHeaderIsWrittenToTheErrorLogAndReported()
        Dim mem = NewDevice()
        ' Only the CellTempError entry is rewritten to a non-number, so the rest of the memory
        ' stays readable and the failure comes from that one value.
        File.WriteAllText(mem, File.ReadAllText(mem).Replace("CellTempError=1", "CellTempError=x"))
        Dim errorLog = "C:\AWS_DSP\Data\ErrorLog.txt"
        ' Deleted first, so the check for ,x, sees only what this run wrote.
        File.Delete(errorLog)
        RunUI(Sub()
                  Main.BtnGetInfo.PerformClick()
                  Assert.Equal({Shown(Res.MSG_ERROR_DATA_TITLE, Res.MSG_ERROR_LOGFILE_DATA)}, Messages)
                  Assert.Contains(",x,", File.ReadAllText(errorLog))
                  ' After the error the info button is enabled again for a new try.
                  Assert.True(Main.BtnGetInfo.Enabled)
              End Sub)
    End Sub

    <Fact>
    Public Sub AnInfoOrClockQueryTheDeviceRefusesIsReportedAndEndsTheRead()
        Dim mem = NewDevice()
        ' The original lines are kept, so each pass removes just one key from the full file.
        Dim lines = File.ReadAllLines(mem)
        RunUI(Sub()
                  For Each key In {"Version", "ClockOffset"}
                      ' First without the Version line, then without the ClockOffset line; either
                      ' refusal gives the same device info error.
                      File.WriteAllLines(mem, lines.Where(Function(l) Not l.StartsWith(key & "=")))
                      Messages.Clear()
                      Main.BtnGetInfo.PerformClick()
                      Assert.Equal({Shown(Res.MSG_ERROR_DEVICEINFO_TITLE, Res.MSG_ERROR_DEVICEINFO)}, Messages)
                      ' The AW calibration menu item stays disabled after the broken read.
                      Assert.False(Main.ToolStripMenuItem_AwCal.Enabled)
                      Assert.True(Main.BtnGetInfo.Enabled)
                  Next
              End Sub)
    End Sub

    <Fact>
    Public Sub SetClockMakesTheDeviceClockFollowThePc()
        Dim mem = NewDevice()
        ' An offset of -86400 seconds puts the device clock one day behind, so the label starts
        ' with yesterday's date.
        SetDeviceValue(mem, "ClockOffset", "-86400")
        RunUI(Sub()
                  Main.BtnGetInfo.PerformClick()
                  Assert.StartsWith(Today.AddDays(-1).ToString("yyyy/MM/dd"), Main.LblClock.Text)
                  ' While the memory file is held, the stand-in cannot read it and refuses each frame.
                  Using New FileStream(mem, FileMode.Open, FileAccess.Read, FileShare.None)
                      Main.BtnSetClock.PerformClick()
                  End Using
                  ' While the file was locked the set-clock error was shown twice, and the label
                  ' still shows yesterday's date.
                  Assert.Equal(Enumerable.Repeat(Shown(Res.MSG_ERROR_SETCLOCK_TITLE, Res.MSG_ERROR_SETCLOCK), 2), Messages)
                  Assert.StartsWith(Today.AddDays(-1).ToString("yyyy/MM/dd"), Main.LblClock.Text)
                  Messages.Clear()
                  Main.BtnSetClock.PerformClick()
                  Assert.Equal({Shown(Res.MSG_FINISH_SETCLOCK_TITLE, Res.MSG_FINISH_SETCLOCK)}, Messages)
                  ' After a successful set the offset lies within two seconds of zero, which
                  ' allows for the time between setting and checking.
                  Assert.InRange(CLng(DeviceValue(mem, "ClockOffset")), -2, 2)
                  Assert.StartsWith(Today.ToString("yyyy/MM/dd"), Main.LblClock.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub EraseLogFilesAsksAndOnlyYesErases()
        Dim mem = NewDevice()
        RunUI(Sub()
                  Main.BtnGetInfo.PerformClick()
                  Answer(MsgBoxResult.No)
                  Main.BtnLogErase.PerformClick()
                  ' The No answer leaves the second log's section in the memory file and both grid
                  ' rows in place.
                  Assert.Contains("[Log 2]", File.ReadAllText(mem))
                  Assert.Equal(2, Main.DgvLogFile.Rows.Count)
                  Answer(MsgBoxResult.Yes)
                  Main.BtnLogErase.PerformClick()
                  ' After Yes no [Log section remains, the grid is empty and the count reads 0;
                  ' Last is used because the question box was recorded before the finish message.
                  Assert.DoesNotContain("[Log", File.ReadAllText(mem))
                  Assert.Equal(0, Main.DgvLogFile.Rows.Count)
                  Assert.Equal("0", Main.LblLogFileCount.Text)
                  Assert.Equal(Shown(Res.MSG_FINISH_LOGFILEERASE_TITLE, Res.MSG_FINISH_LOGFILEERASE), Messages.Last())
              End Sub)
    End Sub

    <Fact>
    Public Sub MeasureModeIsSavedAndWrittenAndShowsAtTheNextRead()
        Dim mem = NewDevice()
        RunUI(Sub()
                  ' Stability mode with judge time 10, range 0.002 and interval 120 is stored both
                  ' in the registry's SYSTEM section and on the device.
                  Main.OptMeasureMode_Stability.Checked = True
                  Main.UdJudgeTime.Value = 10
                  Main.UdJudgeRange.Value = 0.002D
                  Main.UdLogInterval.Value = 120
                  Main.BtnMeasureModeSet.PerformClick()
                  Assert.Equal({Shown(Res.MSG_FINISH_MEASUREMODE_TITLE, Res.MSG_FINISH_MEASUREMODE)}, Messages)
                  Assert.Equal("10", GetSetting("AWS_DSP", "SYSTEM", "JudgeTime"))
                  Assert.Equal("120", GetSetting("AWS_DSP", "SYSTEM", "LogInterval"))
                  ' Only the log interval is checked in the memory file; judge time and range are
                  ' seen through the next device read instead.
                  Assert.Equal("120", DeviceValue(mem, "LogInterval"))
                  Main.BtnGetInfo.PerformClick()
                  Assert.Equal("10", Main.LblJudgeTime.Text)
                  ' The range is shown with four decimals, 0.002 as 0.0020.
                  Assert.Equal("0.0020", Main.LblJudgeRange.Text)
                  Main.OptMeasureMode_Quick.Checked = True
                  Main.BtnMeasureModeSet.PerformClick()
                  Main.BtnGetInfo.PerformClick()
                  ' Quick mode is stored on the device as MeasureMode 0, and the judge time label
                  ' is then hidden.
                  Assert.Equal("0", DeviceValue(mem, "MeasureMode"))
                  Assert.False(Main.LblJudgeTime.Visible)
              End Sub)
    End Sub

    <Fact>
    Public Sub AwDisplayDigitsAreSavedAndWritten()
        Dim mem = NewDevice()
        RunUI(Sub()
                  Main.Opt2Digit.Checked = True
                  Main.BtnSetDispDigit.PerformClick()
                  Assert.Equal({Shown(Res.MSG_FINISH_SET_AWDIGIT_TITLE, Res.MSG_FINISH_SET_AWDIGIT)}, Messages)
                  ' The two-digit option is stored as 0 both in the MakerSetup registry section
                  ' and on the device.
                  Assert.Equal("0", GetSetting("AWS_DSP", "MakerSetup", "AwDispDigit"))
                  Assert.Equal("0", DeviceValue(mem, "AwDispDigit"))
              End Sub)
    End Sub

    <Fact>
    Public Sub PressingDownloadAgainStopsTheTransfer()
        Dim mem = NewDevice()
        ' Three hundred extra records at the end of the file lengthen the second log, so the
        ' transfer is still running when the timer fires.
        File.AppendAllLines(mem, Enumerable.Repeat("0.750,25.0,24.0,50.0", 300))
        RunUI(Sub()
                  Dim opened = False
                  Main.BtnGetInfo.PerformClick()
                  ClickRow(Main.DgvLogFile, 1)
                  ' If the form opens anyway it is disposed at once, so the test does not wait on
                  ' it and the check on opened fails instead.
                  OnShown("FrmLogData", Sub(f)
                                            opened = True
                                            f.Dispose()
                                        End Sub)
                  ' A Forms timer ticks only while the UI thread pumps messages, so its press
                  ' lands inside the running transfer; it stops itself, so it presses only once.
                  Dim stopper As New Timer With {.Interval = 500}
                  AddHandler stopper.Tick, Sub()
                                               stopper.Stop()
                                               Main.BtnGetLogData.PerformClick()
                                           End Sub
                  stopper.Start()
                  ' This first press starts the transfer and returns only after it has stopped.
                  Main.BtnGetLogData.PerformClick()
                  Assert.False(opened)
                  Assert.Equal({Shown(Res.MSG_ERROR_GETLOG_TITLE, Res.MSG_INFO_LOGGETSTOP)}, Messages)
                  ' After the stop the button text is back to its start label.
                  Assert.Equal(Res.LABEL_GET_LOGDATA_START, Main.BtnGetLogData.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub MoreRecordsThanTheHeaderSaysIsADataError()
        Dim mem = NewDevice()
        RunUI(Sub()
                  Main.BtnGetInfo.PerformClick()
                  ' Appended after the info read, so the file list still holds the header's count
                  ' of 8 while the download of the second log finds a ninth record.
                  File.AppendAllLines(mem, {"0.760,25.0,24.0,50.0"})
                  ClickRow(Main.DgvLogFile, 1)
                  Main.BtnGetLogData.PerformClick()
                  Assert.Equal({Shown(Res.MSG_ERROR_DATA_TITLE, Res.MSG_ERROR_DATA)}, Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub ResponseTimeCalibrationOpensOnlyForAnUnadjustedCell()
        Dim mem = NewDevice()
        RunUI(Sub()
                  Dim opened = False
                  OnShown("FrmResponseTime", Sub(f)
                                                 opened = True
                                                 f.Dispose()
                                             End Sub)
                  ' The form opens for the unadjusted cell of the memory file as copied; the
                  ' handler disposes it so the click returns.
                  Main.ToolStripMenuItem_ResponseTimeCal.PerformClick()
                  Assert.True(opened)
                  ' Once ResponseAdj holds 0.041 the form is not opened, and the cell status error
                  ' is shown instead.
                  SetDeviceValue(mem, "ResponseAdj", "0.041")
                  opened = False
                  Messages.Clear()
                  Main.ToolStripMenuItem_ResponseTimeCal.PerformClick()
                  Assert.False(opened)
                  Assert.Equal({Shown(Res.MSG_ERROR_CELL_STATUS_TITLE, Res.MSG_ERROR_CELL_ALREADY_CONNECT)}, Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub DeviceStatusDigitsBecomeTheCommResults()
        NewDevice()
        RunUI(Sub()
                  Dim rdt = ""
                  ' Called directly: status 0 from the device check, OK for judge time 4, a value
                  ' error for judge time 31, and a value error for log file 3 when the memory
                  ' holds two files.
                  Assert.Equal(0, CInt(Comm_DeviceCheck()))
                  Assert.Equal(EnumCOMM_RESPONSE.COMM_RES_OK, Comm_WMM(1, 4, 0.001F, 60, rdt))
                  Assert.Equal(EnumCOMM_RESPONSE.COMM_RES_ERROR_VALUE, Comm_WMM(1, 31, 0.001F, 60, rdt))
                  Assert.Equal(EnumCOMM_RESPONSE.COMM_RES_ERROR_VALUE, Comm_RLF(3, rdt))
                  Usb_DeviceClose()
              End Sub)
    End Sub

    <Fact>
    Public Sub ASilentDeviceTimesOutThreeTimesThenGivesUp()
        Dim mem = NewDevice()
        ' An empty memory file gives no answers, so every try times out; the three tries end in a
        ' single timeout message.
        File.WriteAllText(mem, "")
        RunUI(Sub()
                  Main.BtnSetDispDigit.PerformClick()
                  Assert.Equal({Shown(Res.MSG_ERROR_COMM_TITLE, Res.MSG_ERROR_COMM_TIMEOUT)}, Messages)
                  ' The button is enabled again after the program gives up.
                  Assert.True(Main.BtnSetDispDigit.Enabled)
              End Sub)
    End Sub

End Class
