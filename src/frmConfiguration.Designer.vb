<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfiguration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguration))
        Me.txtGMailAddress = New System.Windows.Forms.TextBox()
        Me.lblFirstUse = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDatabaseVersion = New System.Windows.Forms.Label()
        Me.txtGMailPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lblRecordID = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblProgramVersion = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLastUser = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblLastUse = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDefaultSpreadsheetLocation = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txtDefaultReunionSpreadsheetLocation = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.lblProductKey = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkUseSMTP = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkMultipleGroups = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtGMailAddress
        '
        Me.txtGMailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGMailAddress.Location = New System.Drawing.Point(144, 320)
        Me.txtGMailAddress.Name = "txtGMailAddress"
        Me.txtGMailAddress.Size = New System.Drawing.Size(254, 20)
        Me.txtGMailAddress.TabIndex = 123
        Me.txtGMailAddress.Text = "txtGMailAddress"
        '
        'lblFirstUse
        '
        Me.lblFirstUse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFirstUse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstUse.Location = New System.Drawing.Point(144, 106)
        Me.lblFirstUse.Name = "lblFirstUse"
        Me.lblFirstUse.Size = New System.Drawing.Size(201, 20)
        Me.lblFirstUse.TabIndex = 135
        Me.lblFirstUse.Text = "lblFirstUse"
        Me.lblFirstUse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(490, 362)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(140, 32)
        Me.cmdSave.TabIndex = 125
        Me.cmdSave.Text = "Save Changes"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 365)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 133
        Me.Label7.Text = "GMail Password"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 132
        Me.Label6.Text = "Database Version"
        '
        'lblDatabaseVersion
        '
        Me.lblDatabaseVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDatabaseVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseVersion.Location = New System.Drawing.Point(144, 63)
        Me.lblDatabaseVersion.Name = "lblDatabaseVersion"
        Me.lblDatabaseVersion.Size = New System.Drawing.Size(201, 20)
        Me.lblDatabaseVersion.TabIndex = 131
        Me.lblDatabaseVersion.Text = "lblDatabaseVersion"
        Me.lblDatabaseVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGMailPassword
        '
        Me.txtGMailPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGMailPassword.Location = New System.Drawing.Point(144, 362)
        Me.txtGMailPassword.Name = "txtGMailPassword"
        Me.txtGMailPassword.Size = New System.Drawing.Size(254, 20)
        Me.txtGMailPassword.TabIndex = 124
        Me.txtGMailPassword.Text = "txtGMailPassword"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 323)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "GMail Address"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(24, 110)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(57, 13)
        Me.lbl5.TabIndex = 129
        Me.lbl5.Text = "First Use"
        '
        'lblRecordID
        '
        Me.lblRecordID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRecordID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordID.Location = New System.Drawing.Point(144, 25)
        Me.lblRecordID.Name = "lblRecordID"
        Me.lblRecordID.Size = New System.Drawing.Size(98, 20)
        Me.lblRecordID.TabIndex = 128
        Me.lblRecordID.Text = "lblRecordID"
        Me.lblRecordID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.Location = New System.Drawing.Point(24, 29)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(63, 13)
        Me.lblContact.TabIndex = 127
        Me.lblContact.Text = "IDNumber"
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(709, 362)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(57, 32)
        Me.cmdExit.TabIndex = 126
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(536, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
        Me.PictureBox1.TabIndex = 134
        Me.PictureBox1.TabStop = False
        '
        'lblProgramVersion
        '
        Me.lblProgramVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgramVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramVersion.Location = New System.Drawing.Point(144, 233)
        Me.lblProgramVersion.Name = "lblProgramVersion"
        Me.lblProgramVersion.Size = New System.Drawing.Size(201, 20)
        Me.lblProgramVersion.TabIndex = 141
        Me.lblProgramVersion.Text = "lblProgramVersion"
        Me.lblProgramVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 191)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 140
        Me.Label4.Text = "Last User"
        '
        'lblLastUser
        '
        Me.lblLastUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUser.Location = New System.Drawing.Point(144, 187)
        Me.lblLastUser.Name = "lblLastUser"
        Me.lblLastUser.Size = New System.Drawing.Size(201, 20)
        Me.lblLastUser.TabIndex = 139
        Me.lblLastUser.Text = "Label5"
        Me.lblLastUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 13)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "Program Version"
        '
        'lblLastUse
        '
        Me.lblLastUse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastUse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUse.Location = New System.Drawing.Point(144, 149)
        Me.lblLastUse.Name = "lblLastUse"
        Me.lblLastUse.Size = New System.Drawing.Size(98, 20)
        Me.lblLastUse.TabIndex = 137
        Me.lblLastUse.Text = "lblLastUse"
        Me.lblLastUse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 153)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 136
        Me.Label10.Text = "Last Use"
        '
        'txtDefaultSpreadsheetLocation
        '
        Me.txtDefaultSpreadsheetLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultSpreadsheetLocation.Location = New System.Drawing.Point(420, 179)
        Me.txtDefaultSpreadsheetLocation.Name = "txtDefaultSpreadsheetLocation"
        Me.txtDefaultSpreadsheetLocation.Size = New System.Drawing.Size(331, 20)
        Me.txtDefaultSpreadsheetLocation.TabIndex = 142
        Me.txtDefaultSpreadsheetLocation.Text = "txtDefaultSpreadsheetLocation"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(417, 236)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(269, 13)
        Me.lbl2.TabIndex = 145
        Me.lbl2.Text = "Default Reunion Spreadsheet Report Location"
        '
        'txtDefaultReunionSpreadsheetLocation
        '
        Me.txtDefaultReunionSpreadsheetLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultReunionSpreadsheetLocation.Location = New System.Drawing.Point(420, 252)
        Me.txtDefaultReunionSpreadsheetLocation.Name = "txtDefaultReunionSpreadsheetLocation"
        Me.txtDefaultReunionSpreadsheetLocation.Size = New System.Drawing.Size(331, 20)
        Me.txtDefaultReunionSpreadsheetLocation.TabIndex = 143
        Me.txtDefaultReunionSpreadsheetLocation.Text = "txtDefaultReunionSpreadsheetLocation"
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Location = New System.Drawing.Point(417, 163)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(279, 13)
        Me.lbl.TabIndex = 144
        Me.lbl.Text = "Default Classmate Spreadsheet Report Location"
        '
        'lblProductKey
        '
        Me.lblProductKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProductKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductKey.Location = New System.Drawing.Point(550, 125)
        Me.lblProductKey.Name = "lblProductKey"
        Me.lblProductKey.Size = New System.Drawing.Size(201, 20)
        Me.lblProductKey.TabIndex = 147
        Me.lblProductKey.Text = "lblProductKey"
        Me.lblProductKey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(459, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 146
        Me.Label3.Text = "Product Key"
        '
        'chkUseSMTP
        '
        Me.chkUseSMTP.AutoSize = True
        Me.chkUseSMTP.Checked = True
        Me.chkUseSMTP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSMTP.Location = New System.Drawing.Point(27, 280)
        Me.chkUseSMTP.Name = "chkUseSMTP"
        Me.chkUseSMTP.Size = New System.Drawing.Size(173, 17)
        Me.chkUseSMTP.TabIndex = 148
        Me.chkUseSMTP.Text = "Use SMTP GMail Account"
        Me.chkUseSMTP.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(417, 202)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 12)
        Me.Label1.TabIndex = 149
        Me.Label1.Text = "This value will be reset upon report creation."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(418, 275)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 12)
        Me.Label5.TabIndex = 150
        Me.Label5.Text = "This value will be reset upon report creation."
        '
        'chkMultipleGroups
        '
        Me.chkMultipleGroups.AutoSize = True
        Me.chkMultipleGroups.Checked = True
        Me.chkMultipleGroups.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMultipleGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMultipleGroups.Location = New System.Drawing.Point(420, 319)
        Me.chkMultipleGroups.Name = "chkMultipleGroups"
        Me.chkMultipleGroups.Size = New System.Drawing.Size(208, 17)
        Me.chkMultipleGroups.TabIndex = 151
        Me.chkMultipleGroups.Text = "Enable Multiple Reunion Groups"
        Me.chkMultipleGroups.UseVisualStyleBackColor = True
        '
        'frmConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 414)
        Me.Controls.Add(Me.chkMultipleGroups)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkUseSMTP)
        Me.Controls.Add(Me.lblProductKey)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDefaultSpreadsheetLocation)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txtDefaultReunionSpreadsheetLocation)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.lblProgramVersion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLastUser)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblLastUse)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtGMailAddress)
        Me.Controls.Add(Me.lblFirstUse)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblDatabaseVersion)
        Me.Controls.Add(Me.txtGMailPassword)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lblRecordID)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.cmdExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfiguration"
        Me.Text = "frmConfiguration"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGMailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstUse As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseVersion As System.Windows.Forms.Label
    Friend WithEvents txtGMailPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lblRecordID As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblProgramVersion As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLastUser As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblLastUse As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultSpreadsheetLocation As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultReunionSpreadsheetLocation As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents lblProductKey As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkUseSMTP As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkMultipleGroups As System.Windows.Forms.CheckBox
End Class
