' Cell management, opened from the main window's button: read, save, initialise, load and write back.
Imports System.Reflection
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmCellManageTests

    ''' <summary>Types path into the next file dialog the program shows and presses its Open/Save button.</summary>
    Private Sub ChooseFile(dlg As FileDialog, path As String)
        OnShown("DialogForm",
                Sub(f)
                    Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                    CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = path
                    CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
                End Sub)
    End Sub

    ''' <summary>Runs body on the form once it is shown, outside the harness's timer, so the message boxes it raises get answered.</summary>
    Private Sub WhenShown(name As String, body As Action(Of Form))
        OnShown(name, Sub(f) f.BeginInvoke(New MethodInvoker(Sub() body(f))))
    End Sub

    <Fact>
    Public Sub ASavedFileLoadedAndWrittenBringsTheCellDataBack()
        Dim mem = NewDevice()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ucd")
        Dim texts As New List(Of String)
        RunUI(Sub()
                  WhenShown("FrmCellManage",
                          Sub(f)
                              Dim frm = CType(f, FrmCellManage)
                              frm.BtnRead.PerformClick()
                              texts.Add(frm.TxtCellData.Text)
                              ChooseFile(frm.DlgFileSave, file)
                              frm.BtnFileSave.PerformClick()
                              frm.ChkQuickSpan.Checked = True
                              frm.BtnInit.PerformClick()
                              frm.BtnRead.PerformClick()
                              texts.Add(frm.TxtCellData.Text)
                              ChooseFile(frm.DlgFileOpen, file)
                              frm.BtnFileLoad.PerformClick()
                              frm.BtnWrite.PerformClick()
                              frm.BtnRead.PerformClick()
                              texts.Add(frm.TxtCellData.Text)
                              frm.BtnClose.PerformClick()
                          End Sub)
                  Main.BtnCellManage.PerformClick()
                  Assert.Equal({Res.MSG_FINISH_CELLDATA_SAVE_TITLE & "|" & Res.MSG_FINISH_CELLDATA_FILESAVE,
                                Res.MSG_FINISH_CELLDATA_INIT_TITLE & "|" & Res.MSG_FINISH_CELLDATA_INIT & vbCrLf & Res.MSG_FINISH_CELLDATA_QUICK_SPAN,
                                Res.MSG_FINISH_CELLDATA_SAVE_TITLE & "|" & Res.MSG_FINISH_CELLDATA_CELLSAVE}, Messages)
              End Sub)
        Assert.Contains(",000042" & vbCrLf, texts(0))
        Assert.Contains(" a1,1" & vbCrLf, texts(1))
        Assert.Equal(texts(0), texts(2))
        Assert.Equal("0.5,1.0213,-0.0105;1,0.9987,0.0021", DeviceValue(mem, "QuickCoefs"))
    End Sub

    <Fact>
    Public Sub AFileThatIsNotCellDataShowsTheErrorAndChangesNothing()
        NewDevice()
        Dim file = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "not cell data")
        Dim before As String = Nothing, after As String = Nothing, writable As Boolean
        RunUI(Sub()
                  WhenShown("FrmCellManage",
                          Sub(f)
                              Dim frm = CType(f, FrmCellManage)
                              frm.BtnRead.PerformClick()
                              before = frm.TxtCellData.Text
                              ChooseFile(frm.DlgFileOpen, file)
                              frm.BtnFileLoad.PerformClick()
                              after = frm.TxtCellData.Text
                              writable = frm.BtnWrite.Enabled
                              frm.BtnClose.PerformClick()
                          End Sub)
                  Main.BtnCellManage.PerformClick()
                  Assert.Equal({Res.MSG_ERROR_CELL_DATAFILE_TITLE & "|" & Res.MSG_ERROR_CELL_DATAFILE}, Messages)
              End Sub)
        Assert.Equal(before, after)
        Assert.True(writable)
    End Sub

End Class
