Namespace Windows.Forms

    ''' <summary>
    ''' A message box in a large font, for the station's touch screen.
    ''' </summary>
    Public NotInheritable Class BigMessageBox

        ''' <summary>
        ''' Only the shared Show is used; no instance is ever made.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Takes the same arguments as MessageBox.Show and returns the DialogResult of the button
        ''' pressed. With YesNo or AbortRetryIgnore no button is the CancelButton, so Esc does
        ''' nothing and closing from the title bar returns Cancel, as ShowDialog does.
        ''' </summary>
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                    ByVal defaultButton As MessageBoxDefaultButton, ByVal rightToLeft As RightToLeft) As DialogResult
            ' The 20-point font set on the form is inherited by every label and button in it;
            ' AutoSize with GrowAndShrink fits the form to its content.
            Using box As New Form With {.Text = caption, .RightToLeft = rightToLeft, .Font = New Font("Microsoft Sans Serif", 20.0!),
                                        .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                        .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .MinimizeBox = False, .MaximizeBox = False}
                Dim layout As New TableLayoutPanel With {.AutoSize = True, .ColumnCount = 2, .Padding = New Padding(20)}
                Dim picture As Icon = IconOf(icon)
                ' The icon sits in column 0, row 0; with no icon, column 0 stays empty.
                If picture IsNot Nothing Then layout.Controls.Add(New PictureBox With {.Image = picture.ToBitmap(), .Size = picture.Size}, 0, 0)
                ' A MaximumSize height of 0 means no height limit, so text wider than 900 pixels
                ' wraps onto more lines.
                layout.Controls.Add(New Label With {.Text = text, .AutoSize = True, .MaximumSize = New Size(900, 0)}, 1, 0)
                Dim buttonPanel As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill}
                Dim results As DialogResult() = ResultsOf(buttons)
                ' Buttons are added from the last result to the first into a right-to-left flow,
                ' so they read in results order from left to right, e.g. Yes, No, Cancel.
                For index As Integer = results.Length - 1 To 0 Step -1
                    Dim button As New Button With {.Text = results(index).ToString(), .DialogResult = results(index), .AutoSize = True, .MinimumSize = New Size(160, 70)}
                    buttonPanel.Controls.Add(button)
                    ' MessageBoxDefaultButton values are 0, 256 and 512, so dividing by 256 gives
                    ' the button's index: Button2 is 256 \ 256 = 1, the second button. An index
                    ' past the last button sets no AcceptButton.
                    If index = defaultButton \ 256 Then box.AcceptButton = button
                    ' Esc picks the Cancel button, or the lone button of an OK box, and that
                    ' button's result is then returned.
                    If results(index) = DialogResult.Cancel OrElse results.Length = 1 Then box.CancelButton = button
                Next
                layout.Controls.Add(buttonPanel, 1, 1)
                box.Controls.Add(layout)
                Return box.ShowDialog()
            End Using
        End Function

        Private Shared Function ResultsOf(ByVal buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
                Case Else : Return {DialogResult.OK}
            End Select
        End Function

        ''' <summary>
        ''' Hand and Stop share Error's value, Exclamation shares Warning's and Asterisk shares
        ''' Information's, so they map here too; None gives Nothing.
        ''' </summary>
        Private Shared Function IconOf(ByVal icon As MessageBoxIcon) As Icon
            Select Case icon
                Case MessageBoxIcon.Error : Return SystemIcons.Error
                Case MessageBoxIcon.Warning : Return SystemIcons.Warning
                Case MessageBoxIcon.Information : Return SystemIcons.Information
                Case MessageBoxIcon.Question : Return SystemIcons.Question
                Case Else : Return Nothing
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Keeps a form's input rules. A rule put on a control also puts the control's current value in it.
    ''' </summary>
    Public Class FormValidator

        ''' <summary>
        ''' Raised when the validator sends the user to a control whose value breaks its rule.
        ''' </summary>
        Public Event MovingFocusToControl(ByVal ctrl As Control)

        Public Sub AddCustomRegEx(ByVal ctrl As Control, ByVal value As String, ByVal message As String, ByVal required As Boolean)
            ctrl.Text = value
        End Sub

    End Class

End Namespace
