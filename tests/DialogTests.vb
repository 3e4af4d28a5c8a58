' FrmUsbConnect and FrmFilemanage as FrmMain opens them (BtnUSB, BtnFileManage).
Imports System.IO
Imports AWS_DSP
Imports Res = AWS_DSP.My.Resources.Resources

Public Class DialogTests

    <Fact>
    Public Sub UsbSettingsCountTheDeviceAndCheckIt()
        NewDevice()
        RunUI(Sub()
                  Open(Of FrmUsbConnect)(AddressOf Main.BtnUSB.PerformClick,
                      Sub(f)
                          ' The count label holds the plain number as text, so one attached device
                          ' reads "1".
                          Assert.Equal("1", f.LblDeviceCount.Text)
                          f.BtnCheck.PerformClick()
                          Assert.True(f.LblConnectOK.Visible)
                          Assert.False(f.LblConnectError.Visible)
                          ' The connection check must not leave the device open behind it.
                          Assert.False(Usb.Device.IsOpen)
                          f.BtnClose.PerformClick()
                      End Sub)
                  ' A successful check raises no message box at all; Messages collects each shown
                  ' box as "title|text".
                  Assert.Empty(Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub UsbSettingsWithoutDeviceShowTheError()
        ' NewDevice(False) is the case in which no device is counted, as the "0" asserted below
        ' requires.
        NewDevice(False)
        RunUI(Sub()
                  Open(Of FrmUsbConnect)(AddressOf Main.BtnUSB.PerformClick,
                      Sub(f)
                          Assert.Equal("0", f.LblDeviceCount.Text)
                          f.BtnCheck.PerformClick()
                          Assert.False(f.LblConnectOK.Visible)
                          Assert.True(f.LblConnectError.Visible)
                          Assert.Equal(Res.USB_CONNECT_ERROR, f.LblConnectError.Text)
                          f.BtnClose.PerformClick()
                      End Sub)
                  ' Exactly one box is expected for the missing device, even though the label also
                  ' shows USB_CONNECT_ERROR.
                  Assert.Equal({Res.MSG_ERROR_DEVICENONE_TITLE & "|" & Res.MSG_ERROR_DEVICENONE}, Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub FileManagementListsTheFolderAndDeletesTheSelectedFile()
        NewDevice(False)
        ' A fresh folder named with a GUID in "N" form (32 hex digits, no hyphens) keeps runs from
        ' sharing files; it is deleted at the end.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "aws_dsp_files_" & Guid.NewGuid().ToString("N"))).FullName
        File.WriteAllText(Path.Combine(folder, "Temp_1.csv"), "a")
        File.WriteAllText(Path.Combine(folder, "Humi_1.csv"), "b")
        RunUI(Sub()
                  ' Set on the UI thread before the button is clicked, so the dialog lists this
                  ' folder.
                  DataSaveFolder = folder
                  Open(Of FrmFilemanage)(AddressOf Main.BtnFileManage.PerformClick,
                      Sub(f)
                          ' Sorted before comparing, because only the set of names is checked, not
                          ' the list order.
                          Assert.Equal({"Humi_1.csv", "Temp_1.csv"}, f.LvwFile.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n))
                          ' ListView Items.Find matches the item Name (its key), not its Text, so
                          ' each item must be named after its file; otherwise Find returns an
                          ' empty array and (0) throws.
                          f.LvwFile.Items.Find("Temp_1.csv", False)(0).Selected = True
                          ' Yes is given before the click, so the delete confirmation asserted
                          ' below is accepted.
                          Answer(MsgBoxResult.Yes)
                          f.BtnDelete.PerformClick()
                          Assert.Equal({"Humi_1.csv"}, f.LvwFile.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                          f.BtnClose.PerformClick()
                      End Sub)
                  Assert.Equal({Res.MSG_QUERY_DATAFILEDELETE_TITLE & "|" & Res.MSG_QUERY_DATAFILEDELETE}, Messages)
              End Sub)
        ' After RunUI returns, the deletion must have reached the disk and not only the list;
        ' GetFiles gives full paths, hence the Combine.
        Assert.Equal({Path.Combine(folder, "Humi_1.csv")}, Directory.GetFiles(folder))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub StartedWithAFileNameFileManagementOpensFirstWithItSelected()
        NewDevice(False)
        ' The program's data folder, C:\AWS_DSP\Data: one folder of that name in the working directory here.
        Dim file = Path.Combine(Directory.CreateDirectory("C:\AWS_DSP\Data").FullName, "Start_1.csv")
        IO.File.WriteAllText(file, "a")
        Dim selected As New List(Of String)
        ' Registered before RunUI because the form opened from the start argument appears before
        ' the button is ever clicked; it records that dialog's selection and closes it.
        OnShown("FrmFilemanage", Sub(f)
                                     selected.Add(String.Join(",", CType(f, FrmFilemanage).LvwFile.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                                     f.Close()
                                 End Sub)
        RunUI(Sub()
                  Open(Of FrmFilemanage)(AddressOf Main.BtnFileManage.PerformClick,
                      Sub(f)
                          selected.Add(String.Join(",", f.LvwFile.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                          f.Close()
                      End Sub)
              End Sub, args:={"Start_1.csv"})
        ' Order matters: the startup dialog comes first with Start_1.csv selected, and the one
        ' from BtnFileManage comes second with nothing selected.
        Assert.Equal({"Start_1.csv", ""}, selected)
        ' Only the file is removed; the data folder created above stays.
        IO.File.Delete(file)
    End Sub

End Class
