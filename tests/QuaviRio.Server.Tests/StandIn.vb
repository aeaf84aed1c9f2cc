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
        Dim reader As New Threading.Thread(Sub()
                                               Do
                                                   Dim line As String = _Process.StandardOutput.ReadLine()
                                                   If line Is Nothing Then Exit Do
                                                   SyncLock _Output
                                                       _Output.Add(line)
                                                   End SyncLock
                                               Loop
                                           End Sub)
        reader.IsBackground = True
        reader.Start()
        ' The first line tells the port: "... listening on localhost:<port> ..." or http://localhost:<port>/...
        If Not Printed("") Then
            Dispose()
            Throw New InvalidOperationException(name & " did not start")
        End If
        Port = CInt(Regex.Match(Output()(0), "localhost:(\d+)").Groups(1).Value)
    End Sub

    ''' <summary>A line on the stand-in's standard input (the comm server plays the station).</summary>
    Public Sub Send(ByVal line As String)
        _Process.StandardInput.WriteLine(line)
        _Process.StandardInput.Flush()
    End Sub

    ''' <summary>Waits up to 20 s for a line of the stand-in's output that starts with text.</summary>
    Public Function Printed(ByVal text As String) As Boolean
        Return ProgramFixture.WaitFor(Function() Output().Any(Function(l) l.StartsWith(text)))
    End Function

    ''' <summary>The stand-in's output so far.</summary>
    Public Function Output() As String()
        SyncLock _Output
            Return _Output.ToArray()
        End SyncLock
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
