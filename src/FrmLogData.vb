Option Strict Off
Option Explicit On

''' <summary>
''' ログデータ表示：ダウンロードしたログファイルのヘッダーと測定データを表示し、CSVファイルに保存します
''' </summary>
Public Class FrmLogData

    Private myCsvLines As New List(Of String)       'CSVファイルの内容(ヘッダー、係数、測定データ)
    Private mySaveFlag As Boolean                   'CSV保存済みフラグ

    Private Sub FrmLogData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim AwFormat As String
        Dim i As Integer

        With LogFileInfo.LogFileData
            '抵抗値表示桁数(0 : 小数点以下2桁 / 1 : 小数点以下3桁)
            If .AwDispDigit = 0 Then
                ' The trailing space in "0.00 " gives two-decimal values the same character count
                ' as "0.000" values, for example "0.75 " against "0.753".
                AwFormat = "0.00 "
            Else
                AwFormat = "0.000"
            End If

            'ヘッダー
            Header_Add(My.Resources.TITLE_SERIAL_NO, .SerialNo.ToString("000000"))
            Header_Add(My.Resources.TITLE_MEASURE_DATETIME, .MeasureDateTime.ToString(My.Resources.LOGFILE_DATETIME_FORMAT))
            If .MeasureMode = 0 Then
                Header_Add(My.Resources.TITLE_MEASURE_MODE, My.Resources.MSG_MODE_QUICK)
            Else
                '判定時間と範囲は安定判定モードのみ
                Header_Add(My.Resources.TITLE_MEASURE_MODE, My.Resources.MSG_MODE_STABILITY)
                Header_Add(My.Resources.TITLE_JUDGE_TIME, .JudgeTime.ToString)
                Header_Add(My.Resources.TITLE_JUDGE_RANGE, .JudgeRange.ToString("0.0000"))
            End If
            Header_Add(My.Resources.TITLE_LOG_INTERVAL, .LogInterval.ToString)
            Header_Add(My.Resources.TITLE_LOG_DATA_COUNT, .LogDataCount.ToString)
            Header_Add(My.Resources.TITLE_MEASURE_VALUE, .CellAw.ToString(AwFormat))
            Header_Add(My.Resources.TITLE_CELL_TEMP_VALUE, .CellTemp.ToString("0.0"))
            Header_Add(My.Resources.TITLE_TEMP_VALUE, .Temp.ToString("0.0"))
            Header_Add(My.Resources.TITLE_HUMI_VALUE, .Humi.ToString("0.0"))

            'クイック測定・安定判定の校正係数(CSVのみ)
            myCsvLines.Add(My.Resources.CSV_QUICK_ITEM_TITLE)
            ' Coefs_Line starts with a comma, so the line type lands in the second CSV column
            ' under its heading row.
            myCsvLines.Add(Coefs_Line(.Quick_LineType, .Quick_Coefs))
            myCsvLines.Add(My.Resources.CSV_STABILITY_ITEM_TITLE)
            myCsvLines.Add(Coefs_Line(.Stability_LineType, .Stability_Coefs))
        End With

        '測定データ：一覧とCSVに同じ値を出す
        myCsvLines.Add(My.Resources.CSV_MEASURE_ITEM_TITLE)
        ' Adds one grid row and one CSV line per MeasureData element, numbered from 1.
        For i = 0 To UBound(MeasureData)
            With MeasureData(i)
                Dim Item() As String = {(i + 1).ToString, .MeasureDateTime.ToString(My.Resources.LOGDATA_DATETIME_FORMAT), .CellAw.ToString(AwFormat), .CellTemp.ToString("0.0"), .Temp.ToString("0.0"), .Humi.ToString("0.0")}
                ' The grid row takes its cell values now, so changing Item(1) afterwards alters
                ' only the CSV line.
                DgvLogData.Rows.Add(Item)
                'CSVは日付と時刻を別の列にする
                Item(1) = .MeasureDateTime.ToString(My.Resources.LOGDATA_DATE_FORMAT) & "," & .MeasureDateTime.ToString(My.Resources.LOGDATA_TIME_FORMAT)
                myCsvLines.Add(String.Join(",", Item))
            End With
        Next
    End Sub

    Private Sub Header_Add(ByVal Title As String, ByVal Value As String)
        ' Appending with &= assumes the labels hold only earlier header lines; each line ends in
        ' vbCrLf so titles and values stay aligned row by row.
        LblHeaderTitle.Text &= Title & vbCrLf
        LblHeaderValue.Text &= Value & vbCrLf
        myCsvLines.Add(String.Format("{0},{1}", Title, Value))
    End Sub

    Private Function Coefs_Line(ByVal LineType As Integer, ByVal Coefs() As AwAdjustCoefs_t) As String
        ' Uses only the first two coefficient entries. For example, type 1 with (0.5, 1.02, -0.01)
        ' and (1, 0.98, 0.02) gives ",1,0.500,1.02000,-0.01000,1.000,0.98000,0.02000".
        Return String.Format(",{0},{1:0.000},{2:0.00000},{3:0.00000},{4:0.000},{5:0.00000},{6:0.00000}", LineType, Coefs(0).Aw, Coefs(0).a, Coefs(0).b, Coefs(1).Aw, Coefs(1).a, Coefs(1).b)
    End Function

    Private Sub BtnFileSave_Click(sender As Object, e As EventArgs) Handles BtnFileSave.Click
        With DlgFileSave
            .Filter = My.Resources.CSV_FILE_FILTER
            .InitialDirectory = DataSaveFolder
            .FileName = "LogData_" + Now.ToString("yyyyMMddHHmmss") + ".csv"
            .Title = My.Resources.CSV_FILE_SAVE_TITLE
            'キャンセルの場合は何も保存しない
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Try
                ' Lines are joined with CRLF and a final CRLF is added, written as UTF-8.
                IO.File.WriteAllText(.FileName, String.Join(vbCrLf, myCsvLines) & vbCrLf, System.Text.Encoding.UTF8)
                ' The flag is set only after a successful write, so a failed save still makes
                ' closing ask.
                mySaveFlag = True
                DispMessage_Finish_LogData_FileSave()
            Catch ex As Exception
                DispMessage_Error_FileSave()
            End Try
        End With
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmLogData_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        '保存していない場合は閉じてよいか確認する(いいえの場合は閉じない)
        If Not mySaveFlag AndAlso DispMessage_Query_DataNotSave() = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

End Class
