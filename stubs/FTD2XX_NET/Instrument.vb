' Stand-in for the instrument behind the USB link (FTDI.vb hands it every write). A plain
' instrument: each frame "STX text ETX BCC EOT" is answered from its memory (Memory.vb), read anew
' for every frame, as "STX status {,field} ETX BCC EOT". Status 0 = done, 1 = value out of range,
' 2 = not accepted (unknown or malformed frame). The request's BCC is not checked. An empty
' memory file is an instrument that does not answer.
Imports System.Globalization

Namespace FTD2XX_NET
    Friend Class Instrument
        Private Const MEMORY_VARIABLE As String = "FTD2XX_STUB_MEMORY"
        Private mem As Memory

        '範囲外の値(ステータス1)
        Private Class ValueError
            Inherits Exception
        End Class

        Friend Shared Function MemoryFileExists() As Boolean
            Dim path As String = Environment.GetEnvironmentVariable(MEMORY_VARIABLE)
            Return Not String.IsNullOrEmpty(path) AndAlso IO.File.Exists(path)
        End Function

        Friend Shared Function Open() As Instrument
            Return New Instrument
        End Function

        '1フレーム受信して応答フレームを返す
        Friend Function Receive(data As String) As String
            Dim reply As String
            '空のメモリーは応答しない本体
            If New IO.FileInfo(Environment.GetEnvironmentVariable(MEMORY_VARIABLE)).Length = 0 Then
                Return ""
            End If
            Try
                Dim s As Integer = data.IndexOf(ChrW(2))
                Dim text As String = data.Substring(s + 1, data.IndexOf(ChrW(3), s + 1) - s - 1)
                mem = New Memory(Environment.GetEnvironmentVariable(MEMORY_VARIABLE))
                reply = Execute(text.Substring(0, 4), text.Substring(4))
                mem.Save()
            Catch ex As ValueError
                reply = "1"
            Catch ex As Exception
                reply = "2"
            End Try
            reply = ChrW(2) & reply & ChrW(3)
            Dim bcc As Integer = 0
            For Each c As Char In reply
                bcc = bcc Xor (AscW(c) And &HFF)
            Next
            Return reply & bcc.ToString("X2") & ChrW(4)
        End Function

