' FrmUsbConnect and FrmFilemanage as FrmMain opens them (BtnUSB, BtnFileManage).
Imports System.IO
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class DialogTests

    ''' <summary>
    ''' Clicks the main window's button; action runs on the dialog it opens, posted so that its message boxes are
    ''' answered (Mono runs no timer tick inside another). A failing action cancels the dialog and fails the test.
    ''' </summary>
    Friend Shared Sub Open(Of T As Form)(button As Button, action As Action(Of T))
        Dim failure As Exception = Nothing
        OnShown(GetType(T).Name, Sub(f) f.BeginInvoke(
                    Sub()
                        Try
                            action(CType(f, T))
                        Catch ex As Exception
                            failure = ex
                            f.DialogResult = DialogResult.Cancel
                        End Try
                    End Sub))
        button.PerformClick()
        If failure IsNot Nothing Then
            Throw failure
        End If
    End Sub

    <Fact>
    Public Sub UsbSettingsCountTheDeviceAndCheckIt()
        NewDevice()
        RunUI(Sub()
                  Open(Of FrmUsbConnect)(Main.BtnUSB,
                      Sub(f)
                          Assert.Equal("1", f.LblDeviceCount.Text)
                          f.BtnCheck.PerformClick()
                          Assert.True(f.LblConnectOK.Visible)
                          Assert.False(f.LblConnectError.Visible)
                          Assert.False(Usb.Device.IsOpen)
                          f.BtnClose.PerformClick()
                      End Sub)
                  Assert.Empty(Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub UsbSettingsWithoutDeviceShowTheError()
        NewDevice(False)
        RunUI(Sub()
                  Open(Of FrmUsbConnect)(Main.BtnUSB,
                      Sub(f)
                          Assert.Equal("0", f.LblDeviceCount.Text)
                          f.BtnCheck.PerformClick()
                          Assert.False(f.LblConnectOK.Visible)
                          Assert.True(f.LblConnectError.Visible)
                          Assert.Equal(Res.USB_CONNECT_ERROR, f.LblConnectError.Text)
                          f.BtnClose.PerformClick()
                      End Sub)
                  Assert.Equal({Res.MSG_ERROR_DEVICENONE_TITLE & "|" & Res.MSG_ERROR_DEVICENONE}, Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub FileManagementListsTheFolderAndDeletesTheSelectedFile()
        NewDevice(False)
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "aws_dsp_files_" & Guid.NewGuid().ToString("N"))).FullName
        File.WriteAllText(Path.Combine(folder, "Temp_1.csv"), "a")
        File.WriteAllText(Path.Combine(folder, "Humi_1.csv"), "b")
        RunUI(Sub()
                  DataSaveFolder = folder
                  Open(Of FrmFilemanage)(Main.BtnFileManage,
                      Sub(f)
                          Assert.Equal({"Humi_1.csv", "Temp_1.csv"}, f.LvwFile.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n))
                          f.LvwFile.Items.Find("Temp_1.csv", False)(0).Selected = True
                          Answer(MsgBoxResult.Yes)
                          f.BtnDelete.PerformClick()
                          Assert.Equal({"Humi_1.csv"}, f.LvwFile.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                          f.BtnClose.PerformClick()
                      End Sub)
                  Assert.Equal({Res.MSG_QUERY_DATAFILEDELETE_TITLE & "|" & Res.MSG_QUERY_DATAFILEDELETE}, Messages)
              End Sub)
        Assert.Equal({Path.Combine(folder, "Humi_1.csv")}, Directory.GetFiles(folder))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub StartArgumentSelectsItsFileTheFirstTimeOnly()
        NewDevice(False)
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "aws_dsp_files_" & Guid.NewGuid().ToString("N"))).FullName
        File.WriteAllText(Path.Combine(folder, "Temp_1.csv"), "a")
        File.WriteAllText(Path.Combine(folder, "Humi_1.csv"), "b")
        Dim selected As New List(Of String)
        RunUI(Sub()
                  DataSaveFolder = folder
                  ' Started with a file name (set here: RunUI's args would open the form before any OnShown).
                  GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                      SetValue(AWS_DSP.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)({Path.Combine(folder, "Temp_1.csv")}))
                  For n = 1 To 2
                      Open(Of FrmFilemanage)(Main.BtnFileManage,
                          Sub(f)
                              selected.Add(String.Join(",", f.LvwFile.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                              f.BtnClose.PerformClick()
                          End Sub)
                  Next
              End Sub)
        Assert.Equal({"Temp_1.csv", ""}, selected)
        Directory.Delete(folder, True)
    End Sub

End Class
