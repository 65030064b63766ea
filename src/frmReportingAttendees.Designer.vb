<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportingAttendees
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cmdDestFolder As System.Windows.Forms.Button
	Friend WithEvents txtPath As System.Windows.Forms.TextBox
	Friend WithEvents cmdCreateSpreadsheet As System.Windows.Forms.Button
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents cmdExit As System.Windows.Forms.Button
	Friend WithEvents lblReunionDate As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents cmbReunions As System.Windows.Forms.ComboBox
	Friend WithEvents lblReunionID As System.Windows.Forms.Label
	Friend WithEvents lblReunionDescription As System.Windows.Forms.Label
	Friend WithEvents lblReunion As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents lblCostPerPerson As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportingAttendees))
		Me.cmdDestFolder = New System.Windows.Forms.Button()
		Me.txtPath = New System.Windows.Forms.TextBox()
		Me.cmdCreateSpreadsheet = New System.Windows.Forms.Button()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.cmdExit = New System.Windows.Forms.Button()
		Me.lblReunionDate = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.cmbReunions = New System.Windows.Forms.ComboBox()
		Me.lblReunionID = New System.Windows.Forms.Label()
		Me.lblReunionDescription = New System.Windows.Forms.Label()
		Me.lblReunion = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.lblCostPerPerson = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.RadioButton3 = New System.Windows.Forms.RadioButton()
		Me.RadioButton5 = New System.Windows.Forms.RadioButton()
		Me.RadioButton4 = New System.Windows.Forms.RadioButton()
		Me.RadioButton2 = New System.Windows.Forms.RadioButton()
		Me.RadioButton1 = New System.Windows.Forms.RadioButton()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.RadioButton6 = New System.Windows.Forms.RadioButton()
		Me.RadioButton7 = New System.Windows.Forms.RadioButton()
		Me.RadioButton8 = New System.Windows.Forms.RadioButton()
		Me.RadioButton9 = New System.Windows.Forms.RadioButton()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdDestFolder
		'
		Me.cmdDestFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDestFolder.Location = New System.Drawing.Point(23, 380)
		Me.cmdDestFolder.Name = "cmdDestFolder"
		Me.cmdDestFolder.Size = New System.Drawing.Size(153, 22)
		Me.cmdDestFolder.TabIndex = 145
		Me.cmdDestFolder.Text = "Destination Path"
		Me.cmdDestFolder.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.cmdDestFolder.UseVisualStyleBackColor = True
		'
		'txtPath
		'
		Me.txtPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPath.Location = New System.Drawing.Point(23, 408)
		Me.txtPath.Name = "txtPath"
		Me.txtPath.Size = New System.Drawing.Size(508, 20)
		Me.txtPath.TabIndex = 144
		Me.txtPath.Text = "txtPath"
		'
		'cmdCreateSpreadsheet
		'
		Me.cmdCreateSpreadsheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCreateSpreadsheet.Location = New System.Drawing.Point(594, 401)
		Me.cmdCreateSpreadsheet.Name = "cmdCreateSpreadsheet"
		Me.cmdCreateSpreadsheet.Size = New System.Drawing.Size(145, 32)
		Me.cmdCreateSpreadsheet.TabIndex = 143
		Me.cmdCreateSpreadsheet.Text = "Create Spreadsheet"
		Me.cmdCreateSpreadsheet.UseVisualStyleBackColor = True
		'
		'PictureBox1
		'
		Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(714, 32)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
		Me.PictureBox1.TabIndex = 142
		Me.PictureBox1.TabStop = False
		'
		'cmdExit
		'
		Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExit.Location = New System.Drawing.Point(840, 401)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.Size = New System.Drawing.Size(57, 32)
		Me.cmdExit.TabIndex = 141
		Me.cmdExit.Text = "Exit"
		Me.cmdExit.UseVisualStyleBackColor = True
		'
		'lblReunionDate
		'
		Me.lblReunionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblReunionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblReunionDate.Location = New System.Drawing.Point(568, 63)
		Me.lblReunionDate.Name = "lblReunionDate"
		Me.lblReunionDate.Size = New System.Drawing.Size(122, 20)
		Me.lblReunionDate.TabIndex = 157
		Me.lblReunionDate.Text = "lblReunionDate"
		Me.lblReunionDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(20, 65)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(111, 13)
		Me.Label9.TabIndex = 156
		Me.Label9.Text = "Reunion to Report"
		'
		'cmbReunions
		'
		Me.cmbReunions.FormattingEnabled = True
		Me.cmbReunions.Location = New System.Drawing.Point(138, 62)
		Me.cmbReunions.Name = "cmbReunions"
		Me.cmbReunions.Size = New System.Drawing.Size(299, 21)
		Me.cmbReunions.TabIndex = 155
		'
		'lblReunionID
		'
		Me.lblReunionID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblReunionID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblReunionID.Location = New System.Drawing.Point(457, 62)
		Me.lblReunionID.Name = "lblReunionID"
		Me.lblReunionID.Size = New System.Drawing.Size(98, 20)
		Me.lblReunionID.TabIndex = 154
		Me.lblReunionID.Text = "lblReunionID"
		Me.lblReunionID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblReunionDescription
		'
		Me.lblReunionDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblReunionDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblReunionDescription.Location = New System.Drawing.Point(138, 103)
		Me.lblReunionDescription.Name = "lblReunionDescription"
		Me.lblReunionDescription.Size = New System.Drawing.Size(299, 20)
		Me.lblReunionDescription.TabIndex = 153
		Me.lblReunionDescription.Text = "lblReunionDescription"
		Me.lblReunionDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblReunion
		'
		Me.lblReunion.AutoSize = True
		Me.lblReunion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblReunion.Location = New System.Drawing.Point(20, 103)
		Me.lblReunion.Name = "lblReunion"
		Me.lblReunion.Size = New System.Drawing.Size(54, 13)
		Me.lblReunion.TabIndex = 152
		Me.lblReunion.Text = "Reunion"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.Location = New System.Drawing.Point(454, 107)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(125, 13)
		Me.Label10.TabIndex = 159
		Me.Label10.Text = "Charge Per Attendee"
		'
		'lblCostPerPerson
		'
		Me.lblCostPerPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblCostPerPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCostPerPerson.Location = New System.Drawing.Point(594, 103)
		Me.lblCostPerPerson.Name = "lblCostPerPerson"
		Me.lblCostPerPerson.Size = New System.Drawing.Size(96, 20)
		Me.lblCostPerPerson.TabIndex = 158
		Me.lblCostPerPerson.Text = "lblCostEa"
		Me.lblCostPerPerson.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.RadioButton3)
		Me.GroupBox1.Controls.Add(Me.RadioButton5)
		Me.GroupBox1.Controls.Add(Me.RadioButton4)
		Me.GroupBox1.Controls.Add(Me.RadioButton2)
		Me.GroupBox1.Controls.Add(Me.RadioButton1)
		Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(457, 152)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(296, 214)
		Me.GroupBox1.TabIndex = 174
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Order Report By:"
		'
		'RadioButton3
		'
		Me.RadioButton3.AutoSize = True
		Me.RadioButton3.Location = New System.Drawing.Point(25, 106)
		Me.RadioButton3.Name = "RadioButton3"
		Me.RadioButton3.Size = New System.Drawing.Size(195, 17)
		Me.RadioButton3.TabIndex = 4
		Me.RadioButton3.Text = "State,  Last Name, First Name"
		Me.RadioButton3.UseVisualStyleBackColor = True
		'
		'RadioButton5
		'
		Me.RadioButton5.AutoSize = True
		Me.RadioButton5.Location = New System.Drawing.Point(25, 182)
		Me.RadioButton5.Name = "RadioButton5"
		Me.RadioButton5.Size = New System.Drawing.Size(233, 17)
		Me.RadioButton5.TabIndex = 3
		Me.RadioButton5.Text = "Country, City, Last Name, First Name"
		Me.RadioButton5.UseVisualStyleBackColor = True
		'
		'RadioButton4
		'
		Me.RadioButton4.AutoSize = True
		Me.RadioButton4.Location = New System.Drawing.Point(25, 143)
		Me.RadioButton4.Name = "RadioButton4"
		Me.RadioButton4.Size = New System.Drawing.Size(220, 17)
		Me.RadioButton4.TabIndex = 2
		Me.RadioButton4.Text = "State, City, Last Name, First Name"
		Me.RadioButton4.UseVisualStyleBackColor = True
		'
		'RadioButton2
		'
		Me.RadioButton2.AutoSize = True
		Me.RadioButton2.Location = New System.Drawing.Point(25, 71)
		Me.RadioButton2.Name = "RadioButton2"
		Me.RadioButton2.Size = New System.Drawing.Size(198, 17)
		Me.RadioButton2.TabIndex = 1
		Me.RadioButton2.Text = "Current Last Name, First Name"
		Me.RadioButton2.UseVisualStyleBackColor = True
		'
		'RadioButton1
		'
		Me.RadioButton1.AutoSize = True
		Me.RadioButton1.Checked = True
		Me.RadioButton1.Location = New System.Drawing.Point(25, 39)
		Me.RadioButton1.Name = "RadioButton1"
		Me.RadioButton1.Size = New System.Drawing.Size(153, 17)
		Me.RadioButton1.TabIndex = 0
		Me.RadioButton1.TabStop = True
		Me.RadioButton1.Text = "Last Name, First Name"
		Me.RadioButton1.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.RadioButton9)
		Me.GroupBox2.Controls.Add(Me.RadioButton6)
		Me.GroupBox2.Controls.Add(Me.RadioButton7)
		Me.GroupBox2.Controls.Add(Me.RadioButton8)
		Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(23, 152)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(292, 198)
		Me.GroupBox2.TabIndex = 175
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Report Options"
		'
		'RadioButton6
		'
		Me.RadioButton6.AutoSize = True
		Me.RadioButton6.Checked = True
		Me.RadioButton6.Location = New System.Drawing.Point(31, 45)
		Me.RadioButton6.Name = "RadioButton6"
		Me.RadioButton6.Size = New System.Drawing.Size(74, 17)
		Me.RadioButton6.TabIndex = 7
		Me.RadioButton6.TabStop = True
		Me.RadioButton6.Text = "Show All"
		Me.RadioButton6.UseVisualStyleBackColor = True
		'
		'RadioButton7
		'
		Me.RadioButton7.AutoSize = True
		Me.RadioButton7.Location = New System.Drawing.Point(31, 79)
		Me.RadioButton7.Name = "RadioButton7"
		Me.RadioButton7.Size = New System.Drawing.Size(114, 17)
		Me.RadioButton7.TabIndex = 6
		Me.RadioButton7.Text = "Show Paid Only"
		Me.RadioButton7.UseVisualStyleBackColor = True
		'
		'RadioButton8
		'
		Me.RadioButton8.AutoSize = True
		Me.RadioButton8.Location = New System.Drawing.Point(31, 119)
		Me.RadioButton8.Name = "RadioButton8"
		Me.RadioButton8.Size = New System.Drawing.Size(162, 17)
		Me.RadioButton8.TabIndex = 5
		Me.RadioButton8.Text = "Show Balance Due Only"
		Me.RadioButton8.UseVisualStyleBackColor = True
		'
		'RadioButton9
		'
		Me.RadioButton9.AutoSize = True
		Me.RadioButton9.Location = New System.Drawing.Point(31, 159)
		Me.RadioButton9.Name = "RadioButton9"
		Me.RadioButton9.Size = New System.Drawing.Size(222, 17)
		Me.RadioButton9.TabIndex = 8
		Me.RadioButton9.Text = "Show Records that Need Attention"
		Me.RadioButton9.UseVisualStyleBackColor = True
		'
		'frmReportingAttendees
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(945, 453)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.lblCostPerPerson)
		Me.Controls.Add(Me.lblReunionDate)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.cmbReunions)
		Me.Controls.Add(Me.lblReunionID)
		Me.Controls.Add(Me.lblReunionDescription)
		Me.Controls.Add(Me.lblReunion)
		Me.Controls.Add(Me.cmdDestFolder)
		Me.Controls.Add(Me.txtPath)
		Me.Controls.Add(Me.cmdCreateSpreadsheet)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.cmdExit)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmReportingAttendees"
		Me.Text = "ReportingAttendees"
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