#Region "コマンド"
        Private Function Execute(cmd As String, p As String) As String
            Dim f() As String = p.Split(","c)
            Select Case cmd
                Case "RID:"
                    Return String.Join(",", "0", mem.Text("Version"), mem.LogCount().ToString("000"), mem.Text("MeasureMode"),
                                       Scaled("JudgeTime", 1).ToString("000"), Scaled("JudgeRange", 10000).ToString("00000"), mem.Text("Model"))
                Case "RCL:"
                    Return "0," & Now.AddSeconds(CLng(mem.Text("ClockOffset"))).ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture)
                Case "WCL:"
                    Dim t As Date = Date.ParseExact(p, "yyyyMMddHHmmss", CultureInfo.InvariantCulture)
                    mem.SetText("ClockOffset", CLng((t - Now).TotalSeconds))
                Case "RLF:"
                    Return LogHeader(LogNo(p))
                Case "RLG:"
                    Dim sb As New Text.StringBuilder("0")
                    For Each r As Single() In mem.Records(LogNo(p))
                        sb.Append("," & Four(r(0) * 1000) & "," & Four(r(1) * 10) & "," & Four(r(2) * 10) & "," & Four(r(3) * 10))
                    Next
                    Return sb.ToString()
                Case "ELF:"
                    mem.EraseLogs()
                Case "WMM:"
                    Dim m As Integer = CInt(f(0)), t As Integer = CInt(f(1)), r As Integer = CInt(f(2)), i As Integer = CInt(f(3))
                    If m < 0 OrElse m > 1 OrElse t < 1 OrElse t > 30 OrElse r < 1 OrElse r > 100 OrElse i < 1 OrElse i > 1800 Then
                        Throw New ValueError
                    End If
                    mem.SetText("MeasureMode", m)
                    mem.SetText("JudgeTime", t)
                    mem.SetNum("JudgeRange", r / 10000.0F)
                    mem.SetText("LogInterval", i)
                Case "WAF:"
                    If p <> "0" AndAlso p <> "1" Then
                        Throw New ValueError
                    End If
                    mem.SetText("AwDispDigit", p)
                Case "RCS:"
                    Return "0," & Scaled("ResponseAdj", 1000).ToString(" 0000;-0000") & "," & mem.Text("CellType")
                Case "OCT:"
                    Calibration("Temp", CInt(p))
                Case "TCI:"
                    ResetCoefs("Temp", "100,1,0", 5)
                Case "RMT:"
                    Return "0," & Four(mem.Num("Temp") * 10)
                Case "WTC:"
                    mem.SetText("TempLineType", CInt(f(0)))
                    mem.SetText("TempCoefs", FromWire(f, 1, 5, 10))
                Case "OCH:"
                    Calibration("Humi", CInt(p))
                Case "HCI:"
                    ResetCoefs("Humi", "100,1,0", 5)
                Case "RMH:"
                    Return "0," & Four(mem.Num("Humi") * 10)
                Case "WHC:"
                    mem.SetText("HumiLineType", CInt(f(0)))
                    mem.SetText("HumiCoefs", FromWire(f, 1, 5, 10))
                Case "ACI:"
                    '3 = ユーザー係数の初期化(現在の測定モード)。標準器係数(1, 2)は持たない
                    If p = "3" Then
                        ResetCoefs(ModeName(mem.Text("MeasureMode")), "1,1,0", 2)
                    ElseIf p <> "0" AndAlso p <> "1" AndAlso p <> "2" Then
                        Throw New ValueError
                    End If
                Case "RMA:"
                    Return "0," & Four(mem.Num("Aw") * 1000)
                Case "WAC:"
                    Select Case f(0)
                        Case "0"
                            mem.SetText("CellSerial", CLng(f(1)).ToString("000000"))
                        Case "1"
                            mem.SetText(ModeName(f(1)) & "LineType", CInt(f(2)))
                            mem.SetText(ModeName(f(1)) & "Coefs", FromWire(f, 3, 2, 1000))
                        Case "2"
                            SetComment(p.Split(New Char() {","c}, 2)(1))
                        Case "3"
                            mem.SetText(ModeName(f(1)) & "StdAw", FromWire(f, 2, 3, 1000, 1))
                        Case Else
                            Throw New FormatException
                    End Select
                Case "WCA:"
                    mem.SetNum("CoefsAlarmMin", CInt(f(0)) / 1000.0F)
                    mem.SetNum("CoefsAlarmMax", CInt(f(1)) / 1000.0F)
                Case "WCT:"
                    mem.SetNum("CellTempRange", CInt(p) / 10.0F)
                Case "WNA:", "WTA:"
                    Dim table As String = If(cmd = "WNA:", "QuickAdjust", "StabilityAdjust")
                    mem.SetText(table & "LineType", CInt(f(0)))
                    mem.SetText(table, FromWire(f, 1, 5, 1000))
                Case "RCD:"
                    Return String.Join(",", "0", CLng(mem.Text("CellSerial")).ToString("000000"),
                                       mem.Text("QuickLineType"), Coefs(mem.Text("QuickCoefs"), True),
                                       mem.Text("StabilityLineType"), Coefs(mem.Text("StabilityCoefs"), True),
                                       Scaled("Measure5MinValue", 1000).ToString(" 0000"), Scaled("MeasureTimeValue", 1000).ToString(" 0000"),
                                       Scaled("ResponseAdj", 1000).ToString(" 0000;-0000"),
                                       mem.Text("Comment").PadRight(16), mem.Text("Operator").PadRight(16),
                                       StdAw("QuickStdAw"), StdAw("StabilityStdAw"))
                Case "WCD:"
                    Select Case f(0)
                        Case "0"
                            mem.SetText("CellSerial", CLng(f(1)).ToString("000000"))
                        Case "1", "2"
                            Dim pre As String = If(f(0) = "1", "Quick", "Stability")
                            mem.SetText(pre & "LineType", CInt(f(1)))
                            mem.SetText(pre & "Coefs", FromWire(f, 2, 2, 1000))
                        Case "3"
                            SetResponseTime(f, 1)
                            SetComment(p.Split(New Char() {","c}, 5)(4))
                        Case "4"
                            mem.SetText("QuickStdAw", FromWire(f, 1, 3, 1000, 1))
                            mem.SetText("StabilityStdAw", FromWire(f, 4, 3, 1000, 1))
                        Case Else
                            Throw New FormatException
                    End Select
                Case "WRA:"
                    SetResponseTime(f, 0)
                Case "SCI:"
                    If CInt(f(0)) = 1 Then
                        ResetCoefs("Quick", "1,1,0", 2)
                    End If
                    If CInt(f(1)) = 1 Then
                        ResetCoefs("Stability", "1,1,0", 2)
                    End If
                    If CInt(f(2)) = 1 Then
                        SetResponseTime({"0", "0", "0"}, 0)
                    End If
                Case Else
                    Throw New FormatException
            End Select
            Return "0"
        End Function

        'ログファイルヘッダー(RLF): 最終値・件数・セル温度の最小/最大は記録から
        Private Function LogHeader(n As Integer) As String
            Dim r As List(Of Single()) = mem.Records(n)
            Dim last() As Single = r(r.Count - 1)
            Return String.Join(",", "0", n.ToString("000"), mem.Text("Start", n).Substring(2),
                               Four(last(0) * 1000), Four(last(1) * 10), Four(last(2) * 10), Four(last(3) * 10), r.Count.ToString("0000"),
                               mem.Text("QuickLineType", n), Coefs(mem.Text("QuickCoefs", n), False),
                               mem.Text("StabilityLineType", n), Coefs(mem.Text("StabilityCoefs", n), False),
                               CLng(mem.Text("CellSerial", n)).ToString("000000"), Scaled("LogInterval", 1, n).ToString("000"),
                               mem.Text("CoefsAlarm", n), Four(r.Min(Function(x) x(1)) * 10), Four(r.Max(Function(x) x(1)) * 10),
                               mem.Text("CellTempError", n), mem.Text("AwDispDigit", n), mem.Text("MeasureMode", n),
                               Scaled("JudgeTime", 1, n).ToString("000"), Scaled("JudgeRange", 10000, n).ToString("00000"),
                               Scaled("ResponseAdj", 1000, n).ToString("0000;-0000"), mem.Text("CellType", n), "0")
        End Function

        Private Function LogNo(p As String) As Integer
            Dim n As Integer = CInt(p)
            If n < 1 OrElse n > mem.LogCount() Then
                Throw New ValueError
            End If
            Return n
        End Function

        'OCT/OCH: 1 = 開始(係数を退避), 0 = 終了, 2 = 中止(退避した係数に戻す)
        Private Sub Calibration(name As String, m As Integer)
            Select Case m
                Case 0
                Case 1
                    mem.SetText(name & "Backup", mem.Text(name & "LineType") & "|" & mem.Text(name & "Coefs"))
                Case 2
                    Dim b() As String = mem.Text(name & "Backup").Split("|"c)
                    mem.SetText(name & "LineType", b(0))
                    mem.SetText(name & "Coefs", b(1))
                Case Else
                    Throw New ValueError
            End Select
        End Sub

        Private Sub ResetCoefs(name As String, segment As String, count As Integer)
            mem.SetText(name & "LineType", "0")
            mem.SetText(name & "Coefs", String.Join(";", Enumerable.Repeat(segment, count)))
        End Sub

        'セルデータのモード(0 = クイック, 1 = 安定判定)
        Private Function ModeName(m As String) As String
            Select Case m
                Case "0"
                    Return "Quick"
                Case "1"
                    Return "Stability"
            End Select
            Throw New ValueError
        End Function

        'コメント・作業者名(16文字に詰められたコメントの後、なければ最後のカンマで分ける)
        Private Sub SetComment(s As String)
            Dim k As Integer = If(s.Length > 16 AndAlso s(16) = ","c, 16, s.LastIndexOf(","c))
            mem.SetText("Comment", s.Substring(0, k).TrimEnd())
            mem.SetText("Operator", s.Substring(k + 1).TrimEnd())
        End Sub

        '5分値・積分値・応答時間校正値(各1000倍)
        Private Sub SetResponseTime(f() As String, first As Integer)
            mem.SetNum("Measure5MinValue", CInt(f(first)) / 1000.0F)
            mem.SetNum("MeasureTimeValue", CInt(f(first + 1)) / 1000.0F)
            mem.SetNum("ResponseAdj", CInt(f(first + 2)) / 1000.0F)
        End Sub
