Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GalriTec.Velvalin.UnitTreeViewer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property velvalin_NEW_logo_WHITE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("velvalin_NEW_logo_WHITE"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property renletro_72553f8f6f61367528f00422928013c0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("renletro_72553f8f6f61367528f00422928013c0"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RenleTroRFIDLogo255x133() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RenleTroRFIDLogo255x133"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
