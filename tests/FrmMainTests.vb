' The main window's jobs without an instrument: start, language menu, device info with no device, close.
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class FrmMainTests

    <Fact>
    Public Sub FirstStartCreatesTheRegistryAndTheSecondShowsNoMessage()
        ' No memory file, so these tests run with no instrument present.
        NewDevice(False)
        RunUI(Sub()
                  ' With firstRun no registry is seeded, so start-up creates it and shows two
                  ' boxes, one before and one after.
                  Assert.Equal({Res.MSG_REGISTRY_NEWMAKE_TITLE & "|" & Res.MSG_REGISTRY_NEWMAKE,
                                Res.MSG_REGISTRY_NEWMAKE_FINISH_TITLE & "|" & Res.MSG_REGISTRY_NEWMAKE_FINISH}, Messages)
                  ' The registry it creates is at version 0.01, the same version the harness seeds
                  ' for the other tests.
                  Assert.Equal("0.01", GetSetting("AWS_DSP", "SYSTEM", "Version"))
                  Assert.Equal("AWS_DSP", Main.Text)
                  Assert.False(Main.PnlProgress.Visible)
                  ' Log download stays disabled until a log file is picked.
                  Assert.False(Main.BtnGetLogData.Enabled)
              End Sub, firstRun:=True)
        ' The second run starts from the seeded 0.01 registry, so start-up shows no box.
        RunUI(Sub() Assert.Empty(Messages))
    End Sub

    <Fact>
    Public Sub AnOlderRegistryLayoutIsUpdatedKeepingItsValues()
        NewDevice(False)
        RunUI(Sub()
                  ' The main window is closed first; any box that raises is cleared below, so only
                  ' Load_Registry's messages are compared.
                  Main.Close()
                  ' Version 0.00 is older than 0.01, which takes Load_Registry through the update
                  ' path; the two values set here must survive it.
                  SaveSetting("AWS_DSP", "SYSTEM", "Version", "0.00")
                  SaveSetting("AWS_DSP", "SYSTEM", "LogInterval", "42")
                  SaveSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_LogInterval", "30")
                  Messages.Clear()
                  Load_Registry()
                  Assert.Equal({Res.MSG_REGISTRY_UPDATE_TITLE & "|" & Res.MSG_REGISTRY_UPDATE,
                                Res.MSG_REGISTRY_UPDATE_FINISH_TITLE & "|" & Res.MSG_REGISTRY_UPDATE_FINISH}, Messages)
                  Assert.Equal("0.01", GetSetting("AWS_DSP", "SYSTEM", "Version"))
                  ' The values read back through SetData are 42 and 30, as written.
                  Assert.Equal(42, SetData.LogInterval)
                  Assert.Equal(30, SetData.ResponseTimeCal_LogInterval)
              End Sub)
    End Sub

    <Fact>
    Public Sub LanguageMenuSavesTheLanguageForTheNextStart()
        NewDevice(False)
        RunUI(Sub()
                  ' Started with ja-JP, so Japanese is checked at first.
                  Assert.True(Main.MnuLanguage.Enabled)
                  Assert.True(Main.MnuLanguage_Japanese.Checked)
                  Main.MnuLanguage_English.PerformClick()
                  Assert.True(Main.MnuLanguage_English.Checked)
                  Assert.False(Main.MnuLanguage_Japanese.Checked)
                  Assert.Equal("en-US", GetSetting("AWS_DSP", "SYSTEM", "Language"))
                  ' Switching the language shows exactly one box.
                  Assert.Single(Messages)
              End Sub, language:="ja-JP")
    End Sub

    <Fact>
    Public Sub GetDeviceInfoWithNoDeviceShowsTheMessageAndGivesTheButtonsBack()
        NewDevice(False)
        RunUI(Sub()
                  Main.BtnGetInfo.PerformClick()
                  Assert.Equal({Res.MSG_ERROR_DEVICENONE_TITLE & "|" & Res.MSG_ERROR_DEVICENONE}, Messages)
                  ' With no device the error is shown, the info button comes back and the version
                  ' label stays empty.
                  Assert.True(Main.BtnGetInfo.Enabled)
                  Assert.Equal("", Main.LblVersion.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub CloseAsksAndNoKeepsTheWindowOpen()
        NewDevice(False)
        RunUI(Sub()
                  Answer(MsgBoxResult.No)
                  ' No keeps the window; the Yes after it closes it, after which it is either
                  ' disposed or hidden.
                  Main.BtnExit.PerformClick()
                  Assert.True(Main.Visible)
                  Assert.Equal({Res.MSG_QUERY_APPLICATION_EXIT_TITLE & "|" & Res.MSG_QUERY_APPLICATION_EXIT}, Messages)
                  Answer(MsgBoxResult.Yes)
                  Main.BtnExit.PerformClick()
                  Assert.True(Main.IsDisposed OrElse Not Main.Visible)
              End Sub)
    End Sub

End Class
