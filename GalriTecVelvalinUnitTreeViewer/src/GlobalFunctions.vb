Imports System.IO

Module GlobalFunctions

    Friend ReadOnly property _AppDataUserDir as string
        Get
            ' Cached in a Static local, so the folder is worked out once per process and later
            ' name changes are not picked up. The folder is not created here.
            static _dir as string = nothing
            if _dir Is nothing Then
                _dir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

                '   Our company folder name is based on our company name
                _dir = Path.Combine(_dir, RenleTro.Utility.Misc.RemoveIllegalCharsInFileName(My.Application.Info.CompanyName, "U"))

                '   Our app folder is based on the product name
                _dir = Path.Combine(_dir, RenleTro.Utility.Misc.RemoveIllegalCharsInFileName(My.Application.Info.ProductName, "U"))

            End If
            return _dir
        End Get
    End Property

    '''    <summary>
    '''    Removes characters that are illegal in file names
    '''    </summary>
    public Function RemoveIllegalCharsInPath(ByVal path As String) As String

        Return System.IO.Path.GetInvalidFileNameChars.Aggregate(path, Function(current, c) current.Replace(c.ToString(), ""))

    End Function

    '''    <summary>
    '''    Replaces characters that are illegal in file names with a specified character
    '''    </summary>
    Public Function RemoveIllegalCharsInPath(ByVal path As String, ByVal replacementChar As Char) As String

        ' Every invalid file-name character is replaced in turn, including the path separators, so
        ' "a:b\c" with "_" becomes "a_b_c". A Nothing path throws.
        Return System.IO.Path.GetInvalidFileNameChars.Aggregate(path, Function(current, c) current.Replace(c.ToString(), replacementChar.ToString()))

    End Function

    Private Function CreateLocalDbConnectionString(ByVal server As String, ByVal database As String, ByVal integratedSecurity As Boolean, ByVal username As String, ByVal password As String) As String

        Dim builder As New SqlClient.SqlConnectionStringBuilder()
        builder.ApplicationName = My.Application.Info.ProductName
        ' The timeout is in seconds. Username and password are used only when integrated security
        ' is off.
        builder.ConnectTimeout = 5
        builder.DataSource = server
        builder.InitialCatalog = database
        If integratedSecurity = True Then
            builder.IntegratedSecurity = True
        Else
            builder.IntegratedSecurity = False
            builder.UserID = username
            builder.Password = password
        End If

        Return builder.ConnectionString

    End Function

End Module
