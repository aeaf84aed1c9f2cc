Imports System.Text.RegularExpressions

''' <summary>
''' One stand-in server (stubs/CommServer or stubs/WebService) run as a child process on a free
''' loopback port, with its data in a temporary file; Dispose ends it and deletes the file.
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    Private ReadOnly _Process As Process
    Private ReadOnly _DataFile As String
    Private ReadOnly _Output As New List(Of String)

    Public ReadOnly Property Port As Integer

    Public Sub New(ByVal name As String, ByVal data As String)
        _DataFile = Path.GetTempFileName()
        File.WriteAllText(_DataFile, data)
        ' The test output folder is tests/QuaviRio.Server.Tests/bin/<Configuration>.
        Dim binFolder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim program As String = Path.GetFullPath(Path.Combine(binFolder, "..", "..", "..", "..", "stubs", name, "bin", Path.GetFileName(binFolder), name & ".exe"))
        Dim info As New ProcessStartInfo("mono", """" & program & """ """ & _DataFile & """ 0")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        _Process = Process.Start(info)
        Dim first As String = _Process.StandardOutput.ReadLine()
        Port = CInt(Regex.Match(first, "localhost:(\d+)").Groups(1).Value)
        AddHandler _Process.OutputDataReceived, Sub(sender, e)
                                                    SyncLock _Output
                                                        If e.Data IsNot Nothing Then _Output.Add(e.Data)
                                                    End SyncLock
                                                End Sub
        _Process.BeginOutputReadLine()
    End Sub

    ''' <summary>A line on the stand-in's standard input (the comm server plays the station).</summary>
    Public Sub Send(ByVal line As String)
        _Process.StandardInput.WriteLine(line)
        _Process.StandardInput.Flush()
    End Sub

    ''' <summary>Waits up to 20 s for a line of the stand-in's output that starts with text.</summary>
    Public Function Printed(ByVal text As String) As Boolean
        Return WaitFor(Function()
                           SyncLock _Output
                               Return _Output.Any(Function(l) l.StartsWith(text))
                           End SyncLock
                       End Function)
    End Function

    ''' <summary>Waits up to 20 s for condition, pumping window messages meanwhile.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim timer As Stopwatch = Stopwatch.StartNew()
        Do
            If condition() Then Return True
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While timer.ElapsedMilliseconds < 20000
        Return condition()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            _Process.Kill()
            _Process.WaitForExit(5000)
        Catch ex As InvalidOperationException
        End Try
        _Process.Dispose()
        File.Delete(_DataFile)
    End Sub

End Class
