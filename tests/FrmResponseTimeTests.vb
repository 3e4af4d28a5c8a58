' Response-time calibration, opened from the calibration popup as the main window opens it.
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmResponseTimeTests

    ''' <summary>Runs body on the form once it is shown, outside the harness's timer, so the message boxes it raises get answered.</summary>
    Private Sub WhenShown(name As String, body As Action(Of Form))
        OnShown(name, Sub(f) f.BeginInvoke(New MethodInvoker(Sub() body(f))))
    End Sub

    <Fact>
    Public Sub TypedValuesAreWrittenToTheInstrumentWithSet()
        Dim mem = NewDevice()
        Dim adj As String = Nothing
        RunUI(Sub()
                  WhenShown("FrmResponseTime",
                          Sub(f)
                              Dim frm = CType(f, FrmResponseTime)
                              frm.TxtMeasure5Min.Text = "0.812"
                              frm.ValidateChildren()
                              frm.TxtMeasureTime.Text = "0.853"
                              frm.ValidateChildren()
                              adj = frm.TxtAdjValue.Text
                              frm.BtnSet.PerformClick()
                              frm.BtnClose.PerformClick()
                          End Sub)
                  Main.ToolStripMenuItem_ResponseTimeCal.PerformClick()
                  Assert.Equal("0.041", adj)
                  Assert.Equal({Res.MSG_FINISH_RESPONSETIME_ADJVALUE_TITLE & "|" & Res.MSG_FINISH_RESPONSETIME_ADJVALUE}, Messages)
              End Sub)
        Assert.Equal("0.812", DeviceValue(mem, "Measure5MinValue"))
        Assert.Equal("0.853", DeviceValue(mem, "MeasureTimeValue"))
        Assert.Equal("0.041", DeviceValue(mem, "ResponseAdj"))
    End Sub

    <Fact>
    Public Sub ACellAlreadyAdjustedIsRefused()
        Dim mem = NewDevice()
        SetDeviceValue(mem, "ResponseAdj", "0.041")
        RunUI(Sub()
                  Main.ToolStripMenuItem_ResponseTimeCal.PerformClick()
                  Assert.Equal({Res.MSG_ERROR_CELL_STATUS_TITLE & "|" & Res.MSG_ERROR_CELL_ALREADY_CONNECT}, Messages)
              End Sub)
    End Sub

End Class
