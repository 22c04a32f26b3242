' Wraps a log4net logger behind a lazily created singleton that writes XML records to a
' size-rolled file in the logs folder. Whether logging is on is read from Options once, in the
' constructor; when it is off no logger is set up and every public method returns at once. Turning
' the option on afterwards therefore has no effect while this process keeps the same instance.
Imports System.IO
Imports log4net
Imports log4net.Appender
Imports log4net.Config
Imports log4net.Core
Imports log4net.Layout

Public Class Logging
    Private Shared _instance As Logging = Nothing
    ''' <summary>
    ''' Guards the check-and-create in Instance so two threads cannot both build a Logging and
    ''' configure log4net twice.
    ''' </summary>
    Private Shared ReadOnly mylock As New Object()
    Private ReadOnly mlog As ILog
    Private ReadOnly mIsLogActivatedByUser As Boolean

    Private Sub New()
        mIsLogActivatedByUser = Options.Instance.Logging
        If Not mIsLogActivatedByUser Then
            ' Leaves mlog as Nothing; the early returns in ChangeThreshold and Log keep it from
            ' ever being dereferenced.
            Return
        End If
        mlog = LogManager.GetLogger(StaticInfos.PRODUCT_NAME)
        Dim appender = New RollingFileAppender()
        appender.Layout = New XmlLayout(False)
        appender.File = PublicFcts.GetLogsFolder() + "CollectionXT_log.xml"
        appender.AppendToFile = True
        ' Once the file reaches 3MB it is rolled, keeping up to five older files beside the
        ' current one, so at most six files of about 3MB each.
        appender.RollingStyle = RollingFileAppender.RollingMode.Size
        appender.MaximumFileSize = "3MB"
        appender.MaxSizeRollBackups = 5
        appender.StaticLogFileName = True
        ' The appender accepts everything; filtering happens at the repository threshold set
        ' below, which ChangeThreshold can move at run time.
        appender.Threshold = Level.All
        appender.ActivateOptions()
        BasicConfigurator.Configure(appender)
        ' And we set the level threshold
        ' Of all the appenders
        mlog.Logger.Repository.Threshold = Options.Instance.LoggingLevelThreshold
    End Sub

    Public Shared ReadOnly Property Instance() As Logging
        Get
            SyncLock mylock
                If _instance Is Nothing Then
                    _instance = New Logging()
                End If
            End SyncLock
            Return _instance
        End Get
    End Property

    Public Sub ChangeThreshold(newLevel As Level)
        If Not mIsLogActivatedByUser Then
            Return
        End If
        mlog.Logger.Repository.Threshold = newLevel
    End Sub

    ''' <summary>
    ''' Only the five levels listed are written; any other Level, such as Level.All, matches no case
    ''' and is dropped. Each branch also checks the logger's enabled flag, so messages below the
    ''' repository threshold are skipped.
    ''' </summary>
    Public Sub Log(msg As String, level As Level, Optional ex As Exception = Nothing)
        If Not mIsLogActivatedByUser Then
            Return
        End If
        Select Case level
            Case Level.Debug
                If mlog.IsDebugEnabled Then
                    mlog.Debug(msg, ex)
                End If
            Case Level.Info
                If mlog.IsInfoEnabled Then
                    mlog.Info(msg, ex)
                End If
            Case Level.Warn
                If mlog.IsWarnEnabled Then
                    mlog.Warn(msg, ex)
                End If
            Case Level.[Error]
                If mlog.IsErrorEnabled Then
                    mlog.[Error](msg, ex)
                End If
            Case Level.Fatal
                If mlog.IsFatalEnabled Then
                    mlog.Fatal(msg, ex)
                End If
        End Select
    End Sub
End Class
