' Temperature and humidity calibration (maker menu) against the instrument stand-in.
Imports System.Globalization
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmCal_TempTests

    ' Opens the form from the maker menu as FrmMain does and runs steps on it.
    Private Sub OpenFromMakerMenu(item As ToolStripMenuItem, formName As String, steps As Action(Of Form))
        ' Registered before PerformClick, so the handler is already waiting when the form named
        ' formName is shown.
        OnShown(formName, steps)
        item.PerformClick()
    End Sub

    Private Function Find(f As Form, name As String) As Control
        ' Searches all nested controls; Controls.Find returns an empty array for an unknown name,
        ' and (0) then throws IndexOutOfRangeException.
        Return f.Controls.Find(name, True)(0)
    End Function

    ' Samples one point with the chamber at the given reading (the stand-in re-reads it at each RMT/RMH).
    Private Sub SamplePoint(f As Form, mem As String, key As String, reading As String, point As Integer)
        ' The chamber value is answered in tenths: 20.0 goes out as "0200", 30.2 as "0302", and a
        ' negative -5.0 would be "-050".
        SetDeviceValue(mem, key, reading)
        CType(Find(f, "BtnStartStop_" & point), Button).PerformClick()
    End Sub

    ' Samples two points, calculates and writes; returns the result box and the stand-in's first segment.
    Private Function Calibrate(mem As String, key As String, f As Form, result As TextBox) As String
        ' Reference 20.5 pairs with reading 20.0, and 30.0 pairs with 30.2; these are the pairs
        ' AssertWritten checks the coefficients against.
        Find(f, "TxtStd" & key & "_1").Text = "20.5"
        Find(f, "TxtStd" & key & "_2").Text = "30.0"
        Answer(MsgBoxResult.Yes)
        ' Answered Yes first, because the reset asks for confirmation.
        CType(Find(f, "BtnCoefsReset"), Button).PerformClick()
        ' TCI: and HCI: reset the table to five identical segments of bound 100, slope 1 and
        ' offset 0, with line type 0.
        Assert.Equal("100,1,0;100,1,0;100,1,0;100,1,0;100,1,0", DeviceValue(mem, key & "Coefs"))
        SamplePoint(f, mem, key, "20.0", 1)
        SamplePoint(f, mem, key, "30.2", 2)
        ' The second reading must show as "30.2": the stored 30.2 returned as "0302" and scaled
        ' back by ten.
        Assert.Equal("30.2", Find(f, "Txt" & key & "_2").Text)
        CType(Find(f, "BtnCal"), Button).PerformClick()
        CType(Find(f, "BtnSet"), Button).PerformClick()
        Assert.False(Find(f, "BtnCancel").Enabled)
        ' The result box text is returned so AssertWritten can match it against what the
        ' instrument holds.
        Return result.Text
    End Function

    ' The stand-in holds exactly the a1, b1 the form shows, and they map the readings onto the references.
    Private Sub AssertWritten(mem As String, key As String, result As String, unit As String)
        Dim seg = Array.ConvertAll(DeviceValue(mem, key & "Coefs").Split(";"c)(0).Split(","c), Function(s) Single.Parse(s, CultureInfo.InvariantCulture))
        ' Line type 0 is what both tests put into MakerSetData before opening the form.
        Assert.Equal("0", DeviceValue(mem, key & "LineType"))
        ' WTC: and WHC: divide each wire value by 10, so a bound of 1000 on the wire becomes 100
        ' here, the same value the reset left.
        Assert.Equal(100.0F, seg(0))
        ' Single.ToString uses the current culture, so the form must format a1 and b1 the same way
        ' for this text to match.
        Assert.Contains("a1," & seg(1).ToString() & vbCrLf & "b1," & seg(2).ToString() & vbCrLf & "T1,100.0" & unit, result)
        ' Both points have to land on their references: a = 9.5 / 10.2 ≈ 0.93137 and b = 20.5 −
        ' 20a ≈ 1.8725.
        Assert.Equal(20.5, seg(1) * 20.0 + seg(2), 4)
        Assert.Equal(30.0, seg(1) * 30.2 + seg(2), 4)
    End Sub

    <Fact>
    Public Sub TwoPointTemperatureCalibrationWritesTheComputedCoefficients()
        Dim mem = NewDevice()
        Dim result As String = Nothing
        RunUI(Sub()
                  MakerSetData.Temp_LineType = 0
                  MakerSetData.Temp_SampleTime = 5
                  OpenFromMakerMenu(Main.PopupMenuItem_TempCal, "FrmCal_Temp",
                      Sub(f)
                          result = Calibrate(mem, "Temp", f, CType(f, FrmCal_Temp).TxtTempCoefs)
                          CType(f, FrmCal_Temp).BtnOK.PerformClick()
                      End Sub)
              End Sub)
        AssertWritten(mem, "Temp", result, "℃")
    End Sub

    <Fact>
    Public Sub TwoPointHumidityCalibrationWritesTheComputedCoefficients()
        Dim mem = NewDevice()
        Dim result As String = Nothing
        RunUI(Sub()
                  MakerSetData.Humi_LineType = 0
                  MakerSetData.Humi_SampleTime = 5
                  ' Temperature's sample time is deliberately set to 10, so the check below shows
                  ' that the humidity form takes 5 from its own setting.
                  MakerSetData.Temp_SampleTime = 10
                  OpenFromMakerMenu(Main.PopupMenuItem_HumiCal, "FrmCal_Humi",
                      Sub(f)
                          Assert.Equal(5D, CType(f, FrmCal_Humi).UdSampleTime.Value)
                          result = Calibrate(mem, "Humi", f, CType(f, FrmCal_Humi).TxtHumiCoefs)
                          CType(f, FrmCal_Humi).BtnOK.PerformClick()
                      End Sub)
              End Sub)
        AssertWritten(mem, "Humi", result, "%RH")
    End Sub

    <Fact>
    Public Sub AReferenceLeftEmptyAfterAddingAPointCountsAsZeroAndIsRefused()
        Dim mem = NewDevice()
        RunUI(Sub()
                  MakerSetData.Temp_LineType = 0
                  MakerSetData.Temp_SampleTime = 5
                  OpenFromMakerMenu(Main.PopupMenuItem_TempCal, "FrmCal_Temp",
                      Sub(f)
                          Dim frm = CType(f, FrmCal_Temp)
                          frm.CboLineType.SelectedIndex = 1
                          Find(f, "TxtStdTemp_1").Text = "20.5"
                          Find(f, "TxtStdTemp_2").Text = "30.0"
                          Answer(MsgBoxResult.Yes)
                          frm.BtnCoefsReset.PerformClick()
                          ' Three points are sampled at 20, 30 and 40 (10 * point + 10) while only
                          ' two references are typed, which leaves the third empty.
                          For point = 1 To 3
                              SamplePoint(f, mem, "Temp", (10 * point + 10).ToString(), point)
                          Next
                          ' Cleared so that only the boxes from BtnCal are compared, not those of
                          ' the reset.
                          Messages.Clear()
                          frm.BtnCal.PerformClick()
                          Assert.Equal({Res.DLGMSG_TITLE_ERROR_STDTEMP_SET & "|" & Res.DLGMSG_ERROR_STDTEMP}, Messages)
                          ' Cancel asks for confirmation as well; Yes closes the form.
                          Answer(MsgBoxResult.Yes)
                          frm.BtnCancel.PerformClick()
                      End Sub)
              End Sub)
    End Sub

    <Fact>
    Public Sub CancelAfterAResetGivesTheInstrumentItsOldCoefficientsBack()
        Dim mem = NewDevice()
        ' Read before the form opens, for comparison once the form is gone.
        Dim before = DeviceValue(mem, "HumiCoefs")
        RunUI(Sub()
                  OpenFromMakerMenu(Main.PopupMenuItem_HumiCal, "FrmCal_Humi",
                      Sub(f)
                          Answer(MsgBoxResult.Yes)
                          CType(f, FrmCal_Humi).BtnCoefsReset.PerformClick()
                          Assert.Equal("100,1,0;100,1,0;100,1,0;100,1,0;100,1,0", DeviceValue(mem, "HumiCoefs"))
                          Answer(MsgBoxResult.Yes)
                          ' OCH: 2 in Instrument restores the line type and coefficients saved at
                          ' OCH: 1, which is how the old table can return after the reset.
                          CType(f, FrmCal_Humi).BtnCancel.PerformClick()
                      End Sub)
                  ' The main window must be enabled again once the form has been cancelled.
                  Assert.True(Main.Enabled)
              End Sub)
        Assert.Equal(before, DeviceValue(mem, "HumiCoefs"))
    End Sub

End Class
