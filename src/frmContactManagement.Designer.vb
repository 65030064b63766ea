<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactManagement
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContactManagement))
        Me.cmdExit = New System.Windows.Forms.Button
        Me.lblIDNumber = New System.Windows.Forms.Label
        Me.lblContact = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.SeniorsListView = New System.Windows.Forms.ListView
        Me.StudentName = New System.Windows.Forms.ColumnHeader
        Me.chkDeceased = New System.Windows.Forms.CheckBox
        Me.chkDoNotContact = New System.Windows.Forms.CheckBox
        Me.chkReunionCommittee = New System.Windows.Forms.CheckBox
        Me.chkAddressVerified = New System.Windows.Forms.CheckBox
        Me.chkEmailVerified = New System.Windows.Forms.CheckBox
        Me.chkPhoneVerified = New System.Windows.Forms.CheckBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.txtCurrentLastName = New System.Windows.Forms.TextBox
        Me.txtCurrentName = New System.Windows.Forms.TextBox
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblFullName = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblLastName = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblWarning = New System.Windows.Forms.Label
        Me.cmdAddNew = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.grpAddNew = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.txtAddLastName = New System.Windows.Forms.TextBox
        Me.txtAddFirstName = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.frmTooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.cmdEditName = New System.Windows.Forms.Button
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.cmdShowCurrent = New System.Windows.Forms.Button
        Me.grpAddNew.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(922, 608)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(57, 32)
        Me.cmdExit.TabIndex = 20
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lblIDNumber
        '
        Me.lblIDNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIDNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDNumber.Location = New System.Drawing.Point(152, 41)
        Me.lblIDNumber.Name = "lblIDNumber"
        Me.lblIDNumber.Size = New System.Drawing.Size(98, 20)
        Me.lblIDNumber.TabIndex = 84
        Me.lblIDNumber.Text = "lblIDNumber"
        Me.lblIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.Location = New System.Drawing.Point(32, 45)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(63, 13)
        Me.lblContact.TabIndex = 79
        Me.lblContact.Text = "IDNumber"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "First Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Last Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 291)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Email Address"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(34, 335)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 88
        Me.Label4.Text = "Phone Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(34, 382)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "Address"
        '
        'SeniorsListView
        '
        Me.SeniorsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StudentName})
        Me.SeniorsListView.FullRowSelect = True
        Me.SeniorsListView.GridLines = True
        Me.SeniorsListView.HideSelection = False
        Me.SeniorsListView.Location = New System.Drawing.Point(756, 156)
        Me.SeniorsListView.MultiSelect = False
        Me.SeniorsListView.Name = "SeniorsListView"
        Me.SeniorsListView.Size = New System.Drawing.Size(188, 417)
        Me.SeniorsListView.TabIndex = 90
        Me.SeniorsListView.UseCompatibleStateImageBehavior = False
        Me.SeniorsListView.View = System.Windows.Forms.View.Details
        '
        'StudentName
        '
        Me.StudentName.Width = 126
        '
        'chkDeceased
        '
        Me.chkDeceased.AutoSize = True
        Me.chkDeceased.Checked = True
        Me.chkDeceased.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDeceased.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeceased.Location = New System.Drawing.Point(37, 484)
        Me.chkDeceased.Name = "chkDeceased"
        Me.chkDeceased.Size = New System.Drawing.Size(83, 17)
        Me.chkDeceased.TabIndex = 13
        Me.chkDeceased.Text = "Deceased"
        Me.chkDeceased.UseVisualStyleBackColor = True
        '
        'chkDoNotContact
        '
        Me.chkDoNotContact.AutoSize = True
        Me.chkDoNotContact.Checked = True
        Me.chkDoNotContact.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDoNotContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotContact.Location = New System.Drawing.Point(152, 484)
        Me.chkDoNotContact.Name = "chkDoNotContact"
        Me.chkDoNotContact.Size = New System.Drawing.Size(114, 17)
        Me.chkDoNotContact.TabIndex = 14
        Me.chkDoNotContact.Text = "Do Not Contact"
        Me.chkDoNotContact.UseVisualStyleBackColor = True
        '
        'chkReunionCommittee
        '
        Me.chkReunionCommittee.AutoSize = True
        Me.chkReunionCommittee.Checked = True
        Me.chkReunionCommittee.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReunionCommittee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReunionCommittee.Location = New System.Drawing.Point(300, 484)
        Me.chkReunionCommittee.Name = "chkReunionCommittee"
        Me.chkReunionCommittee.Size = New System.Drawing.Size(135, 17)
        Me.chkReunionCommittee.TabIndex = 15
        Me.chkReunionCommittee.Text = "Reunion Committee"
        Me.chkReunionCommittee.UseVisualStyleBackColor = True
        '
        'chkAddressVerified
        '
        Me.chkAddressVerified.AutoSize = True
        Me.chkAddressVerified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddressVerified.Location = New System.Drawing.Point(505, 384)
        Me.chkAddressVerified.Name = "chkAddressVerified"
        Me.chkAddressVerified.Size = New System.Drawing.Size(118, 17)
        Me.chkAddressVerified.TabIndex = 11
        Me.chkAddressVerified.Text = "Address Verified"
        Me.chkAddressVerified.UseVisualStyleBackColor = True
        '
        'chkEmailVerified
        '
        Me.chkEmailVerified.AutoSize = True
        Me.chkEmailVerified.Checked = True
        Me.chkEmailVerified.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmailVerified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailVerified.Location = New System.Drawing.Point(425, 292)
        Me.chkEmailVerified.Name = "chkEmailVerified"
        Me.chkEmailVerified.Size = New System.Drawing.Size(103, 17)
        Me.chkEmailVerified.TabIndex = 9
        Me.chkEmailVerified.Text = "Email Verified"
        Me.chkEmailVerified.UseVisualStyleBackColor = True
        '
        'chkPhoneVerified
        '
        Me.chkPhoneVerified.AutoSize = True
        Me.chkPhoneVerified.Checked = True
        Me.chkPhoneVerified.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhoneVerified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhoneVerified.Location = New System.Drawing.Point(332, 332)
        Me.chkPhoneVerified.Name = "chkPhoneVerified"
        Me.chkPhoneVerified.Size = New System.Drawing.Size(129, 17)
        Me.chkPhoneVerified.TabIndex = 10
        Me.chkPhoneVerified.Text = "Phone No Verified"
        Me.chkPhoneVerified.UseVisualStyleBackColor = True
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.Location = New System.Drawing.Point(152, 125)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(201, 20)
        Me.txtFirstName.TabIndex = 97
        Me.txtFirstName.Text = "txtFirstName"
        '
        'txtCurrentLastName
        '
        Me.txtCurrentLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentLastName.Location = New System.Drawing.Point(152, 207)
        Me.txtCurrentLastName.Name = "txtCurrentLastName"
        Me.txtCurrentLastName.Size = New System.Drawing.Size(201, 20)
        Me.txtCurrentLastName.TabIndex = 1
        Me.txtCurrentLastName.Text = "txtCurrentLastName"
        '
        'txtCurrentName
        '
        Me.txtCurrentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentName.Location = New System.Drawing.Point(152, 248)
        Me.txtCurrentName.Name = "txtCurrentName"
        Me.txtCurrentName.Size = New System.Drawing.Size(201, 20)
        Me.txtCurrentName.TabIndex = 2
        Me.txtCurrentName.Text = "txtCurrentName"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddress.Location = New System.Drawing.Point(152, 289)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(250, 20)
        Me.txtEmailAddress.TabIndex = 3
        Me.txtEmailAddress.Text = "txtEmailAddress"
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(425, 408)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(118, 20)
        Me.txtZip.TabIndex = 8
        Me.txtZip.Text = "txtZip"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNumber.Location = New System.Drawing.Point(152, 332)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(153, 20)
        Me.txtPhoneNumber.TabIndex = 4
        Me.txtPhoneNumber.Text = "txtPhoneNumber"
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(152, 408)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(153, 20)
        Me.txtCity.TabIndex = 6
        Me.txtCity.Text = "txtCity"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine1.Location = New System.Drawing.Point(152, 382)
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(336, 20)
        Me.txtAddressLine1.TabIndex = 5
        Me.txtAddressLine1.Text = "txtAddressLine1"
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.Location = New System.Drawing.Point(328, 408)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(74, 20)
        Me.txtState.TabIndex = 7
        Me.txtState.Text = "txtState"
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(152, 525)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(400, 72)
        Me.txtNotes.TabIndex = 16
        Me.txtNotes.Text = "Notes"
        '
        'lblFullName
        '
        Me.lblFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.Location = New System.Drawing.Point(152, 79)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(201, 20)
        Me.lblFullName.TabIndex = 108
        Me.lblFullName.Text = "lblFullName"
        Me.lblFullName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 109
        Me.Label6.Text = "Name in School"
        '
        'lblLastName
        '
        Me.lblLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastName.Location = New System.Drawing.Point(152, 166)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(201, 20)
        Me.lblLastName.TabIndex = 110
        Me.lblLastName.Text = "lblLastName"
        Me.lblLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 210)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 13)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "Current Last Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 251)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 112
        Me.Label8.Text = "Current Full Name"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 528)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 113
        Me.Label9.Text = "Notes"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(34, 439)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 114
        Me.Label10.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.Location = New System.Drawing.Point(152, 439)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(153, 20)
        Me.txtCountry.TabIndex = 12
        Me.txtCountry.Text = "txtCountry"
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(454, 45)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(151, 31)
        Me.lblWarning.TabIndex = 116
        Me.lblWarning.Text = "lblWarning"
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNew.Location = New System.Drawing.Point(154, 608)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(140, 32)
        Me.cmdAddNew.TabIndex = 17
        Me.cmdAddNew.Text = "Add New Classmate"
        Me.cmdAddNew.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(321, 608)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(140, 32)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.Text = "Delete this Classmate"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(684, 608)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(140, 32)
        Me.cmdSave.TabIndex = 19
        Me.cmdSave.Text = "Save Changes"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'grpAddNew
        '
        Me.grpAddNew.Controls.Add(Me.cmdCancel)
        Me.grpAddNew.Controls.Add(Me.cmdCreate)
        Me.grpAddNew.Controls.Add(Me.txtAddLastName)
        Me.grpAddNew.Controls.Add(Me.txtAddFirstName)
        Me.grpAddNew.Controls.Add(Me.Label11)
        Me.grpAddNew.Controls.Add(Me.Label12)
        Me.grpAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAddNew.Location = New System.Drawing.Point(408, 88)
        Me.grpAddNew.Name = "grpAddNew"
        Me.grpAddNew.Size = New System.Drawing.Size(315, 179)
        Me.grpAddNew.TabIndex = 120
        Me.grpAddNew.TabStop = False
        Me.grpAddNew.Text = "Add New Contact"
        Me.grpAddNew.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(77, 131)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(101, 32)
        Me.cmdCancel.TabIndex = 104
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdCreate
        '
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Location = New System.Drawing.Point(198, 131)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(101, 32)
        Me.cmdCreate.TabIndex = 103
        Me.cmdCreate.Text = "Create Record"
        Me.cmdCreate.UseVisualStyleBackColor = True
        '
        'txtAddLastName
        '
        Me.txtAddLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddLastName.Location = New System.Drawing.Point(147, 80)
        Me.txtAddLastName.Name = "txtAddLastName"
        Me.txtAddLastName.Size = New System.Drawing.Size(153, 20)
        Me.txtAddLastName.TabIndex = 1
        Me.txtAddLastName.Text = "txtAddLastName"
        '
        'txtAddFirstName
        '
        Me.txtAddFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddFirstName.Location = New System.Drawing.Point(147, 37)
        Me.txtAddFirstName.Name = "txtAddFirstName"
        Me.txtAddFirstName.Size = New System.Drawing.Size(153, 20)
        Me.txtAddFirstName.TabIndex = 0
        Me.txtAddFirstName.Text = "txtAddFirstName"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(124, 13)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "Last Name in School"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "First Name"
        '
        'frmTooltips
        '
        Me.frmTooltips.IsBalloon = True
        Me.frmTooltips.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.frmTooltips.ToolTipTitle = "Info"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(729, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
        Me.PictureBox1.TabIndex = 121
        Me.PictureBox1.TabStop = False
        '
        'lblFirstName
        '
        Me.lblFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstName.Location = New System.Drawing.Point(152, 125)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(201, 20)
        Me.lblFirstName.TabIndex = 122
        Me.lblFirstName.Text = "lblFirstName"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEditName
        '
        Me.cmdEditName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditName.Location = New System.Drawing.Point(305, 145)
        Me.cmdEditName.Name = "cmdEditName"
        Me.cmdEditName.Size = New System.Drawing.Size(48, 19)
        Me.cmdEditName.TabIndex = 21
        Me.cmdEditName.Text = "Edit"
        Me.cmdEditName.UseVisualStyleBackColor = True
        '
        'txtLastName
        '
        Me.txtLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(152, 165)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(201, 20)
        Me.txtLastName.TabIndex = 0
        Me.txtLastName.Text = "txtLastName"
        '
        'cmdShowCurrent
        '
        Me.cmdShowCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowCurrent.Location = New System.Drawing.Point(756, 579)
        Me.cmdShowCurrent.Name = "cmdShowCurrent"
        Me.cmdShowCurrent.Size = New System.Drawing.Size(188, 23)
        Me.cmdShowCurrent.TabIndex = 123
        Me.cmdShowCurrent.Text = "Show Current Names"
        Me.cmdShowCurrent.UseVisualStyleBackColor = True
        '
        'frmContactManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1023, 652)
        Me.Controls.Add(Me.cmdShowCurrent)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.cmdEditName)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grpAddNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAddNew)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblFullName)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtAddressLine1)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtPhoneNumber)
        Me.Controls.Add(Me.txtZip)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.txtCurrentName)
        Me.Controls.Add(Me.txtCurrentLastName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.chkPhoneVerified)
        Me.Controls.Add(Me.chkEmailVerified)
        Me.Controls.Add(Me.chkAddressVerified)
        Me.Controls.Add(Me.chkReunionCommittee)
        Me.Controls.Add(Me.chkDoNotContact)
        Me.Controls.Add(Me.chkDeceased)
        Me.Controls.Add(Me.SeniorsListView)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblIDNumber)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.cmdExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmContactManagement"
        Me.Text = "NorreLio Application Contact Manager"
        Me.grpAddNew.ResumeLayout(False)
        Me.grpAddNew.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblIDNumber As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SeniorsListView As System.Windows.Forms.ListView
    Friend WithEvents StudentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkDeceased As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoNotContact As System.Windows.Forms.CheckBox
    Friend WithEvents chkReunionCommittee As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddressVerified As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailVerified As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhoneVerified As System.Windows.Forms.CheckBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrentLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrentName As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents cmdAddNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents grpAddNew As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents txtAddLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtAddFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents frmTooltips As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents cmdEditName As System.Windows.Forms.Button
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents cmdShowCurrent As System.Windows.Forms.Button
End Class
