Imports System.IO

Namespace Logger

    ''' <summary>
    ''' How much is logged: each level takes in the ones above it.
    ''' </summary>
    Public Enum LogLevel
        Minimal = 0
        Normal
        Info
        Verbose
        Dev
    End Enum

    ''' <summary>
    ''' The application's loggers. A message goes to every logger added whose level takes it in.
    ''' </summary>
    Public NotInheritable Class AppLogger

        Private Shared ReadOnly mLoggers As New List(Of FileLogger)

        Private Sub New()
        End Sub

        Public Shared Sub Add(ByVal logger As FileLogger)
            SyncLock mLoggers
                mLoggers.Add(logger)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Removes the logger added with the same level as the one given.
        ''' </summary>
        Public Shared Sub Remove(ByVal logger As FileLogger)
            SyncLock mLoggers
                mLoggers.Remove(logger)
            End SyncLock
        End Sub

        Public Shared Sub LogMsg(ByVal level As LogLevel, ByVal format As String, ByVal ParamArray args As Object())
            Dim message As String = String.Format(format, args)
            SyncLock mLoggers
                For Each target In mLoggers
                    target.Log(level, message)
                Next
            End SyncLock
        End Sub

    End Class

    ''' <summary>
    ''' Writes the messages at or under its level to the day's log file, named after the program, in
    ''' the working folder. Two file loggers are equal when their levels are.
    ''' </summary>
    Public Class FileLogger

        Public ReadOnly Level As LogLevel

        Public Sub New(ByVal level As LogLevel)
            Me.Level = level
        End Sub

        Public ReadOnly Property FilePath As String
            Get
                Dim program = If(Reflection.Assembly.GetEntryAssembly(), Reflection.Assembly.GetExecutingAssembly())
                Return program.GetName().Name & "_" & DateTime.Now.ToString("yyyyMMdd") & ".log"
            End Get
        End Property

        Public Sub Log(ByVal level As LogLevel, ByVal message As String)
            If level > Me.Level Then Return
            File.AppendAllText(FilePath, String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] {2}{3}", DateTime.Now, level, message, Environment.NewLine))
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other = TryCast(obj, FileLogger)
            Return other IsNot Nothing AndAlso other.Level = Level
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Level.GetHashCode()
        End Function

    End Class

End Namespace
