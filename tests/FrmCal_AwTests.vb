' Aw calibration of a cell (FrmCal_Aw), opened from the main window's calibration menu after a device-info read.
Imports System.Globalization
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmCal_AwTests

    ''' <summary>Reads device info and opens the form with two points and the given references; body runs on it.</summary>
    Private Sub OpenAwCal(std1 As String, std2 As String, body As Action(Of FrmCal_Aw))
        Main.BtnGetInfo.PerformClick()
        ' Stored before the menu click, so the sample time is already in the settings when the
        ' form opens; SaveSetting writes under the current user's VB settings key.
        SaveSetting("AWS_DSP", "SYSTEM", "SampleTime", "5")
        Open(Of FrmCal_Aw)(AddressOf Main.ToolStripMenuItem_AwCal.PerformClick,
                           Sub(w)
                               w.RdoStability.Checked = True
                               w.CboLineType.SelectedIndex = 1
                               ' Reference boxes are reached by name through PnlSample's Controls,
                               ' whose string indexer gives Nothing for an unknown name.
                               w.PnlSample.Controls("TxtStdAw_1").Text = std1
                               w.PnlSample.Controls("TxtStdAw_2").Text = std2
                               body(w)
                               w.Dispose()
                           End Sub)
    End Sub

    <Fact>
    Public Sub SampledPointsGiveCoefficientsThatSetWritesIntoTheCellData()
        Dim path = NewDevice()
        ' The first sample reads 0.320, because RMA: answers Four(0.320 * 1000) = "0320".
        SetDeviceValue(path, "Aw", "0.320")
        RunUI(Sub()
                  OpenAwCal("0.330", "0.753",
                            Sub(w)
                                ' Answered ahead of the reset, whose confirmation is the first of
                                ' the three boxes expected in Messages.
                                Answer(MsgBoxResult.Yes)
                                w.BtnCoefsReset.PerformClick()
                                CType(w.PnlSample.Controls("BtnStartStop_1"), Button).PerformClick()
                                ' Instrument.Receive builds its Memory anew for every frame, so
                                ' changing Aw here affects only the second sample.
                                SetDeviceValue(path, "Aw", "0.760")
                                CType(w.PnlSample.Controls("BtnStartStop_2"), Button).PerformClick()
                                ' 0.760 goes over the wire as "0760" and must be shown with three
                                ' decimals.
                                Assert.Equal("0.760", w.PnlSample.Controls("TxtAw_2").Text)
                                w.TxtMemo.Text = "lot 7"
                                w.CboOperatorName.Text = "sato"
                                w.BtnCal.PerformClick()
                                Assert.Equal(Res.MSG_FINISH_AW_COEFS, w.LblMessage.Text)
                                w.BtnSet.PerformClick()
                                Assert.False(w.BtnCancel.Enabled)
                            End Sub)
                  Assert.Equal({Res.MSG_QUERY_COEFSRESET_TITLE & "|" & Res.MSG_QUERY_COEFSRESET_STABILITY,
                                Res.MSG_COEFSRESET_TITLE & "|" & Res.MSG_FINISH_COEFSRESET_STABILITY,
                                Res.MSG_FINISH_AW_COEFSSET_TITLE & "|" & Res.MSG_FINISH_AW_COEFSSET}, Messages)
              End Sub)
        ' a = (0.753 - 0.330) / (0.760 - 0.320), b = 0.330 - a * 0.320, bound = the upper measured Aw
        Dim seg = Array.ConvertAll(DeviceValue(path, "StabilityCoefs").Split(";"c)(0).Split(","c), Function(s) Single.Parse(s, CultureInfo.InvariantCulture))
        ' The bound passes through FromWire as an integer divided by 1000 into a Single, so it is
        ' compared to three places only.
        Assert.Equal(0.76, seg(0), 3)
        ' The coefficients travel as hex bit patterns of Singles and keep single precision, so a ≈
        ' 0.96136 and b ≈ 0.02236 are compared to four places.
        Assert.Equal(0.423 / 0.44, seg(1), 4)
        Assert.Equal(0.33 - 0.423 / 0.44 * 0.32, seg(2), 4)
        Assert.Equal("1", DeviceValue(path, "StabilityLineType"))
        ' FromWire with size 1 divides each reference by 1000 and writes it in round-trip form, so
        ' 330 comes back as "0.33"; the unused third reference is 0.
        Assert.Equal("0.33,0.753,0", DeviceValue(path, "StabilityStdAw"))
        ' SetComment cuts at index 16 when a comma sits there, or else at the last comma, and
        ' trims trailing blanks, so a comment padded to 16 characters still comes back as "lot 7".
        Assert.Equal("lot 7|sato", DeviceValue(path, "Comment") & "|" & DeviceValue(path, "Operator"))
    End Sub

    <Fact>
    Public Sub FallingReferenceValuesAreRefused()
        NewDevice()
        RunUI(Sub()
                  OpenAwCal("0.753", "0.330",
                            Sub(w)
                                ' measured values typed by hand (unlocked by the column title)
                                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.LblMeasureAwTitle, {EventArgs.Empty})
                                w.PnlSample.Controls("TxtAw_1").Text = "0.760"
                                w.PnlSample.Controls("TxtAw_2").Text = "0.320"
                                ' ValidateChildren raises Validating and Validated on the child
                                ' controls, so the typed values are taken before BtnCal runs.
                                w.ValidateChildren()
                                w.BtnCal.PerformClick()
                                ' With both references falling, no coefficients are produced and
                                ' Set stays disabled.
                                Assert.False(w.BtnSet.Enabled)
                            End Sub)
                  Assert.Equal({Res.MSG_ERROR_STDAW_SET_TITLE & "|" & Res.MSG_ERROR_STDAW_SET}, Messages)
              End Sub)
    End Sub

End Class
