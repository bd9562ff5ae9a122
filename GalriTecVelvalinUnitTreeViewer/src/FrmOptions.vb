Imports System.Net.NetworkInformation
Imports RenleTro
Imports RenleTro.Logger
Imports RenleTro.Utility
Imports RenleTro.Windows.Forms

Public Class FrmOptions

#Region "Declarations"

	Private mSelectedTab As TabPage = Nothing
	Private ReadOnly ViewOnly As Boolean = False
	Private ReadOnly mTabButton As New OnScreenKeyboardButton
	Private MValidator As Windows.Forms.FormValidator

#End Region

	Public Sub New(ViewOnly As Boolean)
		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.ViewOnly = ViewOnly

	End Sub

	''' <summary>
	''' This is the Load Event.  
	''' </summary>
	''' <param name="e"></param>
	Protected Overrides Sub OnLoad(e As EventArgs)
		MyBase.OnLoad(e)

		lblVersion.Text = "© 2021 Example Systems" + vbCrLf +
			My.Application.Info.Version.ToString()

		For Each TabPage As TabPage In tbcPanels.TabPages
			' A view-only form disables every page, but OK still saves.
			TabPage.Enabled = (Not Me.ViewOnly)
		Next

		' The reset lets the first SelectTab run. SetOptionButtonColor selects General, so the
		' SelectTab call after it does nothing.
		mSelectedTab = Nothing

		SetOptionButtonColor(btnGeneral)
		SelectTab(btnGeneral)

		'Configure the Form validator
		MValidator = New FormValidator()
		AddHandler MValidator.MovingFocusToControl, AddressOf MValidator_MovingFocusToControl
		'Add any custom fields
		LoadConfiguration()
	End Sub

	Private Sub LoadConfiguration()

		' Setting Checked raises CheckedChanged when the value differs from the unchecked default,
		' so opening the form already swaps the file loggers.
		Me.cbEnableVerboseLogging.Checked = App.Configuration.VerboseLoggingEnabled

		'Labeler printer setup
		MValidator.AddCustomRegEx(txtPrinterIPAddress, App.Configuration.Printer_IP_Address, "Please enter the IP address of the Label printer", False)

		lblMachineID.Text = App.Configuration.MachineID

	End Sub
	''' <summary>
	''' This is the click event table for the OK Button.  
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		If ValidateForm() Then
			'Save the configuration
			SaveValues()
			'if the validate pass
			DialogResult = DialogResult.OK
		End If
	End Sub
	''' <summary>
	''' This is the Click Event for the Cancel Button  
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		DialogResult = DialogResult.Cancel
	End Sub
	''' <summary>
	''' General Button Click event handle
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Private Sub GeneralButtons_Click(sender As Object, e As EventArgs) Handles btnSecurity.Click, btnGeneral.Click
		Dim SenderButton As System.Windows.Forms.Button = TryCast(sender, Button)

		SetOptionButtonColor(SenderButton)

	End Sub

	Private Sub btnSetNewPassword_Click(sender As Object, e As EventArgs) Handles btnSetNewPassword.Click
		' Only the SHA-256 hash is kept, so the typed password is hashed before it is compared.
		If Utility.Security.EncryptStringSHA256(txtCurrentPassword.Text) = App.Configuration.InstalledResourceCode Then
			If (txtNewPassword1.Text = txtNewPassword2.Text) Then
				' The new hash is written at once and does not depend on OK or Cancel.
				App.Configuration.InstalledResourceCode = Utility.Security.EncryptStringSHA256(txtNewPassword1.Text)
				App.Configuration.Write()
				txtCurrentPassword.Text = Nothing
				txtNewPassword1.Text = Nothing
				txtNewPassword2.Text = Nothing
			Else
				Windows.Forms.BigMessageBox.Show("The two NEW passwords do not match.  Please enter them again.", "Security", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, RightToLeft.No)
			End If
		Else
			Windows.Forms.BigMessageBox.Show("The current password is incorrect.", "Security", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, RightToLeft.No)

		End If
	End Sub

	''' <summary>
	''' If the control's parent is not a TabPage, for example a GroupBox, TryCast gives Nothing and
	''' no page is selected.
	''' </summary>
	Public Sub MValidator_MovingFocusToControl(Ctrl As Control)

		'Sidebar.  Since the tab pages are using a flat scroll bar, we need to select the tab page
		'linked to the button.
		SelectTab(TryCast(Ctrl.Parent, TabPage))
	End Sub

	Private Sub SelectTab(pButton As System.Windows.Forms.Button)

		If Not pButton Is Nothing Then
			'Find the tab page
			Dim tbp As TabPage = TryCast(FindControl(tbcPanels, "tab" + pButton.Name.Substring(3)), TabPage)

			SelectTab(tbp, pButton)

		End If

	End Sub

	Private Sub SelectTab(pTabPage As TabPage, Optional ByVal pButton As Button = Nothing)

		If Not pTabPage Is Nothing Then

			'Only handle if the tag page is not selected yet
			If Not Object.Equals(pTabPage, mSelectedTab) Then
				'Select the tab
				tbcPanels.SelectedTab = pTabPage
				mSelectedTab = pTabPage

				If pButton Is Nothing Then
					pButton = FindButton(tlpMenu, GetTabKey(pTabPage))
				End If

				If Not pButton Is Nothing Then
					lblOptionName.Text = pButton.Text + " Options"
				Else
					lblOptionName.Text = "Options"
				End If
			End If

		End If

	End Sub

	''' <summary>
	''' The logger swap happens as soon as the box is toggled, not on OK. Cancel leaves the new
	''' logger in place, but the setting is not saved. Image 0 is "toggle-on" and image 1 is
	''' "toggle-off".
	''' </summary>
	Private Sub chkVerboseLogging_CheckedChanged(sender As Object, e As EventArgs) Handles cbEnableVerboseLogging.CheckedChanged
		If cbEnableVerboseLogging.Checked Then
			cbEnableVerboseLogging.ImageIndex = 0

			Logger.AppLogger.Add(New FileLogger(LogLevel.Verbose))
			Logger.AppLogger.Remove(New FileLogger(LogLevel.Info))
		Else
			cbEnableVerboseLogging.ImageIndex = 1
			Logger.AppLogger.Add(New FileLogger(LogLevel.Info))
			Logger.AppLogger.Remove(New FileLogger(LogLevel.Verbose))

		End If
	End Sub

	Private Function ValidateForm() As Boolean

		Return True

	End Function
	''' <summary>
	''' Save the View Control Values
	''' </summary>
	Private Sub SaveValues()

		'General View Control
		App.Configuration.VerboseLoggingEnabled = cbEnableVerboseLogging.Checked

		'Labeler printer setup
		App.Configuration.Printer_IP_Address = txtPrinterIPAddress.Text
		App.Configuration.MachineID = lblMachineID.Text

		'Serialize the Value
		App.Configuration.Write()

	End Sub

	Private Function FindButton(pPanel As TableLayoutPanel, pControlName As String) As Button
		If pPanel Is Nothing Then
			Return Nothing
		Else
			Return TryCast(FindControl(pPanel, pControlName), Button)
		End If
	End Function

	Private Function FindControl(pControl As System.Windows.Forms.Control, pControlName As String) As System.Windows.Forms.Control
		Dim ReturnCtrl As System.Windows.Forms.Control

		'Search current level
		For Each iControl As System.Windows.Forms.Control In pControl.Controls
			' The current level is searched first, then each child in depth-first order. The first
			' control with a matching name wins.
			If iControl.Name = pControlName Then
				Return iControl
			End If
		Next

		For Each iControl As System.Windows.Forms.Control In pControl.Controls
			ReturnCtrl = FindControl(iControl, pControlName)
			If ReturnCtrl IsNot Nothing Then
				Return ReturnCtrl
			End If
		Next

		Return Nothing

	End Function

	Private Function GetTabKey(TabPage As TabPage) As String
		' This is the reverse mapping, so tabSecurity gives btnSecurity. Button and page names
		' must stay paired.
		Return "btn" + TabPage.Name.Substring(3)
	End Function

	Private Sub SetOptionButtonColor(pButton As Button)
		Dim lControl As Control

		For Each lControl In tlpMenu.Controls
			' Every control in tlpMenu must be a Button, or this cast throws.
			CType(lControl, Button).BackColor = SystemColors.Control
		Next

		If Not pButton Is Nothing Then
			pButton.BackColor = Color.LightGreen

			SelectTab(pButton)
		End If

	End Sub

	Private Sub btnPrinterPing_Click(sender As Object, e As EventArgs) Handles btnPrinterPing.Click
		' Send blocks the UI thread for up to 5000 ms. PingDevice catches every exception, so the
		' button is always re-enabled.
		btnPrinterPing.Enabled = False

		PingDevice(txtPrinterIPAddress.Text)

		btnPrinterPing.Enabled = True

	End Sub

	Private Sub PingDevice(pIPAddress As String)
		Try
			Dim reply As PingReply
			' Send a ping to the IP address specified in the TextBox,
			' wait no more than 5 seconds for a reply.
			Using pingSender As New Ping()
				reply = pingSender.Send(pIPAddress.Trim(), 5000)
			End Using

			If reply.Status = IPStatus.Success Then
				BigMessageBox.Show("Ping succeeded.", "Ping Device", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, RightToLeft.No)
			Else
				BigMessageBox.Show("Ping Result: " + reply.Status.ToString(), "Ping Device", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, RightToLeft.No)
			End If
		Catch ex As Exception
			' A blank or malformed address makes Send throw, and its message is shown here.
			BigMessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, RightToLeft.No)
		End Try
	End Sub
	Private Sub FrmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

	End Sub
End Class
