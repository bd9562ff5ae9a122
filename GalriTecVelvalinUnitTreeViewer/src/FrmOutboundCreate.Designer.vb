Imports RenleTro


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmOutboundCreate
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.dgvInputs = New System.Windows.Forms.DataGridView()
        Me.FieldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FieldValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.teSeparation = New DevExpress.XtraEditors.TextEdit()
        Me.oskbPassword = New RenleTro.OnScreenKeyboardButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMachineCenter = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.dgvInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teSeparation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnCreate.Location = New System.Drawing.Point(208, 475)
        Me.btnCreate.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(136, 44)
        Me.btnCreate.TabIndex = 10
        Me.btnCreate.Text = "Create"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'dgvInputs
        '
        Me.dgvInputs.AllowUserToResizeColumns = False
        Me.dgvInputs.AllowUserToResizeRows = False
        Me.dgvInputs.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvInputs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvInputs.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvInputs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInputs.ColumnHeadersVisible = False
        Me.dgvInputs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldName, Me.FieldValue})
        Me.dgvInputs.Location = New System.Drawing.Point(27, 78)
        Me.dgvInputs.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.dgvInputs.MultiSelect = False
        Me.dgvInputs.Name = "dgvInputs"
        Me.dgvInputs.RowHeadersVisible = False
        Me.dgvInputs.RowHeadersWidth = 51
        Me.dgvInputs.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvInputs.RowTemplate.Height = 40
        Me.dgvInputs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvInputs.Size = New System.Drawing.Size(500, 251)
        Me.dgvInputs.TabIndex = 1
        '
        'FieldName
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.FieldName.DefaultCellStyle = DataGridViewCellStyle3
        Me.FieldName.FillWeight = 270.0!
        Me.FieldName.HeaderText = ""
        Me.FieldName.MinimumWidth = 270
        Me.FieldName.Name = "FieldName"
        Me.FieldName.ReadOnly = True
        Me.FieldName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FieldName.Width = 270
        '
        'FieldValue
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.FieldValue.DefaultCellStyle = DataGridViewCellStyle4
        Me.FieldValue.FillWeight = 200.0!
        Me.FieldValue.HeaderText = ""
        Me.FieldValue.MinimumWidth = 200
        Me.FieldValue.Name = "FieldValue"
        Me.FieldValue.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FieldValue.Width = 200
        '
        'teSeparation
        '
        Me.teSeparation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.teSeparation.Location = New System.Drawing.Point(136, 414)
        Me.teSeparation.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.teSeparation.Name = "teSeparation"
        Me.teSeparation.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.teSeparation.Properties.Appearance.Options.UseFont = True
        Me.teSeparation.Size = New System.Drawing.Size(284, 30)
        Me.teSeparation.TabIndex = 181
        '
        'oskbPassword
        '
        Me.oskbPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oskbPassword.FocusControl = Me.oskbPassword
        Me.oskbPassword.Location = New System.Drawing.Point(380, 475)
        Me.oskbPassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.oskbPassword.Name = "oskbPassword"
        Me.oskbPassword.Size = New System.Drawing.Size(50, 44)
        Me.oskbPassword.TabIndex = 185
        Me.oskbPassword.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Label1.Location = New System.Drawing.Point(96, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 25)
        Me.Label1.TabIndex = 186
        Me.Label1.Text = "Current Machine Center:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMachineCenter
        '
        Me.lblMachineCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.lblMachineCenter.Location = New System.Drawing.Point(332, 7)
        Me.lblMachineCenter.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMachineCenter.Name = "lblMachineCenter"
        Me.lblMachineCenter.Size = New System.Drawing.Size(195, 29)
        Me.lblMachineCenter.TabIndex = 187
        Me.lblMachineCenter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(178, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(211, 17)
        Me.Label2.TabIndex = 188
        Me.Label2.Text = "Select unit start & end fields below."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(132, 378)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(322, 17)
        Me.Label3.TabIndex = 189
        Me.Label3.Text = "Select a separator character for UNIT- delimiter."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Label4.Location = New System.Drawing.Point(190, 344)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 25)
        Me.Label4.TabIndex = 190
        Me.Label4.Text = "Separation Level:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(236, 446)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 17)
        Me.Label5.TabIndex = 191
        Me.Label5.Text = "(ex. U, -, .)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmOutboundCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(552, 535)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblMachineCenter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.oskbPassword)
        Me.Controls.Add(Me.teSeparation)
        Me.Controls.Add(Me.dgvInputs)
        Me.Controls.Add(Me.btnCreate)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "FrmOutboundCreate"
        Me.Text = "Create Outbound Worksheet"
        CType(Me.dgvInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teSeparation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnCreate As Button
    Friend WithEvents dgvInputs As DataGridView
    Friend WithEvents FieldName As DataGridViewTextBoxColumn
    Friend WithEvents FieldValue As DataGridViewTextBoxColumn
    Friend WithEvents teSeparation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents oskbPassword As OnScreenKeyboardButton
    Friend WithEvents Label1 As Label
    Friend WithEvents lblMachineCenter As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
End Class
