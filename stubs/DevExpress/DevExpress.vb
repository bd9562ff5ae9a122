' STAND-IN for the DevExpress WinForms controls (a commercial suite no registry here serves): the tab
' control, tab page and text editor the viewer's designers use, with the members they set, over plain
' Windows Forms controls.
Imports System.ComponentModel

Namespace Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseFont As Boolean
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property Font As Font
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    Public Class PageAppearance
        Public ReadOnly Property PageClient As New AppearanceObject
    End Class

    Public Class LookAndFeel
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

End Namespace

Namespace XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
    End Enum

End Namespace

Namespace XtraEditors.Repository

    Public Class RepositoryItemTextEdit
        Implements ISupportInitialize

        Private ReadOnly mOwner As Control
        Public ReadOnly Property Appearance As New Utils.AppearanceObject

        Public Sub New(ByVal owner As Control)
            mOwner = owner
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Appearance.Options.UseFont Then mOwner.Font = Appearance.Font
        End Sub

    End Class

End Namespace

Namespace XtraEditors

    ''' <summary>
    ''' This TextEdit derives from the plain TextBox, while the DevExpress TextEdit derives from the
    ''' suite's own BaseEdit.
    ''' </summary>
    Public Class TextEdit
        Inherits TextBox

        Public ReadOnly Property Properties As Repository.RepositoryItemTextEdit

        Public Sub New()
            _Properties = New Repository.RepositoryItemTextEdit(Me)
        End Sub

    End Class

End Namespace

Namespace XtraTab

    Public Class XtraTabPage
        Inherits Panel
    End Class

    Public Class XtraTabPageCollection
        Inherits List(Of XtraTabPage)

        Private ReadOnly mOwner As XtraTabControl

        Public Sub New(ByVal owner As XtraTabControl)
            mOwner = owner
        End Sub

        Public Shadows Sub AddRange(ByVal pages As XtraTabPage())
            MyBase.AddRange(pages)
            For Each page In pages
                page.Dock = DockStyle.Fill
                page.Visible = page Is mOwner.SelectedTabPage
                mOwner.Controls.Add(page)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Shows its selected page; the tab headers are not drawn.
    ''' </summary>
    Public Class XtraTabControl
        Inherits Panel
        Implements ISupportInitialize

        Private mSelectedTabPage As XtraTabPage
        Public ReadOnly Property TabPages As XtraTabPageCollection
        Public ReadOnly Property Appearance As New Utils.AppearanceObject
        Public ReadOnly Property AppearancePage As New Utils.PageAppearance
        Public ReadOnly Property LookAndFeel As New Utils.LookAndFeel
        ''' <summary>
        ''' BorderStyle, BorderStylePage, ShowTabHeader and LookAndFeel are only stored and nothing
        ''' here reads them, while DevExpress applies them when drawing the control.
        ''' </summary>
        Public Shadows Property BorderStyle As XtraEditors.Controls.BorderStyles
        Public Property BorderStylePage As XtraEditors.Controls.BorderStyles
        Public Property ShowTabHeader As Utils.DefaultBoolean

        Public Sub New()
            _TabPages = New XtraTabPageCollection(Me)
        End Sub

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return mSelectedTabPage
            End Get
            Set(value As XtraTabPage)
                mSelectedTabPage = value
                For Each page In TabPages
                    page.Visible = page Is value
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Appearance colours are copied once, here, so setting them after EndInit changes nothing,
        ''' unlike DevExpress, which applies appearance changes as they are made.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
            If AppearancePage.PageClient.Options.UseBackColor Then
                For Each page In TabPages
                    page.BackColor = AppearancePage.PageClient.BackColor
                Next
            End If
        End Sub

    End Class

End Namespace
