Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Utility

    Public NotInheritable Class Security

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The SHA-256 hash of the text's UTF-8 bytes, as lower-case hex.
        ''' </summary>
        Public Shared Function EncryptStringSHA256(ByVal text As String) As String
            Using sha As SHA256 = SHA256.Create()
                Return String.Concat(sha.ComputeHash(Encoding.UTF8.GetBytes(text)).Select(Function(b) b.ToString("x2")))
            End Using
        End Function

    End Class

    Public NotInheritable Class Misc

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Replaces each character that a file name can't hold with replacementChar.
        ''' </summary>
        Public Shared Function RemoveIllegalCharsInFileName(ByVal fileName As String, ByVal replacementChar As Char) As String
            For Each c In Path.GetInvalidFileNameChars()
                fileName = fileName.Replace(c, replacementChar)
            Next
            Return fileName
        End Function

    End Class

End Namespace
