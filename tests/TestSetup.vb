Imports System.IO

''' <summary>
''' The data folder that every test class starts from: settings saved with logging on at Info (the
''' log is set up once per process, at its first use) and without the start's dialogs.
''' </summary>
Module TestSetup
    Public ReadOnly Root As String = Init()

    Private Function Init() As String
        Dim r = Environment.GetEnvironmentVariable("COLLECTIONXT_DATA_ROOT")
        If String.IsNullOrEmpty(r) Then
            r = Path.Combine(Path.GetTempPath(), "cxt-tests-" & Guid.NewGuid().ToString("N"))
            Environment.SetEnvironmentVariable("COLLECTIONXT_DATA_ROOT", r)
        End If
        PublicFcts.InitializeDirectories()
        Options.Instance.Initialize()
        Options.Instance.Logging = True
        Options.Instance.LoggingLevelThreshold = log4net.Core.Level.Info
        Options.Instance.ShowWelcomeScreen = False
        Options.Instance.AutoCheckUpdates = False
        Options.Instance.Save()
        Return r
    End Function
End Module
