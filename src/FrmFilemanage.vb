Option Strict Off
Option Explicit On

''' <summary>
''' ファイル管理：データ保存フォルダのファイルを一覧表示し、選択したファイルを削除します
''' </summary>
Public Class FrmFilemanage

    'コマンドライン引数のファイルは最初に開いたときだけ選択する(引数はプロセス終了まで変わらない)
    Private Shared myArgsDoneFlag As Boolean

    Private Sub FrmFilemanage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Make_FileList()
        ' The lookup runs only on the first load in the process. The flag is set before searching,
        ' so a file that is not listed is reported once.
        If My.Application.CommandLineArgs.Count > 0 And Not myArgsDoneFlag Then
            myArgsDoneFlag = True
            ' Find with searchAllSubItems = False matches the item key, which Make_FileList sets
            ' to the bare file name, so the argument's folder part is dropped first.
            Dim Found() As ListViewItem = LvwFile.Items.Find(IO.Path.GetFileName(My.Application.CommandLineArgs(0)), False)
            If Found.Length > 0 Then
                Found(0).Selected = True
                Found(0).EnsureVisible()
            Else
                DispMessage_Error_NotTargetFile()
            End If
        End If
    End Sub

    Private Sub Make_FileList()
        LvwFile.Items.Clear()
        For Each Info As IO.FileInfo In New IO.DirectoryInfo(DataSaveFolder).GetFiles()
            ' Key and text are both the file name, which lets Find above locate it; image index -1
            ' shows no icon.
            With LvwFile.Items.Add(Info.Name, Info.Name, -1)
                .SubItems.Add(Info.Length.ToString("#,0"))
                .SubItems.Add(Info.LastWriteTime.ToString)
                ' The full path kept in Tag is what BtnDelete_Click deletes.
                .Tag = Info.FullName
            End With
        Next
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If LvwFile.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If DispMessage_Query_DataFileDelete() = MsgBoxResult.Yes Then
            For Each Item As ListViewItem In LvwFile.SelectedItems
                ' Every selected file is deleted before the list is rebuilt, so SelectedItems is
                ' not changed while it is being iterated.
                IO.File.Delete(Item.Tag)
            Next
            Make_FileList()
        End If
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

End Class
