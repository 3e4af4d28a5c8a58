Option Strict Off
Option Explicit On

''' <summary>
''' Form that holds one set of cell data at a time. Read (RCD) or a file load parses the values
''' through CellData_Parse and passes them to CellData_Disp, which keeps them in myCellData and
''' shows them. Write (WCD) sends that stored copy back to the cell. Init (SCI) sends the three
''' check box states. Every device exchange goes through Cell_Comm.
''' </summary>
Public Class FrmCellManage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The cell data shown, from the last Read or Load. Write sends it and Save writes it.
    ''' </summary>
    Private myCellData As UserCellData_t

    ' ＜概要＞
    ' セルデータ読み込みボタン処理
    '
    Private Sub BtnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnRead.Click
        Dim commDt As String = ""
        Dim celldata As UserCellData_t

        ' Cell_Comm returns 1 only on an OK response; commDt then holds the raw reply text.
        If Cell_Comm(0, commDt) = 1 Then
            ' 応答は STX,状態,WCD0～4と同じ順・書式のフィールド,ETX,BCC(2桁),EOT
            If CellData_Parse(commDt.Substring(3, commDt.Length - 7).Split(","c), True, celldata) Then
                ' The data is shown and stored only on a good parse; a reply that does not parse
                ' leaves the display unchanged and shows no message.
                CellData_Disp(celldata)
            End If
        End If
    End Sub

    ' ＜概要＞
    ' セルデータ書き込みボタン処理
    '
    Private Sub BtnWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnWrite.Click
        ' Cell_Comm(1) sends myCellData, which is the data last stored by CellData_Disp; that
        ' method is also where this button is enabled.
        If Cell_Comm(1, "") = 1 Then
            DispMessage_Finish_CellData_CellSave()
        End If
    End Sub

    ' ＜概要＞
    ' セルデータ初期化ボタン処理
    '
    Private Sub BtnInit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnInit.Click
        If Cell_Comm(2, "") = 1 Then
            ' The same three check box states that Cell_Comm passed to SCI are passed here, so the
            ' message matches what was initialised.
            DispMessage_Finish_CellData_Init(ChkQuickSpan.Checked, ChkStabilitySpan.Checked, ChkAdj.Checked)
        End If
    End Sub

    ' ＜概要＞
    ' セルデータファイル保存ボタン処理
    '
    Private Sub BtnFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnFileSave.Click
        With DlgFileSave
            .Filter = My.Resources.USER_CELL_DATA_FILE_FILTER
            .InitialDirectory = DataSaveFolder
            ' The default file name is the serial number padded to six digits, for example 1234
            ' becomes "001234".
            .FileName = myCellData.SerialNo.ToString("000000")
            .Title = My.Resources.TITLE_CELL_DATA_FILE

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    ' Writes the same "title,value" lines that TxtCellData shows, one per line, in
                    ' the system default encoding; BtnFileLoad_Click reads the file back with that
                    ' same encoding.
                    System.IO.File.WriteAllLines(.FileName, CellData_Lines(myCellData), System.Text.Encoding.Default)
                    DispMessage_Finish_CellData_FileSave()
                Catch ex As Exception
                    ' Any write exception is reported here, and myCellData stays as it was.
                    DispMessage_Error_FileSave()
                End Try
            End If
        End With
    End Sub

    ' ＜概要＞
    ' セルデータファイル読み込みボタン処理
    '
    Private Sub BtnFileLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnFileLoad.Click
        Dim lines() As String
        Dim celldata As UserCellData_t

        With DlgFileOpen
            .Filter = My.Resources.USER_CELL_DATA_FILE_FILTER
            .InitialDirectory = DataSaveFolder
            .FileName = ""
            .Title = My.Resources.TITLE_CELL_DATA_FILE

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' 各行は「項目名,値」。値だけを取り出す
                lines = System.IO.File.ReadAllLines(.FileName, System.Text.Encoding.Default)
                For i As Integer = 0 To lines.Length - 1
                    ' Only the first comma is cut, so a comment value that contains commas stays
                    ' whole. For example, "Serial,001234" becomes "001234". A line with no comma
                    ' gives IndexOf = -1, so +1 = 0 keeps the whole line.
                    lines(i) = lines(i).Substring(lines(i).IndexOf(","c) + 1)
                Next

                ' wire = False reads each value as the plain decimal text that CellData_Lines
                ' wrote, with no scaling. A file saved by BtnFileSave_Click has exactly the 26
                ' lines this needs.
                If CellData_Parse(lines, False, celldata) Then
                    CellData_Disp(celldata)
                Else
                    ' The data shown and kept stays as it was.
                    DispMessage_Error_CellDataFile()
                End If
            End If
        End With
    End Sub

    Private Sub BtnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ' ＜概要＞
    ' セルとの通信（0:RCD 1:WCD 2:SCI）
    '
    ' ＜戻り値＞
    ' 1:成功 0:失敗
    '
    Private Function Cell_Comm(ByVal cmd As Integer, ByRef rdt As String) As Integer
        ' Sends one command (0 RCD, 1 WCD, any other value SCI) and retries it while it times out.
        ' rdt receives the reply of the last attempt.
        Dim COMM_RES As EnumCOMM_RESPONSE
        Dim i As Integer

        ' i starts at 0, so a failed device check returns 0 with no message but still reaches
        ' Usb_DeviceClose.
        i = 0
        If Comm_DeviceCheck() = EnumUSB_DeviceStatus.USB_STATUS_OK Then
            RetryCount = 0

            ' i is -1 while retrying, 1 on success and 0 on any failure.
            i = -1
            Do
                ' DoEvents lets the form repaint between attempts.
                Application.DoEvents()
                ' rdt is cleared before each attempt, so the text of a timed-out attempt never
                ' survives into the result.
                rdt = ""
                Select Case cmd
                    Case 0
                        COMM_RES = Comm_RCD(rdt)
                    Case 1
                        COMM_RES = Comm_WCD(myCellData, rdt)
                    Case Else
                        COMM_RES = Comm_SCI(ChkQuickSpan.Checked, ChkStabilitySpan.Checked, ChkAdj.Checked, rdt)
                End Select

                Select Case COMM_RES
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        i = 1
                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        DispMessage_Error_NotAccept()
                        i = 0
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        ' RetryCount is reset before the loop. A timeout below three leaves i at
                        ' -1 and sends again; the third timeout shows the message and returns 0.
                        ' Errors other than NOTACCEPT end the loop without a message.
                        RetryCount = RetryCount + 1
                        If RetryCount >= 3 Then
                            DispMessage_Error_CommTimeout()
                            i = 0
                        End If
                    Case Else
                        i = 0
                End Select
            Loop While i = -1
        End If

        ' The device is closed on every path, including a failed device check.
        Usb_DeviceClose()
        Return i
    End Function

    ' ＜概要＞
    ' セルデータを表示し、書き込み・保存できるようにする
    '
    Private Sub CellData_Disp(ByVal celldata As UserCellData_t)
        ' Storing here is what makes Write and File Save act on this data.
        myCellData = celldata
        TxtCellData.Text = String.Join(vbCrLf, CellData_Lines(celldata))
        BtnWrite.Enabled = True
        BtnFileSave.Enabled = True
    End Sub

    ' ＜概要＞
    ' セルデータの表示・ファイル用の行（項目名,値）をWCD0～4の順に作成する
    '
    Private Function CellData_Lines(ByVal celldata As UserCellData_t) As String()
        ' Builds the 26 lines in the field order CellData_Parse reads them back. Index 0 is the
        ' serial number. Quick uses 1 for the line type and 2 to 7 for Aw, a and b of two
        ' segments. Stability uses 8 and 9 to 14. Then 15 to 17 hold the three measured values, 18
        ' the comment, 19 the operator name, 20 to 22 Quick StdAw 1 to 3, and 23 to 25 Stability
        ' StdAw 1 to 3.
        Dim lines As New List(Of String)
        Dim title As String

        With celldata
            lines.Add(My.Resources.TITLE_SERIAL_NO & "," & .SerialNo.ToString("000000"))
            For n As Integer = 0 To 1
                Dim coefs() As AwAdjustCoefs_t
                If n = 0 Then
                    title = My.Resources.TITLE_CELL_QUICK_COEFS
                    lines.Add(title & " " & My.Resources.TITLE_CALIB_LINE_TYPE & "," & .Quick_LineType.ToString())
                    coefs = .Quick_Coefs
                Else
                    title = My.Resources.TITLE_CELL_STABILITY_COEFS
                    lines.Add(title & " " & My.Resources.TITLE_CALIB_LINE_TYPE & "," & .Stability_LineType.ToString())
                    coefs = .Stability_Coefs
                End If
                For i As Integer = 0 To 1
                    lines.Add(String.Format("{0} Aw{1},{2}", title, i + 1, coefs(i).Aw.ToString("0.000")))
                    ' a and b use the "R" round-trip format, so loading the saved file restores
                    ' the identical Single; Aw and the other values keep only three decimals.
                    lines.Add(String.Format("{0} a{1},{2}", title, i + 1, coefs(i).a.ToString("R")))
                    lines.Add(String.Format("{0} b{1},{2}", title, i + 1, coefs(i).b.ToString("R")))
                Next
            Next
            lines.Add(My.Resources.TITLE_MEASURE_5MIN_VALUE & "," & .Measure5MinValue.ToString("0.000"))
            lines.Add(My.Resources.TITLE_MEASURE_TIME_VALUE & "," & .MeasureTimeValue.ToString("0.000"))
            lines.Add(My.Resources.TITLE_RESPONSE_TIME_ADJ_VALUE & "," & .ResponseTimeAdjValue.ToString("0.000"))
            lines.Add(My.Resources.TITLE_COMMENT & "," & .Comment)
            lines.Add(My.Resources.TITLE_OPERATOR_NAME & "," & .OperatorName)
            ' StdAw arrays are filled from index 1 by CellData_Parse, so index 0 is never written
            ' out.
            For i As Integer = 1 To 3
                lines.Add(String.Format("{0} {1}{2},{3}", My.Resources.TITLE_CELL_QUICK_COEFS, My.Resources.TITLE_STDAW, i, .Quick_StdAw(i).ToString("0.000")))
            Next
            For i As Integer = 1 To 3
                lines.Add(String.Format("{0} {1}{2},{3}", My.Resources.TITLE_CELL_STABILITY_COEFS, My.Resources.TITLE_STDAW, i, .Stability_StdAw(i).ToString("0.000")))
            Next
        End With

        Return lines.ToArray()
    End Function

    ' ＜概要＞
    ' セルデータの26個の値を解析する
    '
    ' ＜戻り値＞
    ' True:正常 False:セルデータではない
    '
    ' ＜引数＞
    ' v : 値（WCD0～4の順）
    ' wire : True=本体の書式（Aw等は1000倍の整数、a,bはIEEE-754の16進） False=ファイルの書式（表示と同じ）
    ' celldata : 解析結果
    '
    Private Function CellData_Parse(ByVal v() As String, ByVal wire As Boolean, ByRef celldata As UserCellData_t) As Boolean
        ' k undoes the device's 1000× integer scaling: wire field "0753" gives 753 / 1000 = 0.753,
        ' while file text "0.753" is divided by 1.
        Dim k As Single = If(wire, 1000, 1)

        ' The count is checked before any field is assigned.
        If v.Length <> 26 Then
            Return False
        End If
        ' Any conversion failure returns False, possibly after some fields of celldata were
        ' already set; both callers use celldata only on True.
        Try
            With celldata
                .SerialNo = CLng(v(0))
                .Quick_LineType = CInt(v(1))
                .Stability_LineType = CInt(v(8))
                ' ReDim (1) gives two segments, indices 0 and 1.
                ReDim .Quick_Coefs(1)
                ReDim .Stability_Coefs(1)
                For i As Integer = 0 To 1
                    ' Quick segment i reads fields 2 + 3i to 4 + 3i (2-4, then 5-7); Stability
                    ' reads 9 + 3i to 11 + 3i (9-11, then 12-14).
                    .Quick_Coefs(i).Aw = CSng(v(2 + i * 3)) / k
                    .Quick_Coefs(i).a = Coef_Value(v(3 + i * 3), wire)
                    .Quick_Coefs(i).b = Coef_Value(v(4 + i * 3), wire)
                    .Stability_Coefs(i).Aw = CSng(v(9 + i * 3)) / k
                    .Stability_Coefs(i).a = Coef_Value(v(10 + i * 3), wire)
                    .Stability_Coefs(i).b = Coef_Value(v(11 + i * 3), wire)
                Next
                .Measure5MinValue = CSng(v(15)) / k
                .MeasureTimeValue = CSng(v(16)) / k
                .ResponseTimeAdjValue = CSng(v(17)) / k
                ' コメント・オペレータ名は16桁に空白で埋められている
                .Comment = v(18).TrimEnd()
                .OperatorName = v(19).TrimEnd()
                ' ReDim (3) gives indices 0 to 3; the loop below fills only 1 to 3, matching
                ' CellData_Lines.
                ReDim .Quick_StdAw(3)
                ReDim .Stability_StdAw(3)
                For i As Integer = 1 To 3
                    ' Quick StdAw i comes from fields 20 to 22, Stability from fields 23 to 25.
                    .Quick_StdAw(i) = CSng(v(19 + i)) / k
                    .Stability_StdAw(i) = CSng(v(22 + i)) / k
                Next
            End With
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' On the wire, a and b arrive as the hex text of a 32-bit IEEE-754 pattern. The text is
    ''' converted to Int32, then to bytes in machine order, then read as a Single, so "3F800000"
    ''' gives 1.0. File text is read with CSng under the current culture.
    ''' </summary>
    Private Function Coef_Value(ByVal s As String, ByVal wire As Boolean) As Single
        If wire Then
            ' GetHexString の逆変換
            Return BitConverter.ToSingle(BitConverter.GetBytes(Convert.ToInt32(s, 16)), 0)
        End If
        Return CSng(s)
    End Function

End Class
