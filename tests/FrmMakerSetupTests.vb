' Maker setup, opened from the maker popup: each group saved to the registry and written to the stand-in.
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmMakerSetupTests

    ''' <summary>
    ''' Opens maker setup from the maker popup as the main window does; job runs on it, posted so that its message
    ''' boxes are answered (Mono runs no timer tick inside another), then the form is closed.
    ''' </summary>
    Private Sub WithMakerSetup(job As Action(Of FrmMakerSetup))
        Dim failure As Exception = Nothing
        OnShown("FrmMakerSetup", Sub(f) f.BeginInvoke(
                    Sub()
                        Try
                            job(DirectCast(f, FrmMakerSetup))
                        Catch ex As Exception
                            failure = ex
                        End Try
                        f.Close()
                    End Sub))
        Main.PopupMenuItem_Maker.PerformClick()
        If failure IsNot Nothing Then
            Throw failure
        End If
    End Sub

    <Fact>
    Public Sub CalCoefsAlarmIsSavedAndWritten()
        Dim dev = NewDevice()
        RunUI(Sub()
                  WithMakerSetup(Sub(f)
                                     f.UdAlarmMin.Value = 0.6D
                                     f.UdAlarmMax.Value = 1.9D
                                     f.BtnSetCalCoefsAlarm.PerformClick()
                                 End Sub)
                  Assert.Equal({Res.MSG_FINISH_SETCALCOEFSALARM_TITLE & "|" & Res.MSG_FINISH_SETCALCOEFSALARM}, Messages)
                  Assert.Equal(0.6!, CSng(GetSetting("AWS_DSP", "MakerSetup", "CalCoefsAlarm_Min")))
                  Assert.Equal(1.9!, CSng(GetSetting("AWS_DSP", "MakerSetup", "CalCoefsAlarm_Max")))
                  Assert.Equal("0.6", DeviceValue(dev, "CoefsAlarmMin"))
                  Assert.Equal("1.9", DeviceValue(dev, "CoefsAlarmMax"))
              End Sub)
    End Sub

    <Fact>
    Public Sub CellTempMonitorIsSavedAndWritten()
        Dim dev = NewDevice()
        RunUI(Sub()
                  WithMakerSetup(Sub(f)
                                     f.UdRange.Value = 1.5D
                                     f.BtnSetCellTempMonitor.PerformClick()
                                 End Sub)
                  Assert.Equal({Res.MSG_FINISH_SETCELLTEMPMONITOR_TITLE & "|" & Res.MSG_FINISH_SETCELLTEMPMONITOR}, Messages)
                  Assert.Equal(1.5!, CSng(GetSetting("AWS_DSP", "MakerSetup", "CellTempMonitorRange")))
                  Assert.Equal("1.5", DeviceValue(dev, "CellTempRange"))
              End Sub)
    End Sub

    ''' <summary>Fills the first rows of a table (Aw, adjustment) in the group's text boxes.</summary>
    Private Sub FillTable(grp As GroupBox, lineType As ComboBox, ParamArray rows()() As String)
        lineType.SelectedIndex = rows.Length - 2
        For i = 0 To rows.Length - 1
            grp.Controls("TxtAw_" & i).Text = rows(i)(0)
            grp.Controls("TxtAdjust_" & i).Text = rows(i)(1)
        Next
    End Sub

    ''' <summary>The stand-in's table "Aw,a,b;...": each segment gives Aw + adjustment at both ends of its points (unused ones repeat the last).</summary>
    Private Sub AssertSegments(table As String, ParamArray points()() As Single)
        Dim segs = table.Split(";"c)
        Assert.Equal(5, segs.Length)
        For s = 0 To 4
            Dim n = Math.Min(s, points.Length - 2)
            Dim v = Array.ConvertAll(segs(s).Split(","c), Function(x) Single.Parse(x, Globalization.CultureInfo.InvariantCulture))
            Assert.Equal(If(n = points.Length - 2, 1.0!, points(n + 1)(0)), v(0))
            For Each p In {points(n), points(n + 1)}
                Assert.Equal(p(0) + p(1), v(1) * p(0) + v(2), 4)
            Next
        Next
    End Sub

    <Fact>
    Public Sub AwAdjustTablesGiveSegmentsThatReproduceTheAdjustments()
        Dim dev = NewDevice()
        RunUI(Sub()
                  WithMakerSetup(Sub(f)
                                     FillTable(f.GrpQuick, f.CboLineType_Quick, {"0.0", "0.000"}, {"0.5", "0.010"}, {"1.0", "0.000"})
                                     f.BtnSetQuick.PerformClick()
                                     FillTable(f.GrpStability, f.CboLineType_Stability, {"0.1", "-0.020"}, {"0.9", "0.030"})
                                     f.BtnSetStability.PerformClick()
                                 End Sub)
                  Assert.Equal({Res.MSG_FINISH_SET_AWADJUST_QUICK_TITLE & "|" & Res.MSG_FINISH_SET_AWADJUST_QUICK,
                                Res.MSG_FINISH_SET_AWADJUST_STABILITY_TITLE & "|" & Res.MSG_FINISH_SET_AWADJUST_STABILITY}, Messages)
                  Assert.Equal("1", DeviceValue(dev, "QuickAdjustLineType"))
                  AssertSegments(DeviceValue(dev, "QuickAdjust"), {0.0!, 0.0!}, {0.5!, 0.01!}, {1.0!, 0.0!})
                  Assert.Equal("0", DeviceValue(dev, "StabilityAdjustLineType"))
                  AssertSegments(DeviceValue(dev, "StabilityAdjust"), {0.1!, -0.02!}, {0.9!, 0.03!})
                  Assert.Equal("1", GetSetting("AWS_DSP", "MakerSetup", "QuickMode_LineType"))
                  Assert.Equal(0.01!, CSng(GetSetting("AWS_DSP", "MakerSetup", "QuickMode_Adjust_1")))
                  Assert.Equal(0.9!, CSng(GetSetting("AWS_DSP", "MakerSetup", "StabilityMode_Aw_1")))
              End Sub)
    End Sub

    <Fact>
    Public Sub FallingAwShowsTheErrorAndWritesNothing()
        Dim dev = NewDevice()
        Dim before = IO.File.ReadAllText(dev)
        RunUI(Sub()
                  WithMakerSetup(Sub(f)
                                     FillTable(f.GrpQuick, f.CboLineType_Quick, {"0.0", "0.000"}, {"0.6", "0.000"}, {"0.5", "0.000"})
                                     f.BtnSetQuick.PerformClick()
                                 End Sub)
                  Assert.Equal({Res.MSG_ERROR_AW_SETTING_TITLE & "|" & Res.MSG_ERROR_AW_SETTING}, Messages)
                  Assert.Equal("none", GetSetting("AWS_DSP", "MakerSetup", "QuickMode_Aw_1", "none"))
              End Sub)
        Assert.Equal(before, IO.File.ReadAllText(dev))
    End Sub

End Class
