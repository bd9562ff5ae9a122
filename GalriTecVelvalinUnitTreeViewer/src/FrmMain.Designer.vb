<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lblLastTagTitle = New System.Windows.Forms.Label()
        Me.lblLastTagInfo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPrinterStatus = New System.Windows.Forms.Label()
        Me.lblBarcodeStatus = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnMenu = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picNAPEX = New System.Windows.Forms.PictureBox()
        Me.TabControlMain = New DevExpress.XtraTab.XtraTabControl()
        Me.tbpTreeView = New DevExpress.XtraTab.XtraTabPage()
        Me.txTicketNum = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.treeUnitRelationships = New System.Windows.Forms.TreeView()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblCoreStatus = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbOutputProcess = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmsMenu.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNAPEX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMain.SuspendLayout()
        Me.tbpTreeView.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(191, 40)
        Me.mnuExit.Text = "&Exit"
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(188, 6)
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(191, 40)
        Me.mnuOptions.Text = "&Options"
        '
        'cmsMenu
        '
        Me.cmsMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.mnuSep1, Me.mnuExit})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.Size = New System.Drawing.Size(192, 90)
        '
        'lblLastTagTitle
        '
        Me.lblLastTagTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastTagTitle.AutoSize = True
        Me.lblLastTagTitle.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblLastTagTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastTagTitle.Location = New System.Drawing.Point(2835, 19)
        Me.lblLastTagTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLastTagTitle.Name = "lblLastTagTitle"
        Me.lblLastTagTitle.Size = New System.Drawing.Size(259, 31)
        Me.lblLastTagTitle.TabIndex = 96
        Me.lblLastTagTitle.Tag = ""
        Me.lblLastTagTitle.Text = "Last Tag Read Info:"
        Me.lblLastTagTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblLastTagTitle.Visible = False
        '
        'lblLastTagInfo
        '
        Me.lblLastTagInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastTagInfo.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblLastTagInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.75!, System.Drawing.FontStyle.Bold)
        Me.lblLastTagInfo.Location = New System.Drawing.Point(2774, 110)
        Me.lblLastTagInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLastTagInfo.Name = "lblLastTagInfo"
        Me.lblLastTagInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastTagInfo.Size = New System.Drawing.Size(455, 31)
        Me.lblLastTagInfo.TabIndex = 97
        Me.lblLastTagInfo.Tag = ""
        Me.lblLastTagInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLastTagInfo.Visible = False
        '
        'lblPrinterStatus
        '
        Me.lblPrinterStatus.AutoSize = True
        Me.lblPrinterStatus.BackColor = System.Drawing.Color.Red
        Me.lblPrinterStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lblPrinterStatus.ForeColor = System.Drawing.Color.White
        Me.lblPrinterStatus.Location = New System.Drawing.Point(13, 768)
        Me.lblPrinterStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrinterStatus.Name = "lblPrinterStatus"
        Me.lblPrinterStatus.Size = New System.Drawing.Size(308, 36)
        Me.lblPrinterStatus.TabIndex = 120
        Me.lblPrinterStatus.Tag = "Printer: {0}"
        Me.lblPrinterStatus.Text = "Printer: [NOT AVAIL]"
        '
        'lblBarcodeStatus
        '
        Me.lblBarcodeStatus.AutoSize = True
        Me.lblBarcodeStatus.BackColor = System.Drawing.Color.Red
        Me.lblBarcodeStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lblBarcodeStatus.ForeColor = System.Drawing.Color.White
        Me.lblBarcodeStatus.Location = New System.Drawing.Point(13, 814)
        Me.lblBarcodeStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBarcodeStatus.Name = "lblBarcodeStatus"
        Me.lblBarcodeStatus.Size = New System.Drawing.Size(323, 36)
        Me.lblBarcodeStatus.TabIndex = 128
        Me.lblBarcodeStatus.Tag = "Scanner: {0}"
        Me.lblBarcodeStatus.Text = "Scanner: [NOT AVAIL]"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.velvalin_NEW_logo_WHITE
        Me.PictureBox1.Location = New System.Drawing.Point(13, 9)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(323, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 146
        Me.PictureBox1.TabStop = False
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!)
        Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
        Me.btnMenu.Location = New System.Drawing.Point(1155, 754)
        Me.btnMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.btnMenu.Size = New System.Drawing.Size(200, 97)
        Me.btnMenu.TabIndex = 143
        Me.btnMenu.Text = "Menu"
        Me.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.renletro_72553f8f6f61367528f00422928013c0
        Me.PictureBox2.Location = New System.Drawing.Point(1063, 9)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(292, 121)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 113
        Me.PictureBox2.TabStop = False
        '
        'picNAPEX
        '
        Me.picNAPEX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picNAPEX.Image = My.Resources.Resources.RenleTroRFIDLogo255x133
        Me.picNAPEX.Location = New System.Drawing.Point(3772, 0)
        Me.picNAPEX.Margin = New System.Windows.Forms.Padding(4)
        Me.picNAPEX.Name = "picNAPEX"
        Me.picNAPEX.Size = New System.Drawing.Size(219, 113)
        Me.picNAPEX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNAPEX.TabIndex = 78
        Me.picNAPEX.TabStop = False
        '
        'TabControlMain
        '
        Me.TabControlMain.Appearance.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabControlMain.Appearance.Options.UseBackColor = True
        Me.TabControlMain.AppearancePage.PageClient.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabControlMain.AppearancePage.PageClient.Options.UseBackColor = True
        Me.TabControlMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TabControlMain.BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TabControlMain.Location = New System.Drawing.Point(13, 133)
        Me.TabControlMain.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedTabPage = Me.tbpTreeView
        Me.TabControlMain.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[False]
        Me.TabControlMain.Size = New System.Drawing.Size(1342, 572)
        Me.TabControlMain.TabIndex = 158
        Me.TabControlMain.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tbpTreeView})
        Me.TabControlMain.Visible = False
        '
        'tbpTreeView
        '
        Me.tbpTreeView.Controls.Add(Me.Label7)
        Me.tbpTreeView.Controls.Add(Me.cbOutputProcess)
        Me.tbpTreeView.Controls.Add(Me.txTicketNum)
        Me.tbpTreeView.Controls.Add(Me.Label6)
        Me.tbpTreeView.Controls.Add(Me.Label2)
        Me.tbpTreeView.Controls.Add(Me.Label1)
        Me.tbpTreeView.Controls.Add(Me.treeUnitRelationships)
        Me.tbpTreeView.Controls.Add(Me.btnSearch)
        Me.tbpTreeView.Controls.Add(Me.dtpEndDate)
        Me.tbpTreeView.Controls.Add(Me.dtpStartDate)
        Me.tbpTreeView.Name = "tbpTreeView"
        Me.tbpTreeView.Size = New System.Drawing.Size(1340, 570)
        Me.tbpTreeView.Text = "tbpTreeView"
        '
        'txTicketNum
        '
        Me.txTicketNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.txTicketNum.Location = New System.Drawing.Point(412, 15)
        Me.txTicketNum.Name = "txTicketNum"
        Me.txTicketNum.Size = New System.Drawing.Size(64, 29)
        Me.txTicketNum.TabIndex = 169
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label6.Location = New System.Drawing.Point(412, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 28)
        Me.Label6.TabIndex = 168
        Me.Label6.Text = "Ticket #"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label2.Location = New System.Drawing.Point(71, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 14)
        Me.Label2.TabIndex = 167
        Me.Label2.Text = "Stop:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 14)
        Me.Label1.TabIndex = 166
        Me.Label1.Text = "Start:"
        '
        'treeUnitRelationships
        '
        Me.treeUnitRelationships.BackColor = System.Drawing.Color.White
        Me.treeUnitRelationships.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!)
        Me.treeUnitRelationships.Location = New System.Drawing.Point(17, 54)
        Me.treeUnitRelationships.Name = "treeUnitRelationships"
        Me.treeUnitRelationships.Size = New System.Drawing.Size(658, 289)
        Me.treeUnitRelationships.TabIndex = 165
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.btnSearch.Location = New System.Drawing.Point(499, 7)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(65, 24)
        Me.btnSearch.TabIndex = 164
        Me.btnSearch.Text = "Search"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(73, 16)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(50, 27)
        Me.dtpEndDate.TabIndex = 163
        Me.dtpEndDate.Value = New Date(2024, 12, 17, 13, 42, 27, 335)
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(9, 16)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(50, 27)
        Me.dtpStartDate.TabIndex = 162
        Me.dtpStartDate.Value = New Date(2024, 12, 17, 16, 30, 43, 0)
        '
        'lblCoreStatus
        '
        Me.lblCoreStatus.AutoSize = True
        Me.lblCoreStatus.BackColor = System.Drawing.Color.Red
        Me.lblCoreStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lblCoreStatus.ForeColor = System.Drawing.Color.White
        Me.lblCoreStatus.Location = New System.Drawing.Point(13, 720)
        Me.lblCoreStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCoreStatus.Name = "lblCoreStatus"
        Me.lblCoreStatus.Size = New System.Drawing.Size(284, 36)
        Me.lblCoreStatus.TabIndex = 159
        Me.lblCoreStatus.Tag = "Core: {0}"
        Me.lblCoreStatus.Text = "Core: [NOT AVAIL]"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!)
        Me.Label3.Location = New System.Drawing.Point(541, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(315, 50)
        Me.Label3.TabIndex = 168
        Me.Label3.Text = "Velvalin Core"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!)
        Me.Label4.Location = New System.Drawing.Point(352, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(399, 40)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Successfully connected to core!"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!)
        Me.Label5.Location = New System.Drawing.Point(414, 364)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(528, 62)
        Me.Label5.TabIndex = 169
        Me.Label5.Text = "Successfully connected to core!"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cbOutputProcess
        '
        Me.cbOutputProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.cbOutputProcess.FormattingEnabled = True
        Me.cbOutputProcess.Location = New System.Drawing.Point(148, 15)
        Me.cbOutputProcess.Name = "cbOutputProcess"
        Me.cbOutputProcess.Size = New System.Drawing.Size(97, 29)
        Me.cbOutputProcess.TabIndex = 170
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label7.Location = New System.Drawing.Point(144, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 11)
        Me.Label7.TabIndex = 171
        Me.Label7.Text = "Station:"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ClientSize = New System.Drawing.Size(1372, 878)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCoreStatus)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.lblBarcodeStatus)
        Me.Controls.Add(Me.lblPrinterStatus)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblLastTagInfo)
        Me.Controls.Add(Me.lblLastTagTitle)
        Me.Controls.Add(Me.picNAPEX)
        Me.Controls.Add(Me.Label5)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmMain"
        Me.Text = "Velvalin"
        Me.cmsMenu.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNAPEX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMain.ResumeLayout(False)
        Me.tbpTreeView.ResumeLayout(False)
        Me.tbpTreeView.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuExit As ToolStripMenuItem
    Friend WithEvents mnuSep1 As ToolStripSeparator
    Friend WithEvents mnuOptions As ToolStripMenuItem
    Friend WithEvents cmsMenu As ContextMenuStrip
    Friend WithEvents picNAPEX As PictureBox
    Friend WithEvents lblLastTagTitle As Label
    Friend WithEvents lblLastTagInfo As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents lblPrinterStatus As Label
    Friend WithEvents lblBarcodeStatus As Label
    Friend WithEvents btnMenu As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TabControlMain As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents lblCoreStatus As Label
    Friend WithEvents dtpStartDate As DateTimePicker
    Friend WithEvents dtpEndDate As DateTimePicker
    Friend WithEvents btnSearch As Button
    Friend WithEvents treeUnitRelationships As TreeView
    Friend WithEvents tbpTreeView As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txTicketNum As TextBox
    Friend WithEvents cbOutputProcess As ComboBox
    Friend WithEvents Label7 As Label
End Class
