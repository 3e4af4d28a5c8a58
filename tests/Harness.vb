' Test harness: runs a test's body on an STA thread of its own, which becomes the program's UI
' thread (the default form instances of AWS_DSP.My.MyProject.Forms belong to it), answers the
' message boxes the program shows, and gives each test a fresh copy of the instrument's memory.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Harness

    ''' <summary>Each message box shown, as "title|text".</summary>
    Friend Messages As New List(Of String)

    Private myAnswers As New Queue(Of MsgBoxResult)
    Private myOnShown As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private myDone As New HashSet(Of Form)

    ''' <summary>Queues the answers to the next message boxes; a box with no answer left gets OK.</summary>
    Friend Sub Answer(ParamArray answers() As MsgBoxResult)
        For Each a In answers
            myAnswers.Enqueue(a)
        Next
    End Sub

    ''' <summary>Runs action once on the next form of that type shown (a dialog the program opens).</summary>
    Friend Sub OnShown(formTypeName As String, action As Action(Of Form))
        myOnShown.Add(New KeyValuePair(Of String, Action(Of Form))(formTypeName, action))
    End Sub

    ''' <summary>The program's running main window (its default instance, as the application framework starts it).</summary>
    Friend ReadOnly Property Main As AWS_DSP.FrmMain
        Get
            Return AWS_DSP.My.MyProject.Forms.FrmMain
        End Get
    End Property

    ''' <summary>A fresh instrument memory file for the stand-in; Nothing = no device.</summary>
    Friend Function NewDevice(Optional present As Boolean = True) As String
        Dim path As String = Nothing
        If present Then
            path = IO.Path.Combine(IO.Path.GetTempPath(), "aws_dsp_test_" & Guid.NewGuid().ToString("N") & ".txt")
            File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "memory.txt"), path)
        End If
        Environment.SetEnvironmentVariable("FTD2XX_STUB_MEMORY", path)
        Return path
    End Function

    ''' <summary>Sets a value of the instrument's device part (the key=value lines before the log files).</summary>
    Friend Sub SetDeviceValue(path As String, key As String, value As String)
        Dim lines = File.ReadAllLines(path)
        Dim i = Array.FindIndex(lines, Function(l) l.StartsWith(key & "="))
        lines(i) = key & "=" & value
        File.WriteAllLines(path, lines)
    End Sub

    ''' <summary>Reads a value from the instrument's memory file.</summary>
    Friend Function DeviceValue(path As String, key As String) As String
        Dim line = File.ReadAllLines(path).FirstOrDefault(Function(l) l.StartsWith(key & "="))
        Return If(line Is Nothing, Nothing, line.Substring(key.Length + 1))
    End Function

    ''' <summary>
    ''' Runs body on a new STA thread with a registry already set up (unless firstRun), the main window
    ''' shown, and the message boxes answered; then closes the main window (answering its exit question).
    ''' </summary>
    Friend Sub RunUI(body As Action, Optional firstRun As Boolean = False, Optional language As String = "en-US", Optional args() As String = Nothing)
        Dim failure As Exception = Nothing
        Dim t As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf Tick
                Try
                    Messages.Clear()
                    myAnswers.Clear()
                    myOnShown.Clear()
                    myDone.Clear()
                    ResetRegistry(firstRun, language)
                    ' The program's command line: the test runner's own arguments are not the program's.
                    GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).
                        SetValue(AWS_DSP.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(If(args, {})))
                    timer.Start()
                    Main.Show()
                    Application.DoEvents()
                    body()
                    If Not Main.IsDisposed Then
                        Answer(MsgBoxResult.Yes)
                        Main.Close()
                    End If
                Catch ex As Exception
                    failure = ex
                Finally
                    timer.Stop()
                    If Not Main.IsDisposed Then
                        Main.Dispose()
                    End If
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then
            Throw New TimeoutException("UI test did not finish; messages: " & String.Join(" / ", Messages))
        End If
        If failure IsNot Nothing Then
            Throw New Exception("UI test failed; messages: " & String.Join(" / ", Messages), failure)
        End If
    End Sub

    ''' <summary>Pumps messages until cond holds (or the time runs out).</summary>
    Friend Sub WaitFor(cond As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        While Not cond() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.True(cond(), "condition not reached; messages: " & String.Join(" / ", Messages))
    End Sub

    ''' <summary>Clicks a grid row as a user does: the row becomes current and CellClick is raised.</summary>
    Friend Sub ClickRow(grid As DataGridView, row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(0)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, row)})
    End Sub

    ''' <summary>The texts of a grid row, joined by "|".</summary>
    Friend Function RowText(grid As DataGridView, row As Integer) As String
        Return String.Join("|", grid.Rows(row).Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))
    End Function

    Private Sub ResetRegistry(firstRun As Boolean, language As String)
        Try
            DeleteSetting("AWS_DSP")
        Catch ex As ArgumentException
        End Try
        If Not firstRun Then
            SaveSetting("AWS_DSP", "SYSTEM", "Version", "0.01")
            SaveSetting("AWS_DSP", "SYSTEM", "Language", language)
        End If
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse myDone.Contains(f) Then
                Continue For
            End If
            If f.GetType().Name = "MessageBoxForm" Then
                myDone.Add(f)
                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Messages.Add(f.Text & "|" & text)
                f.DialogResult = If(myAnswers.Count > 0, CType(myAnswers.Dequeue(), DialogResult), DialogResult.OK)
                Exit For
            End If
            Dim i = myOnShown.FindIndex(Function(p) p.Key = f.GetType().Name)
            If i >= 0 Then
                myDone.Add(f)
                Dim action = myOnShown(i).Value
                myOnShown.RemoveAt(i)
                action(f)
                Exit For
            End If
        Next
    End Sub

End Module
