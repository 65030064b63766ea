<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTables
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTables))
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.frmTooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.TablesListView = New System.Windows.Forms.ListView()
        Me.StudentName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lstDataDictionary = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDataTable = New System.Windows.Forms.TextBox()
        Me.cmdViewDictionary = New System.Windows.Forms.Button()
        Me.cmdDictionary = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdAddField = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkRequired = New System.Windows.Forms.CheckBox()
        Me.txtFieldLength = New System.Windows.Forms.TextBox()
        Me.txtFieldToAdd = New System.Windows.Forms.TextBox()
        Me.txtTableToEdit = New System.Windows.Forms.TextBox()
        Me.cmbFieldType = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblPhoneNos = New System.Windows.Forms.Label()
        Me.lblPhoneNumbers = New System.Windows.Forms.Label()
        Me.cmdPhone = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lblZips = New System.Windows.Forms.Label()
        Me.lblZipCodes = New System.Windows.Forms.Label()
        Me.cmdZip = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(870, 504)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(91, 32)
        Me.cmdExit.TabIndex = 66
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdCreate
        '
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Location = New System.Drawing.Point(812, 443)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(149, 32)
        Me.cmdCreate.TabIndex = 67
        Me.cmdCreate.Text = "Create System Tables"
        Me.cmdCreate.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(746, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
        Me.PictureBox1.TabIndex = 68
        Me.PictureBox1.TabStop = False
        '
        'frmTooltips
        '
        Me.frmTooltips.IsBalloon = True
        Me.frmTooltips.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.frmTooltips.ToolTipTitle = "Info"
        '
        'TablesListView
        '
        Me.TablesListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StudentName})
        Me.TablesListView.FullRowSelect = True
        Me.TablesListView.GridLines = True
        Me.TablesListView.HideSelection = False
        Me.TablesListView.Location = New System.Drawing.Point(812, 148)
        Me.TablesListView.MultiSelect = False
        Me.TablesListView.Name = "TablesListView"
        Me.TablesListView.Size = New System.Drawing.Size(149, 274)
        Me.TablesListView.TabIndex = 127
        Me.TablesListView.UseCompatibleStateImageBehavior = False
        Me.TablesListView.View = System.Windows.Forms.View.Details
        '
        'StudentName
        '
        Me.StudentName.Width = 241
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 119)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 417)
        Me.TabControl1.TabIndex = 129
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lstDataDictionary)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtDataTable)
        Me.TabPage1.Controls.Add(Me.cmdViewDictionary)
        Me.TabPage1.Controls.Add(Me.cmdDictionary)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(776, 391)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Data Dictionary"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lstDataDictionary
        '
        Me.lstDataDictionary.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstDataDictionary.FullRowSelect = True
        Me.lstDataDictionary.GridLines = True
        Me.lstDataDictionary.HideSelection = False
        Me.lstDataDictionary.Location = New System.Drawing.Point(28, 46)
        Me.lstDataDictionary.MultiSelect = False
        Me.lstDataDictionary.Name = "lstDataDictionary"
        Me.lstDataDictionary.Size = New System.Drawing.Size(724, 324)
        Me.lstDataDictionary.TabIndex = 133
        Me.lstDataDictionary.UseCompatibleStateImageBehavior = False
        Me.lstDataDictionary.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 241
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(29, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 132
        Me.Label6.Text = "Table to View"
        '
        'txtDataTable
        '
        Me.txtDataTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataTable.Location = New System.Drawing.Point(173, 20)
        Me.txtDataTable.Name = "txtDataTable"
        Me.txtDataTable.Size = New System.Drawing.Size(202, 20)
        Me.txtDataTable.TabIndex = 131
        Me.txtDataTable.Text = "txtDataTable"
        '
        'cmdViewDictionary
        '
        Me.cmdViewDictionary.Location = New System.Drawing.Point(390, 16)
        Me.cmdViewDictionary.Name = "cmdViewDictionary"
        Me.cmdViewDictionary.Size = New System.Drawing.Size(149, 26)
        Me.cmdViewDictionary.TabIndex = 134
        Me.cmdViewDictionary.Text = "View Dictionary"
        Me.cmdViewDictionary.UseVisualStyleBackColor = True
        '
        'cmdDictionary
        '
        Me.cmdDictionary.Location = New System.Drawing.Point(554, 16)
        Me.cmdDictionary.Name = "cmdDictionary"
        Me.cmdDictionary.Size = New System.Drawing.Size(198, 26)
        Me.cmdDictionary.TabIndex = 135
        Me.cmdDictionary.Text = "Create Data Dictionary"
        Me.cmdDictionary.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmdAddField)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.chkRequired)
        Me.TabPage2.Controls.Add(Me.txtFieldLength)
        Me.TabPage2.Controls.Add(Me.txtFieldToAdd)
        Me.TabPage2.Controls.Add(Me.txtTableToEdit)
        Me.TabPage2.Controls.Add(Me.cmbFieldType)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(776, 391)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Add Field to Table"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmdAddField
        '
        Me.cmdAddField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddField.Location = New System.Drawing.Point(418, 258)
        Me.cmdAddField.Name = "cmdAddField"
        Me.cmdAddField.Size = New System.Drawing.Size(123, 23)
        Me.cmdAddField.TabIndex = 4
        Me.cmdAddField.Text = "Add New Field"
        Me.cmdAddField.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(195, 222)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Required"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(195, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Field Length"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(195, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Field Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(195, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Field to Add"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(195, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Table to Edit"
        '
        'chkRequired
        '
        Me.chkRequired.AutoSize = True
        Me.chkRequired.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRequired.Location = New System.Drawing.Point(344, 218)
        Me.chkRequired.Name = "chkRequired"
        Me.chkRequired.Size = New System.Drawing.Size(15, 14)
        Me.chkRequired.TabIndex = 6
        Me.chkRequired.UseVisualStyleBackColor = True
        '
        'txtFieldLength
        '
        Me.txtFieldLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFieldLength.Location = New System.Drawing.Point(339, 176)
        Me.txtFieldLength.Name = "txtFieldLength"
        Me.txtFieldLength.Size = New System.Drawing.Size(202, 20)
        Me.txtFieldLength.TabIndex = 3
        Me.txtFieldLength.Text = "txtFieldLength"
        '
        'txtFieldToAdd
        '
        Me.txtFieldToAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFieldToAdd.Location = New System.Drawing.Point(339, 113)
        Me.txtFieldToAdd.Name = "txtFieldToAdd"
        Me.txtFieldToAdd.Size = New System.Drawing.Size(202, 20)
        Me.txtFieldToAdd.TabIndex = 1
        Me.txtFieldToAdd.Text = "txtFieldToAdd"
        '
        'txtTableToEdit
        '
        Me.txtTableToEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTableToEdit.Location = New System.Drawing.Point(339, 78)
        Me.txtTableToEdit.Name = "txtTableToEdit"
        Me.txtTableToEdit.Size = New System.Drawing.Size(202, 20)
        Me.txtTableToEdit.TabIndex = 0
        Me.txtTableToEdit.Text = "txtTableToEdit"
        '
        'cmbFieldType
        '
        Me.cmbFieldType.FormattingEnabled = True
        Me.cmbFieldType.Location = New System.Drawing.Point(339, 139)
        Me.cmbFieldType.Name = "cmbFieldType"
        Me.cmbFieldType.Size = New System.Drawing.Size(204, 21)
        Me.cmbFieldType.TabIndex = 2
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblPhoneNos)
        Me.TabPage3.Controls.Add(Me.lblPhoneNumbers)
        Me.TabPage3.Controls.Add(Me.cmdPhone)
        Me.TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(776, 391)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Format Phone Nos."
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblPhoneNos
        '
        Me.lblPhoneNos.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneNos.Location = New System.Drawing.Point(87, 67)
        Me.lblPhoneNos.Name = "lblPhoneNos"
        Me.lblPhoneNos.Size = New System.Drawing.Size(576, 128)
        Me.lblPhoneNos.TabIndex = 134
        Me.lblPhoneNos.Text = "lblPhoneNos"
        '
        'lblPhoneNumbers
        '
        Me.lblPhoneNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneNumbers.Location = New System.Drawing.Point(87, 268)
        Me.lblPhoneNumbers.Name = "lblPhoneNumbers"
        Me.lblPhoneNumbers.Size = New System.Drawing.Size(195, 13)
        Me.lblPhoneNumbers.TabIndex = 133
        Me.lblPhoneNumbers.Text = "lblPhoneNumbers"
        '
        'cmdPhone
        '
        Me.cmdPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPhone.Location = New System.Drawing.Point(433, 257)
        Me.cmdPhone.Name = "cmdPhone"
        Me.cmdPhone.Size = New System.Drawing.Size(167, 34)
        Me.cmdPhone.TabIndex = 4
        Me.cmdPhone.Text = "Format Phone Nos"
        Me.cmdPhone.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lblZips)
        Me.TabPage4.Controls.Add(Me.lblZipCodes)
        Me.TabPage4.Controls.Add(Me.cmdZip)
        Me.TabPage4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(776, 391)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Format Zip Codes"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lblZips
        '
        Me.lblZips.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZips.Location = New System.Drawing.Point(87, 67)
        Me.lblZips.Name = "lblZips"
        Me.lblZips.Size = New System.Drawing.Size(576, 128)
        Me.lblZips.TabIndex = 135
        Me.lblZips.Text = "lblZips"
        '
        'lblZipCodes
        '
        Me.lblZipCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZipCodes.Location = New System.Drawing.Point(87, 268)
        Me.lblZipCodes.Name = "lblZipCodes"
        Me.lblZipCodes.Size = New System.Drawing.Size(193, 13)
        Me.lblZipCodes.TabIndex = 134
        Me.lblZipCodes.Text = "lblZipCodes"
        '
        'cmdZip
        '
        Me.cmdZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZip.Location = New System.Drawing.Point(433, 257)
        Me.cmdZip.Name = "cmdZip"
        Me.cmdZip.Size = New System.Drawing.Size(167, 34)
        Me.cmdZip.TabIndex = 5
        Me.cmdZip.Text = "Format Zip Codes"
        Me.cmdZip.UseVisualStyleBackColor = True
        '
        'frmTables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(973, 557)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TablesListView)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdCreate)
        Me.Controls.Add(Me.cmdExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTables"
        Me.Text = "frmTables"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents cmdViewDictionary As System.Windows.Forms.Button
    Friend WithEvents cmdDictionary As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents frmTooltips As System.Windows.Forms.ToolTip
    Friend WithEvents TablesListView As System.Windows.Forms.ListView
    Friend WithEvents StudentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbFieldType As System.Windows.Forms.ComboBox
    Friend WithEvents txtTableToEdit As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldToAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldLength As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddField As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRequired As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDataTable As System.Windows.Forms.TextBox
    Friend WithEvents lstDataDictionary As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents cmdPhone As System.Windows.Forms.Button
    Friend WithEvents cmdZip As System.Windows.Forms.Button
    Friend WithEvents lblPhoneNumbers As System.Windows.Forms.Label
    Friend WithEvents lblZipCodes As System.Windows.Forms.Label
    Friend WithEvents lblPhoneNos As System.Windows.Forms.Label
    Friend WithEvents lblZips As System.Windows.Forms.Label
End Class
