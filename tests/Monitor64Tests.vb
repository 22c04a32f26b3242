Imports System.IO

Public Class Monitor64Tests

    ''' <summary>
    ''' Monitor64 reads SYNC, a pid and END on its input handle and answers SYNC, the process's
    ''' executable path and END on its output handle. Mono does not hand inherited pipe handles to
    ''' a child, so the shell opens two FIFOs as the child's descriptors 3 and 4.
    ''' </summary>
    <Fact>
    Public Sub AnswersTheExecutablePathOfAPid()
        Dim dir = Path.Combine(Path.GetTempPath(), "m64-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim toChild = Path.Combine(dir, "in"), fromChild = Path.Combine(dir, "out")
        Process.Start("mkfifo", toChild & " " & fromChild).WaitForExit()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Monitor64.exe")
        Dim child = Process.Start(New ProcessStartInfo("sh", String.Format("-c ""exec mono '{0}' 3 4 4<'{2}' 3>'{1}'""", exe, fromChild, toChild)) With {.UseShellExecute = False})
        Dim target = Process.GetCurrentProcess()
        Using writer As New StreamWriter(toChild)
            writer.WriteLine("SYNC")
            writer.WriteLine(target.Id)
            writer.WriteLine("END")
        End Using
        Dim lines = File.ReadAllLines(fromChild)
        child.WaitForExit()
        Assert.Equal({"SYNC", target.MainModule.FileName, "END"}, lines)
    End Sub

End Class
