Imports Westwind.Utilities.Configuration

''' <summary>
''' The program's settings, read from its .config at first use; Write saves them there.
''' </summary>
Public Class App

    ''' <summary>
    ''' Created on the class's first use; the shared constructor below fills it before any caller
    ''' can read it.
    ''' </summary>
    Public Shared ReadOnly Configuration As New ApplicationConfiguration()

    ''' <summary>
    ''' Runs once, before the first read of App.Configuration, so every caller sees the loaded
    ''' values and never the bare property defaults.
    ''' </summary>
    Shared Sub New()
        Configuration.Initialize()
    End Sub

End Class

''' <summary>
''' Each public property is one setting that the inherited Initialize and Write load and save by its
''' name, so renaming a property leaves the value stored under the old name unread.
''' </summary>
Public Class ApplicationConfiguration
    Inherits AppConfiguration

    Public Property VerboseLoggingEnabled As Boolean
    Public Property Printer_IP_Address As String
    Public Property BarcodeRepeaterEnabled As Boolean
    Public Property BarcodeRepeaterComPort As String
    Public Property Bounds As Rectangle
    Public Property WindowState As FormWindowState
    Public Property Previous_Time_Interval As DateTime
    Public Property InstalledResourceCode As String
    Public Property MachineID As String
    Public Property CoreEndPointName As String
    Public Property StationName As String

End Class
