Public Class FrmEnterPassword

    ''' <summary>
    ''' The text typed in the password box.
    ''' </summary>
    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property

End Class
