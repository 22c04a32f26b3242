' Forwards Newtonsoft.Json trace output into the application's Logging singleton, translating each
' trace level into a log4net level.
Option Strict On
Option Explicit On

Imports Newtonsoft.Json.Serialization
Imports System.Diagnostics
Imports log4net.Core
Public Class JsonTracer
    Implements ITraceWriter


    Public Sub Trace(ByVal level As TraceLevel, ByVal message As String, ByVal ex As Exception) Implements ITraceWriter.Trace
        Logging.Instance.Log(message, GetLogLevel(level), ex)
    End Sub

    Public ReadOnly Property LevelFilter As TraceLevel Implements ITraceWriter.LevelFilter
        Get
            ' Verbose lets Json.NET pass every message, including verbose ones, so all filtering
            ' is left to the logger.
            Return TraceLevel.Verbose
        End Get
    End Property

    Private Function GetLogLevel(ByVal level As TraceLevel) As Level
        Select Case level
            Case TraceLevel.Error
                Return log4net.Core.Level.Error
            Case TraceLevel.Warning
                Return log4net.Core.Level.Warn
            Case TraceLevel.Info
                Return log4net.Core.Level.Info
            ' Verbose and any other unmatched level become Debug.
            Case Else
                Return log4net.Core.Level.Debug
        End Select
    End Function
End Class
