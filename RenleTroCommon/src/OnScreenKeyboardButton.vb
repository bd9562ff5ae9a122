''' <summary>
''' A button that focuses its FocusControl and opens the on-screen keyboard: osk.exe on Windows,
''' xvkbd elsewhere.
''' </summary>
Public Class OnScreenKeyboardButton
    Inherits Button

    Public Property FocusControl As Control

    Public Sub New()
        Text = "KB"
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        If FocusControl IsNot Nothing Then FocusControl.Focus()
        Process.Start(If(Environment.OSVersion.Platform = PlatformID.Win32NT, "osk.exe", "xvkbd"))
    End Sub

End Class
