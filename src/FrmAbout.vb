Option Strict Off
Option Explicit On

''' <summary>
''' バージョン情報：製品名とバージョンを表示します
''' </summary>
Public Class FrmAbout

    Private Sub FrmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both labels are filled from the assembly's attributes when the dialog loads, so the
        ' dialog needs no separate upkeep.
        LblProductName.Text = My.Application.Info.ProductName
        LblVersion.Text = My.Application.Info.Version.ToString
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub

End Class
