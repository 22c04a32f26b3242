Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Ribbon

''' <summary>
''' Play-time tracking, the messages a second instance sends and the version argument,
''' through MainForm and the program's executable.
''' </summary>
Public Class TrackingTests
    Private Shared ReadOnly Root As String = Setup()

    Private Shared Function Setup() As String
        Dim r = TestSetup.Root
        OpenData()
        Return r
    End Function

    Public Sub New()
        Assert.NotNull(Root)
    End Sub

    Private Shared Function NewGame(name As String, exe As String) As Game
        Dim g As New Game With {.Name = name, .ExecutablePath = exe}
        DataManager.Instance.CreateGame(g)
        Return g
    End Function

    Private Shared Function ShownMainForm() As MainForm
        Dim f As New MainForm({})
        f.Show()
        Pump(Function() f.Visible)
        Return f
    End Function

    ''' <summary>The real Button behind a ribbon button, found by its caption.</summary>
    Private Shared Function RibbonButton(parent As Control, caption As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text.StartsWith(caption) Then Return DirectCast(c, Button)
            Dim b = RibbonButton(c, caption)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The window message a second instance sends by name (Main.ProcessArguments), dispatched to
    ''' the form the way Windows Forms dispatches one: through its window target to WndProc.
    ''' </summary>
    Private Shared Sub Receive(f As Form, msg As Integer)
        Dim m = Message.Create(f.Handle, msg, IntPtr.Zero, IntPtr.Zero)
        f.WindowTarget.OnMessage(m)
    End Sub

    ''' <summary>Closes the next modal form of type T once it shows, and tells whether it did.</summary>
    Private Shared Function CloseWhenShown(Of T As Form)() As Func(Of Boolean)
        Dim seen = False
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   If d Is Nothing Then Return
                                   timer.Stop()
                                   seen = True
                                   d.Close()
                               End Sub
        timer.Start()
        Return Function() seen
    End Function

    ''' <summary>
    ''' The tracking tick finds the game whose executable is the foreground process, and when
    ''' that process exits its play time grows by the time it ran. The game is a 32-bit X
    ''' program: for a 64-bit one the tick asks Monitor64.exe, which under Mono never receives its
    ''' pipes (Process.Start closes every descriptor above 2 in the child).
    ''' </summary>
    <Fact>
    Public Sub TrackingTimesTheForegroundGameUntilItExits()
        Dim exe = Environment.GetEnvironmentVariable("XMESSAGE32")
        Assert.True(File.Exists(exe), "XMESSAGE32 names a 32-bit xmessage (test.sh)")
        Dim game = NewGame("Tracked " & Guid.NewGuid().ToString("N"), exe)
        Dim output As New StringWriter()
        Dim originalOut = Console.Out
        Using f = ShownMainForm()
            Console.SetOut(output)
            Try
                RibbonButton(f, "Automatic time tracking").PerformClick()
                Process.Start(exe, "-timeout 7 game")
                Pump(Function() output.ToString().Contains("Path to verify " & exe))
                Pump(Function() output.ToString().Contains(game.Name & " " & exe & " 00:00:0"))
                Pump(Function() DataManager.Instance.GetGameFromExe(exe).TimePlayed.TotalSeconds >= 5)
            Finally
                Console.SetOut(originalOut)
            End Try
        End Using
    End Sub

    ''' <summary>Each of the three messages runs its ribbon action.</summary>
    <Fact>
    Public Sub SecondInstanceMessagesRunTheirActions()
        NewGame("Random " & Guid.NewGuid().ToString("N"), "")
        Using f = ShownMainForm()
            Dim editorShown = CloseWhenShown(Of GameEditorForm)()
            Receive(f, User32.AddNewGame)
            Assert.True(editorShown())

            Dim shareShown = CloseWhenShown(Of ShareGameXTForm)()
            Receive(f, User32.LikeUs)
            Assert.True(shareShown())

            ' The random game is displayed, which puts it at the top of the recent games.
            Dim recent = f.Controls.OfType(Of KryptonRibbon)().Single().RibbonAppButton.AppButtonRecentDocs
            recent.Clear()
            Receive(f, User32.ChooseRandomGame)
            Dim shown = DirectCast(Assert.Single(recent), KryptonRibbonRecentDoc)
            Assert.Equal(shown.Text, DataManager.Instance.GetGame(CInt(shown.Tag)).Name)
        End Using
    End Sub

    ''' <summary>"CollectionXT.exe version" writes the six version keys to application.info.</summary>
    <Fact>
    Public Sub VersionArgumentWritesApplicationInfo()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Dim info = Path.Combine(dir, "application.info")
        File.Delete(info)
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(dir, "CollectionXT.exe") & """ version") With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(60000))
        Dim lines = File.ReadAllLines(info)
        Assert.Equal("[Version]", lines(0))
        For Each key In {"SmallVersion", "LongVersion", "DotNetVersion", "FullLongVersion", "FullLongTypedVersion", "FullVerboseTypedVersion"}
            Assert.Contains(lines, Function(l) l.StartsWith(key & "=") AndAlso l.Length > key.Length + 1)
        Next
    End Sub
End Class
