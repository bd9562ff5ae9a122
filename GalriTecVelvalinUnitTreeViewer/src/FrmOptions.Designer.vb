<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOptions))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblSQLConnectionString = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkEnableEmailNotifications = New System.Windows.Forms.CheckBox()
        Me.lblSMTPServerName = New System.Windows.Forms.Label()
        Me.txtSMTPServerName = New System.Windows.Forms.TextBox()
        Me.lblFromAdrs = New System.Windows.Forms.Label()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.txtFromAddress = New System.Windows.Forms.TextBox()
        Me.lblToAddress = New System.Windows.Forms.Label()
        Me.lblOptionName = New System.Windows.Forms.Label()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblMachineID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnPrinterPing = New System.Windows.Forms.Button()
        Me.txtPrinterIPAddress = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ofdItemNumbers = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtToAddress = New System.Windows.Forms.TextBox()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.btnSendTestEmail = New System.Windows.Forms.Button()
        Me.txtSQLConnectionString = New System.Windows.Forms.TextBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.btnSQLTest = New System.Windows.Forms.Button()
        Me.tabSecurity = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnSetNewPassword = New System.Windows.Forms.Button()
        Me.txtNewPassword2 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNewPassword1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCurrentPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tlpMenu = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSecurity = New System.Windows.Forms.Button()
        Me.btnGeneral = New System.Windows.Forms.Button()
        Me.tbcPanels = New System.Windows.Forms.TabControl()
        Me.tabDatabase = New System.Windows.Forms.TabPage()
        Me.tabEmailNotification = New System.Windows.Forms.TabPage()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.oskbOptions = New RenleTro.OnScreenKeyboardButton()
        Me.cbEnableVerboseLogging = New System.Windows.Forms.CheckBox()
        Me.tabGeneral.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tlpMenu.SuspendLayout()
        Me.tbcPanels.SuspendLayout()
        Me.tabDatabase.SuspendLayout()
        Me.tabEmailNotification.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(731, 528)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(132, 50)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblSQLConnectionString
        '
        Me.lblSQLConnectionString.AutoSize = True
        Me.lblSQLConnectionString.Location = New System.Drawing.Point(16, 34)
        Me.lblSQLConnectionString.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSQLConnectionString.Name = "lblSQLConnectionString"
        Me.lblSQLConnectionString.Size = New System.Drawing.Size(253, 17)
        Me.lblSQLConnectionString.TabIndex = 0
        Me.lblSQLConnectionString.Text = "SQL Server Connection String:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(892, 528)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(132, 50)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkEnableEmailNotifications
        '
        Me.chkEnableEmailNotifications.AutoSize = True
        Me.chkEnableEmailNotifications.Location = New System.Drawing.Point(16, 22)
        Me.chkEnableEmailNotifications.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkEnableEmailNotifications.Name = "chkEnableEmailNotifications"
        Me.chkEnableEmailNotifications.Size = New System.Drawing.Size(198, 21)
        Me.chkEnableEmailNotifications.TabIndex = 0
        Me.chkEnableEmailNotifications.Text = "Enable Email Notifications"
        Me.chkEnableEmailNotifications.UseVisualStyleBackColor = True
        '
        'lblSMTPServerName
        '
        Me.lblSMTPServerName.AutoSize = True
        Me.lblSMTPServerName.Location = New System.Drawing.Point(37, 55)
        Me.lblSMTPServerName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSMTPServerName.Name = "lblSMTPServerName"
        Me.lblSMTPServerName.Size = New System.Drawing.Size(133, 17)
        Me.lblSMTPServerName.TabIndex = 1
        Me.lblSMTPServerName.Text = "SMTP Server Name:"
        '
        'txtSMTPServerName
        '
        Me.txtSMTPServerName.Location = New System.Drawing.Point(41, 78)
        Me.txtSMTPServerName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSMTPServerName.Name = "txtSMTPServerName"
        Me.txtSMTPServerName.Size = New System.Drawing.Size(420, 22)
        Me.txtSMTPServerName.TabIndex = 2
        '
        'lblFromAdrs
        '
        Me.lblFromAdrs.AutoSize = True
        Me.lblFromAdrs.Location = New System.Drawing.Point(37, 110)
        Me.lblFromAdrs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFromAdrs.Name = "lblFromAdrs"
        Me.lblFromAdrs.Size = New System.Drawing.Size(100, 17)
        Me.lblFromAdrs.TabIndex = 3
        Me.lblFromAdrs.Text = "From Address:"
        '
        'lblSeparator
        '
        Me.lblSeparator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator.Location = New System.Drawing.Point(268, 508)
        Me.lblSeparator.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(756, 2)
        Me.lblSeparator.TabIndex = 15
        '
        'txtFromAddress
        '
        Me.txtFromAddress.Location = New System.Drawing.Point(41, 132)
        Me.txtFromAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFromAddress.Name = "txtFromAddress"
        Me.txtFromAddress.Size = New System.Drawing.Size(420, 22)
        Me.txtFromAddress.TabIndex = 4
        '
        'lblToAddress
        '
        Me.lblToAddress.AutoSize = True
        Me.lblToAddress.Location = New System.Drawing.Point(37, 164)
        Me.lblToAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblToAddress.Name = "lblToAddress"
        Me.lblToAddress.Size = New System.Drawing.Size(85, 17)
        Me.lblToAddress.TabIndex = 5
        Me.lblToAddress.Text = "To Address:"
        '
        'lblOptionName
        '
        Me.lblOptionName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOptionName.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.lblOptionName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptionName.Location = New System.Drawing.Point(268, 15)
        Me.lblOptionName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblOptionName.Name = "lblOptionName"
        Me.lblOptionName.Size = New System.Drawing.Size(757, 30)
        Me.lblOptionName.TabIndex = 13
        Me.lblOptionName.Text = "Options"
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblMachineID)
        Me.tabGeneral.Controls.Add(Me.Label3)
        Me.tabGeneral.Controls.Add(Me.btnPrinterPing)
        Me.tabGeneral.Controls.Add(Me.txtPrinterIPAddress)
        Me.tabGeneral.Controls.Add(Me.Label1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 5)
        Me.tabGeneral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabGeneral.Size = New System.Drawing.Size(1185, 699)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'lblMachineID
        '
        Me.lblMachineID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMachineID.Location = New System.Drawing.Point(336, 82)
        Me.lblMachineID.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblMachineID.Name = "lblMachineID"
        Me.lblMachineID.Size = New System.Drawing.Size(241, 34)
        Me.lblMachineID.TabIndex = 94
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(60, 86)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(251, 33)
        Me.Label3.TabIndex = 93
        Me.Label3.Text = "Machine ID:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnPrinterPing
        '
        Me.btnPrinterPing.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrinterPing.Location = New System.Drawing.Point(595, 23)
        Me.btnPrinterPing.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPrinterPing.Name = "btnPrinterPing"
        Me.btnPrinterPing.Size = New System.Drawing.Size(103, 37)
        Me.btnPrinterPing.TabIndex = 58
        Me.btnPrinterPing.Text = "Ping"
        Me.btnPrinterPing.UseVisualStyleBackColor = True
        '
        'txtPrinterIPAddress
        '
        Me.txtPrinterIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrinterIPAddress.Location = New System.Drawing.Point(337, 25)
        Me.txtPrinterIPAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPrinterIPAddress.Name = "txtPrinterIPAddress"
        Me.txtPrinterIPAddress.Size = New System.Drawing.Size(241, 34)
        Me.txtPrinterIPAddress.TabIndex = 54
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(292, 38)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Label Printer IP Address:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ofdItemNumbers
        '
        Me.ofdItemNumbers.DefaultExt = "txt"
        Me.ofdItemNumbers.FileName = "ItemNumbers.txt"
        Me.ofdItemNumbers.Filter = "Text Files (*.txt)|*.txt|All Files|*.*"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "toggle-on.png")
        Me.ImageList1.Images.SetKeyName(1, "toggle-off.png")
        '
        'txtToAddress
        '
        Me.txtToAddress.Location = New System.Drawing.Point(41, 186)
        Me.txtToAddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtToAddress.Name = "txtToAddress"
        Me.txtToAddress.Size = New System.Drawing.Size(420, 22)
        Me.txtToAddress.TabIndex = 6
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(41, 240)
        Me.txtSubject.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(420, 22)
        Me.txtSubject.TabIndex = 8
        '
        'btnSendTestEmail
        '
        Me.btnSendTestEmail.Location = New System.Drawing.Point(41, 283)
        Me.btnSendTestEmail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSendTestEmail.Name = "btnSendTestEmail"
        Me.btnSendTestEmail.Size = New System.Drawing.Size(143, 28)
        Me.btnSendTestEmail.TabIndex = 9
        Me.btnSendTestEmail.Text = "Send Test Email"
        Me.btnSendTestEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendTestEmail.UseVisualStyleBackColor = True
        '
        'txtSQLConnectionString
        '
        Me.txtSQLConnectionString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSQLConnectionString.Location = New System.Drawing.Point(20, 58)
        Me.txtSQLConnectionString.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSQLConnectionString.Name = "txtSQLConnectionString"
        Me.txtSQLConnectionString.Size = New System.Drawing.Size(687, 22)
        Me.txtSQLConnectionString.TabIndex = 0
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(37, 218)
        Me.lblSubject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(59, 17)
        Me.lblSubject.TabIndex = 7
        Me.lblSubject.Text = "Subject:"
        '
        'btnSQLTest
        '
        Me.btnSQLTest.Location = New System.Drawing.Point(20, 90)
        Me.btnSQLTest.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSQLTest.Name = "btnSQLTest"
        Me.btnSQLTest.Size = New System.Drawing.Size(197, 28)
        Me.btnSQLTest.TabIndex = 1
        Me.btnSQLTest.Text = "Test Connection"
        Me.btnSQLTest.UseVisualStyleBackColor = True
        '
        'tabSecurity
        '
        Me.tabSecurity.Controls.Add(Me.GroupBox4)
        Me.tabSecurity.Controls.Add(Me.GroupBox3)
        Me.tabSecurity.Location = New System.Drawing.Point(4, 5)
        Me.tabSecurity.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabSecurity.Size = New System.Drawing.Size(1185, 699)
        Me.tabSecurity.TabIndex = 1
        Me.tabSecurity.Text = "Passwords"
        Me.tabSecurity.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.btnSetNewPassword)
        Me.GroupBox4.Controls.Add(Me.txtNewPassword2)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtNewPassword1)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.txtCurrentPassword)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(615, 213)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Change Password"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(111, 34)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(174, 25)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Current Password:"
        '
        'btnSetNewPassword
        '
        Me.btnSetNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetNewPassword.Location = New System.Drawing.Point(304, 159)
        Me.btnSetNewPassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSetNewPassword.Name = "btnSetNewPassword"
        Me.btnSetNewPassword.Size = New System.Drawing.Size(261, 46)
        Me.btnSetNewPassword.TabIndex = 0
        Me.btnSetNewPassword.Text = "Set New Password"
        Me.btnSetNewPassword.UseVisualStyleBackColor = True
        '
        'txtNewPassword2
        '
        Me.txtNewPassword2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewPassword2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword2.Location = New System.Drawing.Point(304, 114)
        Me.txtNewPassword2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNewPassword2.Name = "txtNewPassword2"
        Me.txtNewPassword2.PasswordChar = "●"c
        Me.txtNewPassword2.Size = New System.Drawing.Size(289, 35)
        Me.txtNewPassword2.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(51, 121)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(228, 25)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Re-enter New Password:"
        '
        'txtNewPassword1
        '
        Me.txtNewPassword1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewPassword1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword1.Location = New System.Drawing.Point(304, 70)
        Me.txtNewPassword1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNewPassword1.Name = "txtNewPassword1"
        Me.txtNewPassword1.PasswordChar = "●"c
        Me.txtNewPassword1.Size = New System.Drawing.Size(289, 35)
        Me.txtNewPassword1.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(140, 76)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 25)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "New Password:"
        '
        'txtCurrentPassword
        '
        Me.txtCurrentPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCurrentPassword.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentPassword.Location = New System.Drawing.Point(304, 28)
        Me.txtCurrentPassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCurrentPassword.Name = "txtCurrentPassword"
        Me.txtCurrentPassword.PasswordChar = "●"c
        Me.txtCurrentPassword.Size = New System.Drawing.Size(289, 35)
        Me.txtCurrentPassword.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 222)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(615, 219)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Administrator Password"
        Me.GroupBox3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(300, 34)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.PasswordChar = "●"c
        Me.TextBox1.Size = New System.Drawing.Size(289, 35)
        Me.TextBox1.TabIndex = 0
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(300, 76)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.PasswordChar = "●"c
        Me.TextBox2.Size = New System.Drawing.Size(289, 35)
        Me.TextBox2.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(107, 41)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(174, 25)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Current Password:"
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(300, 121)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.PasswordChar = "●"c
        Me.TextBox3.Size = New System.Drawing.Size(289, 35)
        Me.TextBox3.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(47, 127)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(228, 25)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Re-enter New Password:"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(300, 165)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(261, 46)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Set New Password"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(136, 82)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 25)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "New Password:"
        '
        'tlpMenu
        '
        Me.tlpMenu.ColumnCount = 1
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMenu.Controls.Add(Me.btnSecurity, 0, 1)
        Me.tlpMenu.Controls.Add(Me.btnGeneral, 0, 0)
        Me.tlpMenu.Location = New System.Drawing.Point(9, 15)
        Me.tlpMenu.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tlpMenu.Name = "tlpMenu"
        Me.tlpMenu.RowCount = 6
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.87765!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.87763!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.87764!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.4557!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.45569!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.45569!))
        Me.tlpMenu.Size = New System.Drawing.Size(251, 369)
        Me.tlpMenu.TabIndex = 11
        '
        'btnSecurity
        '
        Me.btnSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSecurity.Location = New System.Drawing.Point(4, 66)
        Me.btnSecurity.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSecurity.Name = "btnSecurity"
        Me.btnSecurity.Size = New System.Drawing.Size(243, 54)
        Me.btnSecurity.TabIndex = 1
        Me.btnSecurity.Text = "Security"
        Me.btnSecurity.UseVisualStyleBackColor = True
        '
        'btnGeneral
        '
        Me.btnGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGeneral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeneral.Location = New System.Drawing.Point(4, 4)
        Me.btnGeneral.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnGeneral.Name = "btnGeneral"
        Me.btnGeneral.Size = New System.Drawing.Size(243, 54)
        Me.btnGeneral.TabIndex = 0
        Me.btnGeneral.Text = "General"
        Me.btnGeneral.UseVisualStyleBackColor = True
        '
        'tbcPanels
        '
        Me.tbcPanels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcPanels.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tbcPanels.Controls.Add(Me.tabGeneral)
        Me.tbcPanels.Controls.Add(Me.tabSecurity)
        Me.tbcPanels.Controls.Add(Me.tabDatabase)
        Me.tbcPanels.Controls.Add(Me.tabEmailNotification)
        Me.tbcPanels.ItemSize = New System.Drawing.Size(0, 1)
        Me.tbcPanels.Location = New System.Drawing.Point(263, 52)
        Me.tbcPanels.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tbcPanels.Name = "tbcPanels"
        Me.tbcPanels.SelectedIndex = 0
        Me.tbcPanels.Size = New System.Drawing.Size(1193, 708)
        Me.tbcPanels.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbcPanels.TabIndex = 16
        Me.tbcPanels.TabStop = False
        '
        'tabDatabase
        '
        Me.tabDatabase.Controls.Add(Me.lblSQLConnectionString)
        Me.tabDatabase.Controls.Add(Me.txtSQLConnectionString)
        Me.tabDatabase.Controls.Add(Me.btnSQLTest)
        Me.tabDatabase.Location = New System.Drawing.Point(4, 5)
        Me.tabDatabase.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.Size = New System.Drawing.Size(1185, 699)
        Me.tabDatabase.TabIndex = 5
        Me.tabDatabase.Text = "Database"
        Me.tabDatabase.UseVisualStyleBackColor = True
        '
        'tabEmailNotification
        '
        Me.tabEmailNotification.Controls.Add(Me.chkEnableEmailNotifications)
        Me.tabEmailNotification.Controls.Add(Me.lblSMTPServerName)
        Me.tabEmailNotification.Controls.Add(Me.txtSMTPServerName)
        Me.tabEmailNotification.Controls.Add(Me.lblFromAdrs)
        Me.tabEmailNotification.Controls.Add(Me.txtFromAddress)
        Me.tabEmailNotification.Controls.Add(Me.lblToAddress)
        Me.tabEmailNotification.Controls.Add(Me.txtToAddress)
        Me.tabEmailNotification.Controls.Add(Me.lblSubject)
        Me.tabEmailNotification.Controls.Add(Me.txtSubject)
        Me.tabEmailNotification.Controls.Add(Me.btnSendTestEmail)
        Me.tabEmailNotification.Location = New System.Drawing.Point(4, 5)
        Me.tabEmailNotification.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tabEmailNotification.Name = "tabEmailNotification"
        Me.tabEmailNotification.Size = New System.Drawing.Size(1185, 699)
        Me.tabEmailNotification.TabIndex = 6
        Me.tabEmailNotification.Text = "Email Notification"
        Me.tabEmailNotification.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(55, 545)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(140, 20)
        Me.lblVersion.TabIndex = 91
        Me.lblVersion.Text = "Version 1.0.0.0"
        '
        'oskbOptions
        '
        Me.oskbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oskbOptions.FocusControl = Me.oskbOptions
        Me.oskbOptions.Location = New System.Drawing.Point(643, 528)
        Me.oskbOptions.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.oskbOptions.Name = "oskbOptions"
        Me.oskbOptions.Size = New System.Drawing.Size(57, 50)
        Me.oskbOptions.TabIndex = 17
        Me.oskbOptions.TabStop = False
        '
        'cbEnableVerboseLogging
        '
        Me.cbEnableVerboseLogging.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbEnableVerboseLogging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbEnableVerboseLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEnableVerboseLogging.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbEnableVerboseLogging.ImageIndex = 1
        Me.cbEnableVerboseLogging.ImageList = Me.ImageList1
        Me.cbEnableVerboseLogging.Location = New System.Drawing.Point(263, 523)
        Me.cbEnableVerboseLogging.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cbEnableVerboseLogging.Name = "cbEnableVerboseLogging"
        Me.cbEnableVerboseLogging.Size = New System.Drawing.Size(360, 60)
        Me.cbEnableVerboseLogging.TabIndex = 26
        Me.cbEnableVerboseLogging.Text = "Enable Verbose Logging"
        Me.cbEnableVerboseLogging.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEnableVerboseLogging.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEnableVerboseLogging.UseVisualStyleBackColor = True
        '
        'FrmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 593)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.oskbOptions)
        Me.Controls.Add(Me.cbEnableVerboseLogging)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblSeparator)
        Me.Controls.Add(Me.lblOptionName)
        Me.Controls.Add(Me.tlpMenu)
        Me.Controls.Add(Me.tbcPanels)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FrmOptions"
        Me.Text = "Options"
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabSecurity.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tlpMenu.ResumeLayout(False)
        Me.tbcPanels.ResumeLayout(False)
        Me.tabDatabase.ResumeLayout(False)
        Me.tabDatabase.PerformLayout()
        Me.tabEmailNotification.ResumeLayout(False)
        Me.tabEmailNotification.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblSQLConnectionString As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkEnableEmailNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMTPServerName As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServerName As System.Windows.Forms.TextBox
    Friend WithEvents lblFromAdrs As System.Windows.Forms.Label
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents txtFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblToAddress As System.Windows.Forms.Label
    Friend WithEvents lblOptionName As System.Windows.Forms.Label
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtToAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents btnSendTestEmail As System.Windows.Forms.Button
    Friend WithEvents txtSQLConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents btnSQLTest As System.Windows.Forms.Button
    Friend WithEvents tabSecurity As System.Windows.Forms.TabPage
    Friend WithEvents tlpMenu As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSecurity As System.Windows.Forms.Button
    Friend WithEvents btnGeneral As System.Windows.Forms.Button
    Friend WithEvents tbcPanels As System.Windows.Forms.TabControl
    Friend WithEvents tabDatabase As System.Windows.Forms.TabPage
    Friend WithEvents tabEmailNotification As System.Windows.Forms.TabPage
    Friend WithEvents cbEnableVerboseLogging As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents oskbOptions As RenleTro.OnScreenKeyboardButton
    Friend WithEvents ofdItemNumbers As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents txtPrinterIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPrinterPing As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSetNewPassword As System.Windows.Forms.Button
    Friend WithEvents txtNewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblMachineID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