#End Region

#Region "書式"
        Private Function Scaled(key As String, scale As Single, Optional log As Integer = 0) As Integer
            Return CInt(mem.Num(key, log) * scale)
        End Function

        '4文字(負は "-050")
        Private Shared Function Four(v As Single) As String
            Dim i As Integer = CInt(v)
            Return If(i < 0, "-" & (-i).ToString("000"), i.ToString("0000"))
        End Function

        '通信の "値,hexa,hexb" x count を "値,a,b;..." に(size = 1 なら値だけ "値,値,...")
        Private Shared Function FromWire(f() As String, first As Integer, count As Integer, scale As Single, Optional size As Integer = 3) As String
            Dim sets(count - 1) As String
            For i As Integer = 0 To count - 1
                Dim k As Integer = first + i * size
                sets(i) = Memory.ToText(CInt(f(k)) / scale)
                If size = 3 Then
                    sets(i) &= "," & Memory.ToText(BitConverter.ToSingle(BitConverter.GetBytes(Convert.ToInt32(f(k + 1), 16)), 0)) &
                               "," & Memory.ToText(BitConverter.ToSingle(BitConverter.GetBytes(Convert.ToInt32(f(k + 2), 16)), 0))
                End If
            Next
            Return String.Join(If(size = 3, ";", ","), sets)
        End Function

        'Aw係数 "Aw,a,b;..." を "AAAA,hexa,hexb,..."(RCD) または "AAAA,a*100000,b*100000,..."(RLF) に
        Private Shared Function Coefs(text As String, hex As Boolean) As String
            Dim parts As New List(Of String)
            For Each s As String In text.Split(";"c)
                Dim v() As Single = Array.ConvertAll(s.Split(","c), AddressOf Memory.ToNum)
                parts.Add(CInt(v(0) * 1000).ToString("0000"))
                For Each x As Single In {v(1), v(2)}
                    parts.Add(If(hex, BitConverter.ToInt32(BitConverter.GetBytes(x), 0).ToString("X8"), CInt(x * 100000).ToString()))
                Next
            Next
            Return String.Join(",", parts)
        End Function

        Private Function StdAw(key As String) As String
            Return String.Join(",", Array.ConvertAll(mem.Text(key).Split(","c), Function(s) CInt(Memory.ToNum(s) * 1000).ToString("0000")))
        End Function
#End Region
    End Class
End Namespace
