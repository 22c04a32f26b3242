' MainForm's members for play-time tracking and for the messages of a second instance.
Imports System.IO

Partial Public Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>The start time of each tracked game's process, by process id.</summary>
    Private trackingStartTimes As New Dictionary(Of Integer, DateTime)

    ''' <summary>
    ''' Whether the process is a 32-bit process on a 64-bit processor (IsWow64Process on Windows):
    ''' here the ELF class of its executable (byte 4: 1 is 32-bit) on a 64-bit system.
    ''' </summary>
    Private Function Is32BitProcessOn64BitProcessor(pid As IntPtr) As Boolean
        Dim header(4) As Byte
        Using exe As New FileStream("/proc/" & pid.ToString() & "/exe", FileMode.Open, FileAccess.Read)
            exe.Read(header, 0, header.Length)
        End Using
        Return Environment.Is64BitOperatingSystem AndAlso header(4) = 1
    End Function

    ''' <summary>
    ''' The messages a second instance sends (Main.ProcessArguments) run the ribbon's actions.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case User32.AddNewGame
                KRibbonAddGame_Click(Me, EventArgs.Empty)
            Case User32.ChooseRandomGame
                KRibbonRandomGame_Click(Me, EventArgs.Empty)
            Case User32.LikeUs
                KRibbonLikeGxt_Click(Me, EventArgs.Empty)
        End Select
        MyBase.WndProc(m)
    End Sub
End Class
