Imports System.IO

Public Class Monitor64Tests

    ''' <summary>
    ''' Monitor64 reads SYNC, a pid and END on its input handle and answers SYNC, the process's
    ''' executable path and END on its output handle.
    ''' </summary>
    <Fact>
    Public Sub AnswersTheExecutablePathOfAPid()
        Dim target = Process.GetCurrentProcess()
        Assert.Equal({"SYNC", target.MainModule.FileName, "END"}, Ask("SYNC", target.Id.ToString(), "END"))
    End Sub

    ''' <summary>An input that ends before SYNC is answered with an empty path, and the helper exits.</summary>
    <Fact>
    Public Sub AnswersAnEmptyPathWhenTheInputEndsBeforeSync()
        Assert.Equal({"SYNC", "", "END"}, Ask())
    End Sub

    ''' <summary>
    ''' Mono does not hand inherited pipe handles to a child, so the shell opens two FIFOs as the
    ''' child's descriptors 3 and 4. A helper still running after 20 seconds is killed.
    ''' </summary>
    Private Function Ask(ParamArray request As String()) As String()
        Dim dir = Path.Combine(Path.GetTempPath(), "m64-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim toChild = Path.Combine(dir, "in"), fromChild = Path.Combine(dir, "out")
        Process.Start("mkfifo", toChild & " " & fromChild).WaitForExit()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Monitor64.exe")
        Dim child = Process.Start(New ProcessStartInfo("sh", String.Format("-c ""exec mono '{0}' 3 4 4<'{2}' 3>'{1}'""", exe, fromChild, toChild)) With {.UseShellExecute = False})
        File.WriteAllLines(toChild, request)
        Dim answer = Task.Run(Function() File.ReadAllLines(fromChild))
        Dim exited = child.WaitForExit(20000)
        If Not exited Then child.Kill()
        Assert.True(exited, "Monitor64 did not exit")
        Return answer.Result
    End Function

End Class
