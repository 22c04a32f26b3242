' Synchronizes the local platform list with a cloud service and reports each step as a grid row
' holding an icon, an object label, a message and a timestamp. The sync button handler reads the
' last recorded USN for the platforms table, and a zero USN or the full-sync checkbox selects a
' full sync. A full sync fetches every cloud platform and matches it to local ones by remote GUID.
' Cloud-only platforms are created locally, and local-only ones are uploaded. Matched pairs are
' compared by USN and dirty flag to push, pull or record a conflict. AddRow and UpdateRow share
' m_lastRowIndex, so a progress row can later be switched to success or error.
Imports System.Threading

Public Class CloudSynchronizationForm

    Private Enum DataGridImg
        [Error]
        Success
        Warning
        Progress
        Debug
        Info
    End Enum

    ''' <summary>
    ''' Index of the row most recently added by AddRow. It starts at -1 so the first AddRow makes it
    ''' 0, and it stays correct only while rows are added through AddRow and cleared together with
    ''' this reset.
    ''' </summary>
    Private m_lastRowIndex As Integer = -1
    Private mFullSync As Boolean = False
    Private m_SynchronizationContext As SynchronizationContext
    Private ObjPlatform As String = "Platform"
    Private ObjGame As String = "Game"

    Public Sub New()
        InitializeComponent()
        ' Captures the context of the thread that constructs the form; Current is Nothing when
        ' that thread has no context installed.
        m_SynchronizationContext = System.Threading.SynchronizationContext.Current
    End Sub

    ''' <summary>
    ''' Cells are created from the grid's column template in the order icon, object, message,
    ''' timestamp, and the index is advanced so UpdateRow(m_lastRowIndex, ...) targets this new row.
    ''' </summary>
    Private Sub AddRow(img As DataGridImg, obj As String, msg As String)
        Dim nextRow As DataGridViewRow
        nextRow = New DataGridViewRow
        nextRow.CreateCells(Me.KryptonDataGridView1, New Object() {DataGridImage(img), obj, msg, Date.Now.ToString()})
        Me.KryptonDataGridView1.Rows.Add(nextRow)
        m_lastRowIndex = m_lastRowIndex + 1
    End Sub

    ''' <summary>
    ''' Replaces the icon and message of an existing row and scrolls it to the top of the view; an
    ''' index outside the row range throws.
    ''' </summary>
    Private Sub UpdateRow(i As Integer, img As DataGridImg, msg As String)
        Dim row As DataGridViewRow = Me.KryptonDataGridView1.Rows(i)
        row.Cells(0).Value = DataGridImage(img)
        row.Cells(2).Value = msg
        Me.KryptonDataGridView1.InvalidateRow(i)
        Me.KryptonDataGridView1.FirstDisplayedScrollingRowIndex = i
    End Sub

    ''' <summary>
    ''' Icon-only variant, which leaves the message and the scroll position unchanged.
    ''' </summary>
    Private Sub UpdateRow(i As Integer, img As DataGridImg)
        Dim row As DataGridViewRow = Me.KryptonDataGridView1.Rows(i)
        row.Cells(0).Value = DataGridImage(img)
        Me.KryptonDataGridView1.InvalidateRow(i)
    End Sub

    ''' <summary>
    ''' Any value outside the six named members, such as an integer cast to the enum, yields Nothing
    ''' and an empty image cell.
    ''' </summary>
    Private Function DataGridImage(img As DataGridImg) As Image
        Select Case img
            Case DataGridImg.Error
                Return My.Resources._error
            Case DataGridImg.Success
                Return My.Resources.ok
            Case DataGridImg.Warning
                Return My.Resources.sign_warning
            Case DataGridImg.Progress
                Return My.Resources.gear
            Case DataGridImg.Debug
                Return My.Resources.bug_yellow_information
            Case DataGridImg.Info
                Return My.Resources.information2
            Case Else
                Return Nothing
        End Select
    End Function

    Private Sub CloudSynchronizationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AllowFormChrome = Options.Instance.UseFormChrome
    End Sub

    ''' <summary>
    ''' The checkbox is read directly when a sync starts, so nothing has to happen on change.
    ''' </summary>
    Private Sub KCheckBoxFullSync_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxFullSync.CheckedChanged
    End Sub

    ''' <summary>
    ''' Resets every local platform to the state the upload branch of a full sync expects, with USN
    ''' 0, an empty remote GUID and the dirty flag set, and persists each one.
    ''' </summary>
    Private Sub KryptonButton2_Click(sender As Object, e As EventArgs) Handles KryptonButton2.Click
        For Each p As Platform In DataManager.Instance.PPlatformList
            p.USN = 0
            p.RemoteGuid = Guid.Empty
            p.IsDirty = True
            DataManager.Instance.UpdatePlatformCloudFields(p)
        Next
    End Sub

    Private Sub CloudSynchronizationForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Setting DialogResult closes the form when it is shown modally.
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Because this handler is Async Sub, each Await resumes on the UI context, so grid and
    ''' progress updates after the awaits run on the form's thread.
    ''' </summary>
    Private Async Sub KryptonButton1_Click(sender As Object, e As EventArgs) Handles KryptonButton1.Click

        Dim API As APIResult

        ' The grid is cleared and the index is reset together so that row indexes and
        ' m_lastRowIndex stay aligned.
        Me.KryptonDataGridView1.Rows.Clear()
        m_lastRowIndex = -1
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        Me.KWrapLblProgress.Visible = True

        Dim sw As New Stopwatch
        sw.Start()

        Dim lCloud As CloudAPI = New CloudAPI

        Logging.Instance.Log("====== Start Sync ======", log4net.Core.Level.Debug, Nothing)

        '1. PLATFORMS
        Logging.Instance.Log("====== Platforms ======", log4net.Core.Level.Debug, Nothing)

        mFullSync = Me.KCheckBoxFullSync.Checked

        ' Marks every platform dirty with USN 0 in memory only; nothing is persisted here.
        If Me.KCheckBoxDirty.Checked Then
            For Each loopPlatform As Platform In DataManager.Instance.PPlatformList
                loopPlatform.IsDirty = True
                loopPlatform.USN = 0
            Next
        End If

        ' FirstOrDefault returns 0 when no sync record exists for the Platforms table, so a
        ' first-ever run always forces a full sync.
        Dim CurrentUsn As Integer = (From s In DataManager.Instance.PSyncList
                                        Where s.Table = SyncTableNames.Platforms
                                        Select s.LastUSN).FirstOrDefault

        If CurrentUsn = 0 Then
            Me.AddRow(DataGridImg.Warning, Me.ObjPlatform, "Current USN=" + CurrentUsn.ToString + ". Performing a Full sync.")
            Logging.Instance.Log("Current USN=" + CurrentUsn.ToString + ". Performing a Full sync.", log4net.Core.Level.Debug, Nothing)
            mFullSync = True
        Else
            Me.AddRow(DataGridImg.Success, Me.ObjPlatform, "Current USN=" + CurrentUsn.ToString + ". Performing an Incremental sync.")
            Logging.Instance.Log("Current USN=" + CurrentUsn.ToString + ". Performing an Incremental sync.", log4net.Core.Level.Debug, Nothing)
        End If

        Dim nextPlatform, localPlatform As Platform

        Dim conflicts As New List(Of Tuple(Of Platform, Platform))

        Dim clist = DataManager.Instance.PPlatformList

        ' Only the full-sync path compares local and cloud data; otherwise the handler goes
        ' straight to the end logging.
        If mFullSync Then
            'Step 1B - Full Sync
            Dim cloudPlatforms As New List(Of Platform)
            Me.AddRow(DataGridImg.Progress, Me.ObjPlatform, "Getting all from server.")
            ' Any result other than OK stops the handler before local data is changed.
            Dim result = Await lCloud.GetAllPlatforms()
            Select Case result.Result
                Case EnumAPIResult.OK
                    cloudPlatforms = result.Platforms
                    Me.UpdateRow(m_lastRowIndex, DataGridImg.Success, "Getting all from server. (Total : " & cloudPlatforms.Count.ToString & ")")
                    Logging.Instance.Log("GetAllPlatforms OK.", log4net.Core.Level.Debug, Nothing)
                    Me.ProgressBar1.Value = 100
                Case Else
                    Me.UpdateRow(m_lastRowIndex, DataGridImg.Error, "Getting all from server : " + result.Message)
                    Logging.Instance.Log("GetAllPlatforms Error : " + result.Message, log4net.Core.Level.Error, Nothing)
                    Me.ProgressBar1.Visible = False
                    Exit Sub
            End Select

            'Compare all local with all cloud
            Dim lx = cloudPlatforms.Intersect(clist, New PlatformGuidComparer()).Select(Function(t) t.RemoteGuid).ToList

            ' Except is deferred and distinct, so this set is evaluated only when the upload loop
            ' enumerates it.
            Dim localOnly = clist.Except(cloudPlatforms, New PlatformGuidComparer())

            Dim CloudOnly = cloudPlatforms.Except(clist, New PlatformGuidComparer())

            For Each np As Platform In CloudOnly
                DataManager.Instance.CreatePlatform(np)
                Me.AddRow(DataGridImg.Success, Me.ObjPlatform, "Add platform to local " + np.Name + " " + np.RemoteGuid.ToString)
                Logging.Instance.Log("Add platform to local " + np.Name + " " + np.RemoteGuid.ToString, log4net.Core.Level.Info, Nothing)
            Next

            Dim failedAddPlatforms As Integer = 0
            For Each nextPlatform In localOnly
                ' Fields are set before the call so the uploaded object carries USN 1 and a fresh
                ' GUID. On error they roll back to 0, an empty GUID and dirty, so a later full
                ' sync retries.
                If nextPlatform.USN = 0 Then
                    nextPlatform.USN = 1
                    nextPlatform.RemoteGuid = System.Guid.NewGuid
                    nextPlatform.IsDirty = False
                    API = Await lCloud.AddPlatform(nextPlatform)
                    If API.Result = EnumAPIResult.Error Then
                        nextPlatform.USN = 0
                        nextPlatform.RemoteGuid = Guid.Empty
                        nextPlatform.IsDirty = True
                        Logging.Instance.Log(API.Message, log4net.Core.Level.Error, Nothing)
                        Me.AddRow(DataGridImg.Error, Me.ObjPlatform, API.Message)
                        failedAddPlatforms = failedAddPlatforms + 1
                    Else
                        ' The new cloud fields are persisted only after the server accepts the
                        ' platform.
                        DataManager.Instance.UpdatePlatformCloudFields(nextPlatform)
                        Logging.Instance.Log("Successfully added platform " + nextPlatform.Name + " " + nextPlatform.RemoteGuid.ToString, log4net.Core.Level.Debug, Nothing)
                    End If
                Else
                    'A platform that exists only locally should not have a cloud USN
                    Logging.Instance.Log("Should be only local " + nextPlatform.Name + " " + nextPlatform.RemoteGuid.ToString, log4net.Core.Level.Error, Nothing)
                    ' A local-only platform with a nonzero USN is reported but left unchanged.
                    Me.AddRow(DataGridImg.Error, Me.ObjPlatform, "Should be only local " + nextPlatform.Name + " " + nextPlatform.RemoteGuid.ToString)
                End If
            Next

            ' Decision per matched pair, for example with local USN 3. Cloud 3 and clean means
            ' skip. Cloud 3 and dirty means push, and local becomes 4. Cloud 5 and clean means
            ' pull. Cloud 5 and dirty means conflict.
            For Each syncGuid As Guid In lx
                localPlatform = clist.FirstOrDefault(Function(x) x.RemoteGuid = syncGuid)
                Dim cloudPlatform As Platform = cloudPlatforms.FirstOrDefault(Function(x) x.RemoteGuid = syncGuid)
                If localPlatform.USN = cloudPlatform.USN AndAlso Not localPlatform.IsDirty Then
                    'platforms are identical!
                    Logging.Instance.Log(syncGuid.ToString + "in sync", log4net.Core.Level.Debug, Nothing)
                    Continue For
                ElseIf localPlatform.USN = cloudPlatform.USN AndAlso localPlatform.IsDirty Then
                    'platform needs a cloud update
                    localPlatform.IsDirty = False
                    API = Await lCloud.UpdatePlatform(localPlatform)
                    If API.Result = EnumAPIResult.Error Then
                        localPlatform.IsDirty = True
                        Logging.Instance.Log(API.Message, log4net.Core.Level.Error, Nothing)
                        Me.AddRow(DataGridImg.Error, Me.ObjPlatform, API.Message)
                        failedAddPlatforms = failedAddPlatforms + 1
                        Continue For
                    Else
                        'Need to increment if successful.
                        localPlatform.USN = localPlatform.USN + 1
                        DataManager.Instance.UpdatePlatformCloudFields(localPlatform)
                        Logging.Instance.Log("Successfully added platform " + localPlatform.Name + " " + localPlatform.RemoteGuid.ToString, log4net.Core.Level.Debug, Nothing)
                    End If
                ElseIf cloudPlatform.USN > localPlatform.USN AndAlso Not localPlatform.IsDirty Then
                    'update local with cloud changes, local has no changes since last sync
                    localPlatform.UpdateFromCloud(cloudPlatform)
                ElseIf cloudPlatform.USN > localPlatform.USN AndAlso localPlatform.IsDirty Then
                    'conflict
                    conflicts.Add(New Tuple(Of Platform, Platform)(localPlatform, cloudPlatform))
                    Logging.Instance.Log("Conflict on platform " + localPlatform.Name + " " + localPlatform.RemoteGuid.ToString, log4net.Core.Level.Warn, Nothing)
                    Me.AddRow(DataGridImg.Warning, Me.ObjPlatform, "Conflict on platform " + localPlatform.Name + " " + localPlatform.RemoteGuid.ToString)
                Else
                    ' A local USN above the cloud USN lands here and the pair is left untouched.
                    Continue For
                End If
            Next
        End If

        Logging.Instance.Log("====== End Sync ======", log4net.Core.Level.Debug, Nothing)

        ' Reached after both the full and the incremental path; the early Exit Sub on a failed
        ' fetch skips this cleanup.
        Me.ProgressBar1.Value = 100
        Me.ProgressBar1.Visible = False
        Me.KWrapLblProgress.Visible = False

    End Sub

End Class
