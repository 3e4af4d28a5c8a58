' FrmLogData as FrmMain opens it: the stand-in's second log file downloaded, shown, saved as CSV, closed.
Imports System.IO
Imports System.Reflection
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmLogDataTests

    ''' <summary>Gets device info, clicks the second log file and downloads it; action runs on the FrmLogData shown.</summary>
    Private Sub DownloadSecondFile(action As Action(Of FrmLogData))
        Main.BtnGetInfo.PerformClick()
        Main.DgvLogFile.CurrentCell = Main.DgvLogFile.Rows(1).Cells(0)
        GetType(FrmMain).GetMethod("DgvLogFile_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main.DgvLogFile, New DataGridViewCellEventArgs(0, 1)})
        Messages.Clear()
        DialogTests.Open(Main.BtnGetLogData, action)
    End Sub

    <Fact>
    Public Sub DownloadShowsTheFileAndSavesItsCsv()
        NewDevice()
        Dim csv = Path.Combine(Path.GetTempPath(), "aws_dsp_logdata_" & Guid.NewGuid().ToString("N") & ".csv")
        Dim header As String = Nothing
        Dim rows As String() = Nothing
        RunUI(Sub()
                  DownloadSecondFile(
                      Sub(f)
                          header = f.LblHeaderValue.Text
                          rows = f.DgvLogData.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray()
                          ' The save dialog (Mono's): type the file name and press Save.
                          OnShown("DialogForm", Sub(d)
                                                    GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.DlgFileSave).Text = csv
                                                    CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.DlgFileSave), Button).PerformClick()
                                                End Sub)
                          f.BtnFileSave.PerformClick()
                          f.BtnClose.PerformClick()
                      End Sub)
                  ' Saved, so closing asked nothing.
                  Assert.Equal({Res.MSG_FILESAVE_TITLE & "|" & Res.MSG_FINISH_LOGDATA_FILESAVE}, Messages)
                  Assert.Equal(String.Join(vbCrLf, "000042", "2026/12/08 14:15:00", Res.MSG_MODE_STABILITY, "4", "0.0010", "60", "8", "0.753", "25.6", "24.3", "50.1", ""), header)
                  Dim records = {"0.701,24.2,23.9,51.2", "0.724,24.5,24.0,51.0", "0.739,24.9,24.1,50.7", "0.746,25.2,24.1,50.5",
                                 "0.750,25.4,24.2,50.4", "0.752,25.5,24.2,50.2", "0.753,25.5,24.3,50.1", "0.753,25.6,24.3,50.1"}
                  Assert.Equal(records.Select(Function(r, i) String.Format("{0},2026/12/08 14:{1}:00,{2}", i + 1, 15 + i, r)), rows)
                  Assert.Equal({Res.TITLE_SERIAL_NO & ",000042", Res.TITLE_MEASURE_DATETIME & ",2026/12/08 14:15:00", Res.TITLE_MEASURE_MODE & "," & Res.MSG_MODE_STABILITY,
                                Res.TITLE_JUDGE_TIME & ",4", Res.TITLE_JUDGE_RANGE & ",0.0010", Res.TITLE_LOG_INTERVAL & ",60", Res.TITLE_LOG_DATA_COUNT & ",8",
                                Res.TITLE_MEASURE_VALUE & ",0.753", Res.TITLE_CELL_TEMP_VALUE & ",25.6", Res.TITLE_TEMP_VALUE & ",24.3", Res.TITLE_HUMI_VALUE & ",50.1",
                                Res.CSV_QUICK_ITEM_TITLE, ",1,0.500,1.02130,-0.01050,1.000,0.99870,0.00210",
                                Res.CSV_STABILITY_ITEM_TITLE, ",0,1.000,1.00510,-0.00320,1.000,1.00000,0.00000",
                                Res.CSV_MEASURE_ITEM_TITLE}.Concat(records.Select(Function(r, i) String.Format("{0},2026/12/08,14:{1}:00,{2}", i + 1, 15 + i, r))),
                               File.ReadAllLines(csv))
              End Sub)
        File.Delete(csv)
    End Sub

    <Fact>
    Public Sub CloseUnsavedAsksAndNoKeepsTheFormOpen()
        NewDevice()
        Dim keptOpen As Boolean
        RunUI(Sub()
                  DownloadSecondFile(
                      Sub(f)
                          Answer(MsgBoxResult.No)
                          f.BtnClose.PerformClick()
                          keptOpen = f.Visible
                          Answer(MsgBoxResult.Yes)
                          f.BtnClose.PerformClick()
                      End Sub)
                  Assert.True(keptOpen)
                  Assert.Equal(Enumerable.Repeat(Res.MSG_QUERY_DATANOTSAVE_TITLE & "|" & Res.MSG_QUERY_DATANOTSAVE, 2), Messages)
              End Sub)
    End Sub

End Class
