' Stand-in: the memory of the instrument stand-in (Instrument.vb), a plain text file named by the
' environment variable FTD2XX_STUB_MEMORY (default file: memory.txt beside this file).
' "key=value" lines hold the instrument's settings; then one "[Log n]" block per log file with its
' header keys and one record per line "aw,celltemp,temp,humi". Other lines ('#' comments) stay as
' they are. The file is read for every frame and written back only when a command changed it.
Imports System.Globalization
Imports System.IO

Namespace FTD2XX_NET
    Friend Class Memory
        Private ReadOnly myPath As String
        Private ReadOnly myLines As List(Of String)
        Private myChanged As Boolean

        Friend Sub New(path As String)
            myPath = path
            myLines = New List(Of String)(File.ReadAllLines(path))
        End Sub

        Friend Sub Save()
            If myChanged Then
                File.WriteAllLines(myPath, myLines)
            End If
        End Sub

#Region "キー"
        'ブロックの範囲(log 0 = 本体部、1.. = ログファイル)
        Private Sub Range(log As Integer, ByRef first As Integer, ByRef last As Integer)
            Dim starts As List(Of Integer) = LogStarts()
            first = If(log = 0, 0, starts(log - 1) + 1)
            last = If(log < starts.Count, starts(log), myLines.Count) - 1
        End Sub

        Friend Function Text(key As String, Optional log As Integer = 0) As String
            Dim first, last As Integer
            Range(log, first, last)
            For i As Integer = first To last
                If myLines(i).StartsWith(key & "=") Then
                    Return myLines(i).Substring(key.Length + 1)
                End If
            Next
            Throw New KeyNotFoundException(key)
        End Function

        Friend Function Num(key As String, Optional log As Integer = 0) As Single
            Return ToNum(Text(key, log))
        End Function

        '本体部のキーを書き換える(無ければ本体部の最後のキーの後に追加)
        Friend Sub SetText(key As String, value As String)
            Dim first, last As Integer
            Range(0, first, last)
            myChanged = True
            For i As Integer = first To last
                If myLines(i).StartsWith(key & "=") Then
                    myLines(i) = key & "=" & value
                    Return
                ElseIf myLines(i).Contains("=") Then
                    first = i + 1
                End If
            Next
            myLines.Insert(first, key & "=" & value)
        End Sub

        Friend Sub SetNum(key As String, value As Single)
            SetText(key, ToText(value))
        End Sub

        Friend Shared Function ToNum(s As String) As Single
            Return Single.Parse(s.Trim(), CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function ToText(v As Single) As String
            Return v.ToString("R", CultureInfo.InvariantCulture)
        End Function
#End Region

#Region "ログファイル"
        Private Function LogStarts() As List(Of Integer)
            Dim starts As New List(Of Integer)
            For i As Integer = 0 To myLines.Count - 1
                If myLines(i).StartsWith("[") Then
                    starts.Add(i)
                End If
            Next
            Return starts
        End Function

        Friend Function LogCount() As Integer
            Return LogStarts().Count
        End Function

        'ログファイル log (1..) の記録(aw, celltemp, temp, humi)
        Friend Function Records(log As Integer) As List(Of Single())
            If log < 1 OrElse log > LogCount() Then
                Throw New ArgumentOutOfRangeException("log")
            End If
            Dim list As New List(Of Single())
            Dim first, last As Integer
            Range(log, first, last)
            For i As Integer = first To last
                Dim s As String = myLines(i).Trim()
                If s <> "" AndAlso Not s.StartsWith("#") AndAlso Not s.Contains("=") Then
                    list.Add(Array.ConvertAll(s.Split(","c), AddressOf ToNum))
                End If
            Next
            Return list
        End Function

        '全ログファイル消去
        Friend Sub EraseLogs()
            Dim starts As List(Of Integer) = LogStarts()
            If starts.Count > 0 Then
                myLines.RemoveRange(starts(0), myLines.Count - starts(0))
                myChanged = True
            End If
        End Sub
#End Region
    End Class
End Namespace
