' Response-time calibration, opened from the calibration popup as the main window opens it.
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmResponseTimeTests

    <Fact>
    Public Sub TypedValuesAreWrittenToTheInstrumentWithSet()
        Dim mem = NewDevice()
        Dim adj As String = Nothing
        RunUI(Sub()
                  OnShown("FrmResponseTime",
                          Sub(f)
                              Dim frm = CType(f, FrmResponseTime)
                              frm.TxtMeasure5Min.Text = "0.812"
                              ' ValidateChildren after each entry validates the value as if focus
                              ' had left the box; the adjustment is read only after both values
                              ' are in.
                              frm.ValidateChildren()
                              frm.TxtMeasureTime.Text = "0.853"
                              frm.ValidateChildren()
                              adj = frm.TxtAdjValue.Text
                              frm.BtnSet.PerformClick()
                              frm.BtnClose.PerformClick()
                          End Sub)
                  Main.ToolStripMenuItem_ResponseTimeCal.PerformClick()
                  ' The adjustment 0.041 is 0.853 minus 0.812, and all three numbers end up in the
                  ' memory file.
                  Assert.Equal("0.041", adj)
                  Assert.Equal({Res.MSG_FINISH_RESPONSETIME_ADJVALUE_TITLE & "|" & Res.MSG_FINISH_RESPONSETIME_ADJVALUE}, Messages)
              End Sub)
        Assert.Equal("0.812", DeviceValue(mem, "Measure5MinValue"))
        Assert.Equal("0.853", DeviceValue(mem, "MeasureTimeValue"))
        Assert.Equal("0.041", DeviceValue(mem, "ResponseAdj"))
    End Sub

End Class
