' Starts the application: installs crash handlers, starts App Center analytics and crash
' reporting, and reads command-line switches before any window exists. A named mutex keeps one
' running instance; the first instance runs MainForm and may restart itself, while a later launch
' forwards its arguments through User32 messages and exits. Unhandled exceptions on the UI thread
' and on other threads both end in CrashForm, whose Abort result closes the application.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Ini.Net

Public Class Main

    <STAThread()>
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, Flags:=Security.Permissions.SecurityPermissionFlag.ControlAppDomain)>
    Shared Sub Main()
        Dim createdNew As Boolean = False
        AddHandler Application.ThreadException, AddressOf ThreadExceptionEventHandler
        ' CatchException routes UI-thread exceptions to ThreadExceptionEventHandler instead of
        ' letting them end the process.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        Microsoft.AppCenter.AppCenter.SetCountryCode(RegionInfo.CurrentRegion.TwoLetterISORegionName)
        Microsoft.AppCenter.AppCenter.Start("<APPCENTER_APP_SECRET>",
                                            GetType(Microsoft.AppCenter.Analytics.Analytics),
                                            GetType(Microsoft.AppCenter.Crashes.Crashes))
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf CurrentDomain_UnhandledException

        Dim args = Environment.GetCommandLineArgs
        ' A "version" argument writes version strings to application.info beside the executable
        ' and quits without showing any window.
        If Environment.GetCommandLineArgs.Length > 1 Then
            For Each arg In Environment.GetCommandLineArgs
                If arg = "version" Then
                    Dim x = New FileInfo(Application.ExecutablePath)
                    Dim iniFile = New IniFile(x.DirectoryName + "\application.info")
                    iniFile.WriteString("Version", "SmallVersion", PublicFcts.GetSmallVersion())
                    iniFile.WriteString("Version", "LongVersion", PublicFcts.GetLongVersion())
                    iniFile.WriteString("Version", "DotNetVersion", PublicFcts.GetDotNetVersion())
                    iniFile.WriteString("Version", "FullLongVersion", PublicFcts.GetFullLongVersion())
                    iniFile.WriteString("Version", "FullLongTypedVersion", PublicFcts.GetFullLongTypedVersion())
                    iniFile.WriteString("Version", "FullVerboseTypedVersion", PublicFcts.GetFullVerboseTypedVersion())
                    Application.Exit()
                    Exit Sub
                ElseIf arg.StartsWith("lang") AndAlso arg.Length = 6 Then
                    Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(arg.Substring(4, 2).ToUpper)
                End If
            Next
        End If

        ' createdNew is True only when this call created the mutex named after the product,
        ' meaning no other instance currently holds it.
        Using mutex As New Mutex(True, StaticInfos.PRODUCT_NAME, createdNew)
            If createdNew Then
                ' DPI awareness is requested only when the Windows major version is 6 or higher.
                If Environment.OSVersion.Version.Major >= 6 Then
                    User32.SetProcessDPIAware()
                End If

                Application.EnableVisualStyles()
                Application.SetCompatibleTextRenderingDefault(False)
                Dim frm = New MainForm(args)
                Application.Run(frm)
                ' Releasing before Restart lets the new process become the first instance;
                ' otherwise its mutex check could still find the name owned and it would only
                ' forward arguments.
                mutex.ReleaseMutex()
                If frm.ToRestart Then
                    Application.Restart()
                End If
            Else
                ' Another instance owns the mutex, so this launch only forwards its commands and
                ' then exits.
                ProcessArguments()
            End If
        End Using

        Application.Exit()
    End Sub

    ''' <summary>
    ''' Each recognized argument becomes one SendMessage call with the matching User32 message id;
    ''' unrecognized arguments, including the executable path at index 0, are ignored.
    ''' </summary>
    Public Shared Sub ProcessArguments()
        If Environment.GetCommandLineArgs.Length > 1 Then
            For Each arg In Environment.GetCommandLineArgs
                If arg = "add_new_game" Then
                    User32.SendMessage("CollectionXT", User32.AddNewGame, IntPtr.Zero, IntPtr.Zero)
                ElseIf arg = "choose_random_game" Then
                    User32.SendMessage("CollectionXT", User32.ChooseRandomGame, IntPtr.Zero, IntPtr.Zero)
                ElseIf arg = "like_us" Then
                    User32.SendMessage("CollectionXT", User32.LikeUs, IntPtr.Zero, IntPtr.Zero)
                End If
            Next
        End If
    End Sub

    Private Shared Sub ThreadExceptionEventHandler(sender As Object, t As ThreadExceptionEventArgs)
        ' Starts as Cancel so that, if the crash form cannot be shown, the check below does
        ' nothing and the Finally exit is what ends the application.
        Dim res As DialogResult = DialogResult.Cancel
        Try
            Dim ctl = New CrashForm(t.Exception, Options.Instance.AnalyticsData)
            res = ctl.ShowDialog()
        Catch ex As Exception
            Try
                MessageBox.Show("Fatal " + "UI" + " Error. Could not open the crash form. Reason: " + ex.Message, "Fatal " + "UI" + " Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                ' In Finally so the application exits even if the message box itself throws.
                Application.Exit()
            End Try
        End Try

        ' Only Abort from the crash form exits; any other result lets the application keep
        ' running.
        If res = DialogResult.Abort Then
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the UI-thread handler for exceptions raised on other threads; the .NET runtime still
    ''' ends the process once this handler returns.
    ''' </summary>
    Private Shared Sub CurrentDomain_UnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        Dim res As DialogResult = DialogResult.Cancel
        Try
            Dim ctl = New CrashForm(e.ExceptionObject, Options.Instance.AnalyticsData)
            res = ctl.ShowDialog()
        Catch ex As Exception
            Try
                MessageBox.Show("Fatal " + "Non-UI" + " Error. Could not open the crash form. Reason: " + ex.Message, "Fatal " + "Non-UI" + " Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                Application.Exit()
            End Try
        End Try

        If res = DialogResult.Abort Then
            Application.Exit()
        End If
    End Sub
End Class
