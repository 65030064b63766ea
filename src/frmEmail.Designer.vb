<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmail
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmail))
    Me.cmdSendAll = New System.Windows.Forms.Button()
    Me.cmdExit = New System.Windows.Forms.Button()
    Me.lblSalutation = New System.Windows.Forms.Label()
    Me.cmdNext = New System.Windows.Forms.Button()
    Me.lblPhoneNumber = New System.Windows.Forms.Label()
    Me.lblEmail = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.lblZip = New System.Windows.Forms.Label()
    Me.lblState = New System.Windows.Forms.Label()
    Me.lblCity = New System.Windows.Forms.Label()
    Me.lblStreetAddress = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lblEmailAddressee = New System.Windows.Forms.Label()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.chkContactInfo = New System.Windows.Forms.CheckBox()
    Me.lblContact = New System.Windows.Forms.Label()
    Me.chkParagraph3 = New System.Windows.Forms.CheckBox()
    Me.chkParagraph2 = New System.Windows.Forms.CheckBox()
    Me.chkParagraph1 = New System.Windows.Forms.CheckBox()
    Me.cmdSend = New System.Windows.Forms.Button()
    Me.cmdMerge = New System.Windows.Forms.Button()
    Me.txtParagraph3 = New System.Windows.Forms.RichTextBox()
    Me.lblParagraph3 = New System.Windows.Forms.Label()
    Me.txtParagraph2 = New System.Windows.Forms.TextBox()
    Me.lblParagraph2 = New System.Windows.Forms.Label()
    Me.txtParagraph1 = New System.Windows.Forms.TextBox()
    Me.lblParagraph1 = New System.Windows.Forms.Label()
    Me.lblSalutation2 = New System.Windows.Forms.Label()
    Me.txtSubject = New System.Windows.Forms.TextBox()
    Me.lblSubject = New System.Windows.Forms.Label()
    Me.lblEmailAddress = New System.Windows.Forms.Label()
    Me.RadioButton1 = New System.Windows.Forms.RadioButton()
    Me.RadioButton2 = New System.Windows.Forms.RadioButton()
    Me.RadioButton3 = New System.Windows.Forms.RadioButton()
    Me.RadioButton4 = New System.Windows.Forms.RadioButton()
    Me.RadioButton5 = New System.Windows.Forms.RadioButton()
    Me.txtNameLike = New System.Windows.Forms.TextBox()
    Me.RadioButton6 = New System.Windows.Forms.RadioButton()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.lblCurrentLastName = New System.Windows.Forms.Label()
    Me.lblRecordCount = New System.Windows.Forms.Label()
    Me.lblIDNumber = New System.Windows.Forms.Label()
    Me.SeniorsListView = New System.Windows.Forms.ListView()
    Me.StudentName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.cmbReunions = New System.Windows.Forms.ComboBox()
    Me.frmTooltips = New System.Windows.Forms.ToolTip(Me.components)
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txtClosing = New System.Windows.Forms.RichTextBox()
    Me.lblSuccessfulCount = New System.Windows.Forms.Label()
    Me.lblCountry = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
    Me.lblAttachment = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.cmdFindAttachment = New System.Windows.Forms.Button()
    Me.cmdShowCurrent = New System.Windows.Forms.Button()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdSendAll
    '
    Me.cmdSendAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSendAll.Location = New System.Drawing.Point(394, 740)
    Me.cmdSendAll.Name = "cmdSendAll"
    Me.cmdSendAll.Size = New System.Drawing.Size(120, 32)
    Me.cmdSendAll.TabIndex = 16
    Me.cmdSendAll.Text = "Send All"
    Me.cmdSendAll.UseVisualStyleBackColor = True
    '
    'cmdExit
    '
    Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdExit.Location = New System.Drawing.Point(1017, 710)
    Me.cmdExit.Name = "cmdExit"
    Me.cmdExit.Size = New System.Drawing.Size(57, 32)
    Me.cmdExit.TabIndex = 17
    Me.cmdExit.Text = "Exit"
    Me.cmdExit.UseVisualStyleBackColor = True
    '
    'lblSalutation
    '
    Me.lblSalutation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSalutation.Location = New System.Drawing.Point(193, 111)
    Me.lblSalutation.Name = "lblSalutation"
    Me.lblSalutation.Size = New System.Drawing.Size(253, 20)
    Me.lblSalutation.TabIndex = 64
    Me.lblSalutation.Text = "lblSalutation"
    Me.lblSalutation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cmdNext
    '
    Me.cmdNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdNext.Location = New System.Drawing.Point(179, 740)
    Me.cmdNext.Name = "cmdNext"
    Me.cmdNext.Size = New System.Drawing.Size(57, 32)
    Me.cmdNext.TabIndex = 14
    Me.cmdNext.Text = "Next"
    Me.cmdNext.UseVisualStyleBackColor = True
    '
    'lblPhoneNumber
    '
    Me.lblPhoneNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPhoneNumber.Location = New System.Drawing.Point(512, 458)
    Me.lblPhoneNumber.Name = "lblPhoneNumber"
    Me.lblPhoneNumber.Size = New System.Drawing.Size(253, 20)
    Me.lblPhoneNumber.TabIndex = 62
    Me.lblPhoneNumber.Text = "lblPhoneNumber"
    Me.lblPhoneNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblEmail
    '
    Me.lblEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblEmail.Location = New System.Drawing.Point(512, 405)
    Me.lblEmail.Name = "lblEmail"
    Me.lblEmail.Size = New System.Drawing.Size(339, 20)
    Me.lblEmail.TabIndex = 61
    Me.lblEmail.Text = "lblEmail"
    Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label7.Location = New System.Drawing.Point(509, 436)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(90, 13)
    Me.Label7.TabIndex = 60
    Me.Label7.Text = "Phone Number"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.Location = New System.Drawing.Point(509, 385)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(86, 13)
    Me.Label6.TabIndex = 59
    Me.Label6.Text = "Email Address"
    '
    'lblZip
    '
    Me.lblZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblZip.Location = New System.Drawing.Point(384, 435)
    Me.lblZip.Name = "lblZip"
    Me.lblZip.Size = New System.Drawing.Size(86, 20)
    Me.lblZip.TabIndex = 58
    Me.lblZip.Text = "lblZip"
    Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblState
    '
    Me.lblState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblState.Location = New System.Drawing.Point(347, 435)
    Me.lblState.Name = "lblState"
    Me.lblState.Size = New System.Drawing.Size(31, 20)
    Me.lblState.TabIndex = 57
    Me.lblState.Text = "ST"
    Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblCity
    '
    Me.lblCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCity.Location = New System.Drawing.Point(217, 435)
    Me.lblCity.Name = "lblCity"
    Me.lblCity.Size = New System.Drawing.Size(124, 20)
    Me.lblCity.TabIndex = 56
    Me.lblCity.Text = "lblCity"
    Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblStreetAddress
    '
    Me.lblStreetAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblStreetAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblStreetAddress.Location = New System.Drawing.Point(217, 405)
    Me.lblStreetAddress.Name = "lblStreetAddress"
    Me.lblStreetAddress.Size = New System.Drawing.Size(253, 20)
    Me.lblStreetAddress.TabIndex = 55
    Me.lblStreetAddress.Text = "lblStreetAddress"
    Me.lblStreetAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(214, 381)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(52, 13)
    Me.Label1.TabIndex = 54
    Me.Label1.Text = "Address"
    '
    'lblEmailAddressee
    '
    Me.lblEmailAddressee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblEmailAddressee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblEmailAddressee.Location = New System.Drawing.Point(193, 36)
    Me.lblEmailAddressee.Name = "lblEmailAddressee"
    Me.lblEmailAddressee.Size = New System.Drawing.Size(253, 20)
    Me.lblEmailAddressee.TabIndex = 53
    Me.lblEmailAddressee.Text = "lblEmailAddressee"
    Me.lblEmailAddressee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'PictureBox1
    '
    Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(859, 14)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
    Me.PictureBox1.TabIndex = 52
    Me.PictureBox1.TabStop = False
    '
    'chkContactInfo
    '
    Me.chkContactInfo.AutoSize = True
    Me.chkContactInfo.Checked = True
    Me.chkContactInfo.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkContactInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkContactInfo.Location = New System.Drawing.Point(54, 381)
    Me.chkContactInfo.Name = "chkContactInfo"
    Me.chkContactInfo.Size = New System.Drawing.Size(142, 17)
    Me.chkContactInfo.TabIndex = 51
    Me.chkContactInfo.Text = "Include Contact Info"
    Me.chkContactInfo.UseVisualStyleBackColor = True
    '
    'lblContact
    '
    Me.lblContact.AutoSize = True
    Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContact.Location = New System.Drawing.Point(51, 354)
    Me.lblContact.Name = "lblContact"
    Me.lblContact.Size = New System.Drawing.Size(77, 13)
    Me.lblContact.TabIndex = 50
    Me.lblContact.Text = "Contact Info"
    '
    'chkParagraph3
    '
    Me.chkParagraph3.AutoSize = True
    Me.chkParagraph3.Checked = True
    Me.chkParagraph3.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkParagraph3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkParagraph3.Location = New System.Drawing.Point(52, 508)
    Me.chkParagraph3.Name = "chkParagraph3"
    Me.chkParagraph3.Size = New System.Drawing.Size(130, 17)
    Me.chkParagraph3.TabIndex = 49
    Me.chkParagraph3.Text = "Include Paragraph"
    Me.chkParagraph3.UseVisualStyleBackColor = True
    '
    'chkParagraph2
    '
    Me.chkParagraph2.AutoSize = True
    Me.chkParagraph2.Checked = True
    Me.chkParagraph2.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkParagraph2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkParagraph2.Location = New System.Drawing.Point(55, 288)
    Me.chkParagraph2.Name = "chkParagraph2"
    Me.chkParagraph2.Size = New System.Drawing.Size(130, 17)
    Me.chkParagraph2.TabIndex = 48
    Me.chkParagraph2.Text = "Include Paragraph"
    Me.chkParagraph2.UseVisualStyleBackColor = True
    '
    'chkParagraph1
    '
    Me.chkParagraph1.AutoSize = True
    Me.chkParagraph1.Checked = True
    Me.chkParagraph1.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkParagraph1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkParagraph1.Location = New System.Drawing.Point(57, 191)
    Me.chkParagraph1.Name = "chkParagraph1"
    Me.chkParagraph1.Size = New System.Drawing.Size(130, 17)
    Me.chkParagraph1.TabIndex = 47
    Me.chkParagraph1.Text = "Include Paragraph"
    Me.chkParagraph1.UseVisualStyleBackColor = True
    '
    'cmdSend
    '
    Me.cmdSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSend.Location = New System.Drawing.Point(253, 740)
    Me.cmdSend.Name = "cmdSend"
    Me.cmdSend.Size = New System.Drawing.Size(120, 32)
    Me.cmdSend.TabIndex = 15
    Me.cmdSend.Text = "Send this Email"
    Me.cmdSend.UseVisualStyleBackColor = True
    '
    'cmdMerge
    '
    Me.cmdMerge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdMerge.Location = New System.Drawing.Point(52, 740)
    Me.cmdMerge.Name = "cmdMerge"
    Me.cmdMerge.Size = New System.Drawing.Size(108, 32)
    Me.cmdMerge.TabIndex = 13
    Me.cmdMerge.Text = "Gather Data"
    Me.cmdMerge.UseVisualStyleBackColor = True
    '
    'txtParagraph3
    '
    Me.txtParagraph3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtParagraph3.Location = New System.Drawing.Point(193, 481)
    Me.txtParagraph3.Name = "txtParagraph3"
    Me.txtParagraph3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
    Me.txtParagraph3.Size = New System.Drawing.Size(656, 93)
    Me.txtParagraph3.TabIndex = 3
    Me.txtParagraph3.Text = ""
    '
    'lblParagraph3
    '
    Me.lblParagraph3.AutoSize = True
    Me.lblParagraph3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblParagraph3.Location = New System.Drawing.Point(49, 481)
    Me.lblParagraph3.Name = "lblParagraph3"
    Me.lblParagraph3.Size = New System.Drawing.Size(76, 13)
    Me.lblParagraph3.TabIndex = 43
    Me.lblParagraph3.Text = "Paragraph 3"
    '
    'txtParagraph2
    '
    Me.txtParagraph2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtParagraph2.Location = New System.Drawing.Point(193, 251)
    Me.txtParagraph2.Multiline = True
    Me.txtParagraph2.Name = "txtParagraph2"
    Me.txtParagraph2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtParagraph2.Size = New System.Drawing.Size(656, 88)
    Me.txtParagraph2.TabIndex = 2
    '
    'lblParagraph2
    '
    Me.lblParagraph2.AutoSize = True
    Me.lblParagraph2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblParagraph2.Location = New System.Drawing.Point(49, 251)
    Me.lblParagraph2.Name = "lblParagraph2"
    Me.lblParagraph2.Size = New System.Drawing.Size(76, 13)
    Me.lblParagraph2.TabIndex = 41
    Me.lblParagraph2.Text = "Paragraph 2"
    '
    'txtParagraph1
    '
    Me.txtParagraph1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtParagraph1.Location = New System.Drawing.Point(193, 155)
    Me.txtParagraph1.Multiline = True
    Me.txtParagraph1.Name = "txtParagraph1"
    Me.txtParagraph1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtParagraph1.Size = New System.Drawing.Size(656, 90)
    Me.txtParagraph1.TabIndex = 1
    '
    'lblParagraph1
    '
    Me.lblParagraph1.AutoSize = True
    Me.lblParagraph1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblParagraph1.Location = New System.Drawing.Point(49, 155)
    Me.lblParagraph1.Name = "lblParagraph1"
    Me.lblParagraph1.Size = New System.Drawing.Size(76, 13)
    Me.lblParagraph1.TabIndex = 39
    Me.lblParagraph1.Text = "Paragraph 1"
    '
    'lblSalutation2
    '
    Me.lblSalutation2.AutoSize = True
    Me.lblSalutation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSalutation2.Location = New System.Drawing.Point(49, 112)
    Me.lblSalutation2.Name = "lblSalutation2"
    Me.lblSalutation2.Size = New System.Drawing.Size(64, 13)
    Me.lblSalutation2.TabIndex = 38
    Me.lblSalutation2.Text = "Salutation"
    '
    'txtSubject
    '
    Me.txtSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSubject.Location = New System.Drawing.Point(193, 73)
    Me.txtSubject.Name = "txtSubject"
    Me.txtSubject.Size = New System.Drawing.Size(453, 20)
    Me.txtSubject.TabIndex = 0
    '
    'lblSubject
    '
    Me.lblSubject.AutoSize = True
    Me.lblSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSubject.Location = New System.Drawing.Point(49, 73)
    Me.lblSubject.Name = "lblSubject"
    Me.lblSubject.Size = New System.Drawing.Size(50, 13)
    Me.lblSubject.TabIndex = 36
    Me.lblSubject.Text = "Subject"
    '
    'lblEmailAddress
    '
    Me.lblEmailAddress.AutoSize = True
    Me.lblEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblEmailAddress.Location = New System.Drawing.Point(49, 36)
    Me.lblEmailAddress.Name = "lblEmailAddress"
    Me.lblEmailAddress.Size = New System.Drawing.Size(86, 13)
    Me.lblEmailAddress.TabIndex = 35
    Me.lblEmailAddress.Text = "Email Address"
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.Checked = True
    Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RadioButton1.Location = New System.Drawing.Point(52, 687)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(73, 17)
    Me.RadioButton1.TabIndex = 5
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "Email All"
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RadioButton2.Location = New System.Drawing.Point(153, 687)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(168, 17)
    Me.RadioButton2.TabIndex = 6
    Me.RadioButton2.Text = "Email Reunion Committee"
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'RadioButton3
    '
    Me.RadioButton3.AutoSize = True
    Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RadioButton3.Location = New System.Drawing.Point(351, 687)
    Me.RadioButton3.Name = "RadioButton3"
    Me.RadioButton3.Size = New System.Drawing.Size(131, 17)
    Me.RadioButton3.TabIndex = 7
    Me.RadioButton3.TabStop = True
    Me.RadioButton3.Text = "Email Verified Only"
    Me.RadioButton3.UseVisualStyleBackColor = True
    '
    'RadioButton4
    '
    Me.RadioButton4.AutoSize = True
    Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RadioButton4.Location = New System.Drawing.Point(519, 687)
    Me.RadioButton4.Name = "RadioButton4"
    Me.RadioButton4.Size = New System.Drawing.Size(146, 17)
    Me.RadioButton4.TabIndex = 8
    Me.RadioButton4.TabStop = True
    Me.RadioButton4.Text = "Email Unverified Only"
    Me.RadioButton4.UseVisualStyleBackColor = True
    '
    'RadioButton5
    '
    Me.RadioButton5.AutoSize = True
    Me.RadioButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RadioButton5.Location = New System.Drawing.Point(153, 711)
    Me.RadioButton5.Name = "RadioButton5"
    Me.RadioButton5.Size = New System.Drawing.Size(125, 17)
    Me.RadioButton5.TabIndex = 9
    Me.RadioButton5.Text = "Email Name 'Like'"
    Me.RadioButton5.UseVisualStyleBackColor = True
    '
    'txtNameLike
    '
    Me.txtNameLike.Enabled = False
    Me.txtNameLike.Location = New System.Drawing.Point(284, 710)
    Me.txtNameLike.Name = "txtNameLike"
    Me.txtNameLike.Size = New System.Drawing.Size(160, 20)
    Me.txtNameLike.TabIndex = 10
    '
    'RadioButton6
    '
    Me.RadioButton6.AutoSize = True
    Me.RadioButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RadioButton6.Location = New System.Drawing.Point(519, 711)
    Me.RadioButton6.Name = "RadioButton6"
    Me.RadioButton6.Size = New System.Drawing.Size(116, 17)
    Me.RadioButton6.TabIndex = 11
    Me.RadioButton6.Text = "Email Attendees"
    Me.RadioButton6.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(214, 354)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(112, 13)
    Me.Label2.TabIndex = 74
    Me.Label2.Text = "Current Last Name"
    '
    'lblCurrentLastName
    '
    Me.lblCurrentLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblCurrentLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCurrentLastName.Location = New System.Drawing.Point(347, 350)
    Me.lblCurrentLastName.Name = "lblCurrentLastName"
    Me.lblCurrentLastName.Size = New System.Drawing.Size(253, 20)
    Me.lblCurrentLastName.TabIndex = 75
    Me.lblCurrentLastName.Text = "lblCurrentLastName"
    Me.lblCurrentLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblRecordCount
    '
    Me.lblRecordCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblRecordCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRecordCount.Location = New System.Drawing.Point(495, 36)
    Me.lblRecordCount.Name = "lblRecordCount"
    Me.lblRecordCount.Size = New System.Drawing.Size(98, 20)
    Me.lblRecordCount.TabIndex = 76
    Me.lblRecordCount.Text = "lblRecordCount"
    Me.lblRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblIDNumber
    '
    Me.lblIDNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblIDNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblIDNumber.Location = New System.Drawing.Point(599, 36)
    Me.lblIDNumber.Name = "lblIDNumber"
    Me.lblIDNumber.Size = New System.Drawing.Size(98, 20)
    Me.lblIDNumber.TabIndex = 77
    Me.lblIDNumber.Text = "lblIDNumber"
    Me.lblIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'SeniorsListView
    '
    Me.SeniorsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StudentName})
    Me.SeniorsListView.FullRowSelect = True
    Me.SeniorsListView.GridLines = True
    Me.SeniorsListView.HideSelection = False
    Me.SeniorsListView.Location = New System.Drawing.Point(886, 141)
    Me.SeniorsListView.MultiSelect = False
    Me.SeniorsListView.Name = "SeniorsListView"
    Me.SeniorsListView.Size = New System.Drawing.Size(188, 462)
    Me.SeniorsListView.TabIndex = 91
    Me.SeniorsListView.UseCompatibleStateImageBehavior = False
    Me.SeniorsListView.View = System.Windows.Forms.View.Details
    '
    'cmbReunions
    '
    Me.cmbReunions.FormattingEnabled = True
    Me.cmbReunions.Location = New System.Drawing.Point(641, 710)
    Me.cmbReunions.Name = "cmbReunions"
    Me.cmbReunions.Size = New System.Drawing.Size(270, 21)
    Me.cmbReunions.TabIndex = 12
    '
    'frmTooltips
    '
    Me.frmTooltips.IsBalloon = True
    Me.frmTooltips.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
    Me.frmTooltips.ToolTipTitle = "Info"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(52, 590)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(48, 13)
    Me.Label3.TabIndex = 93
    Me.Label3.Text = "Closing"
    '
    'txtClosing
    '
    Me.txtClosing.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtClosing.Location = New System.Drawing.Point(193, 585)
    Me.txtClosing.Name = "txtClosing"
    Me.txtClosing.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
    Me.txtClosing.Size = New System.Drawing.Size(656, 42)
    Me.txtClosing.TabIndex = 4
    Me.txtClosing.Text = ""
    '
    'lblSuccessfulCount
    '
    Me.lblSuccessfulCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSuccessfulCount.Location = New System.Drawing.Point(542, 746)
    Me.lblSuccessfulCount.Name = "lblSuccessfulCount"
    Me.lblSuccessfulCount.Size = New System.Drawing.Size(253, 20)
    Me.lblSuccessfulCount.TabIndex = 95
    Me.lblSuccessfulCount.Text = "lblSuccessfulCount"
    Me.lblSuccessfulCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblCountry
    '
    Me.lblCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCountry.Location = New System.Drawing.Point(272, 458)
    Me.lblCountry.Name = "lblCountry"
    Me.lblCountry.Size = New System.Drawing.Size(198, 20)
    Me.lblCountry.TabIndex = 124
    Me.lblCountry.Text = "lblCountry"
    Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(216, 462)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(50, 13)
    Me.Label4.TabIndex = 123
    Me.Label4.Text = "Country"
    '
    'OpenFileDialog1
    '
    Me.OpenFileDialog1.FileName = "OpenFileDialog1"
    '
    'lblAttachment
    '
    Me.lblAttachment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAttachment.Location = New System.Drawing.Point(193, 648)
    Me.lblAttachment.Name = "lblAttachment"
    Me.lblAttachment.Size = New System.Drawing.Size(559, 20)
    Me.lblAttachment.TabIndex = 125
    Me.lblAttachment.Text = "lblAttachment"
    Me.lblAttachment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(54, 652)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(95, 13)
    Me.Label5.TabIndex = 126
    Me.Label5.Text = "Attachment File"
    '
    'cmdFindAttachment
    '
    Me.cmdFindAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdFindAttachment.Location = New System.Drawing.Point(758, 648)
    Me.cmdFindAttachment.Name = "cmdFindAttachment"
    Me.cmdFindAttachment.Size = New System.Drawing.Size(91, 22)
    Me.cmdFindAttachment.TabIndex = 165
    Me.cmdFindAttachment.Text = "Find File"
    Me.cmdFindAttachment.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.cmdFindAttachment.UseVisualStyleBackColor = True
    '
    'cmdShowCurrent
    '
    Me.cmdShowCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdShowCurrent.Location = New System.Drawing.Point(886, 604)
    Me.cmdShowCurrent.Name = "cmdShowCurrent"
    Me.cmdShowCurrent.Size = New System.Drawing.Size(188, 23)
    Me.cmdShowCurrent.TabIndex = 166
    Me.cmdShowCurrent.Text = "Show Current Names"
    Me.cmdShowCurrent.UseVisualStyleBackColor = True
    '
    'frmEmail
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(1086, 784)
    Me.Controls.Add(Me.cmdShowCurrent)
    Me.Controls.Add(Me.cmdFindAttachment)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.lblAttachment)
    Me.Controls.Add(Me.lblCountry)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.lblSuccessfulCount)
    Me.Controls.Add(Me.txtClosing)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.cmbReunions)
    Me.Controls.Add(Me.SeniorsListView)
    Me.Controls.Add(Me.lblIDNumber)
    Me.Controls.Add(Me.lblRecordCount)
    Me.Controls.Add(Me.lblCurrentLastName)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.RadioButton6)
    Me.Controls.Add(Me.txtNameLike)
    Me.Controls.Add(Me.RadioButton5)
    Me.Controls.Add(Me.RadioButton4)
    Me.Controls.Add(Me.RadioButton3)
    Me.Controls.Add(Me.RadioButton2)
    Me.Controls.Add(Me.RadioButton1)
    Me.Controls.Add(Me.cmdSendAll)
    Me.Controls.Add(Me.cmdExit)
    Me.Controls.Add(Me.lblSalutation)
    Me.Controls.Add(Me.cmdNext)
    Me.Controls.Add(Me.lblPhoneNumber)
    Me.Controls.Add(Me.lblEmail)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.lblZip)
    Me.Controls.Add(Me.lblState)
    Me.Controls.Add(Me.lblCity)
    Me.Controls.Add(Me.lblStreetAddress)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblEmailAddressee)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.chkContactInfo)
    Me.Controls.Add(Me.lblContact)
    Me.Controls.Add(Me.chkParagraph3)
    Me.Controls.Add(Me.chkParagraph2)
    Me.Controls.Add(Me.chkParagraph1)
    Me.Controls.Add(Me.cmdSend)
    Me.Controls.Add(Me.cmdMerge)
    Me.Controls.Add(Me.txtParagraph3)
    Me.Controls.Add(Me.lblParagraph3)
    Me.Controls.Add(Me.txtParagraph2)
    Me.Controls.Add(Me.lblParagraph2)
    Me.Controls.Add(Me.txtParagraph1)
    Me.Controls.Add(Me.lblParagraph1)
    Me.Controls.Add(Me.lblSalutation2)
    Me.Controls.Add(Me.txtSubject)
    Me.Controls.Add(Me.lblSubject)
    Me.Controls.Add(Me.lblEmailAddress)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmEmail"
    Me.Text = "NorreLio Email Generator"
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents cmdSendAll As System.Windows.Forms.Button
  Friend WithEvents cmdExit As System.Windows.Forms.Button
  Friend WithEvents lblSalutation As System.Windows.Forms.Label
  Friend WithEvents cmdNext As System.Windows.Forms.Button
  Friend WithEvents lblPhoneNumber As System.Windows.Forms.Label
  Friend WithEvents lblEmail As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents lblZip As System.Windows.Forms.Label
  Friend WithEvents lblState As System.Windows.Forms.Label
  Friend WithEvents lblCity As System.Windows.Forms.Label
  Friend WithEvents lblStreetAddress As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lblEmailAddressee As System.Windows.Forms.Label
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents chkContactInfo As System.Windows.Forms.CheckBox
  Friend WithEvents lblContact As System.Windows.Forms.Label
  Friend WithEvents chkParagraph3 As System.Windows.Forms.CheckBox
  Friend WithEvents chkParagraph2 As System.Windows.Forms.CheckBox
  Friend WithEvents chkParagraph1 As System.Windows.Forms.CheckBox
  Friend WithEvents cmdSend As System.Windows.Forms.Button
  Friend WithEvents cmdMerge As System.Windows.Forms.Button
  Friend WithEvents txtParagraph3 As System.Windows.Forms.RichTextBox
  Friend WithEvents lblParagraph3 As System.Windows.Forms.Label
  Friend WithEvents txtParagraph2 As System.Windows.Forms.TextBox
  Friend WithEvents lblParagraph2 As System.Windows.Forms.Label
  Friend WithEvents txtParagraph1 As System.Windows.Forms.TextBox
  Friend WithEvents lblParagraph1 As System.Windows.Forms.Label
  Friend WithEvents lblSalutation2 As System.Windows.Forms.Label
  Friend WithEvents txtSubject As System.Windows.Forms.TextBox
  Friend WithEvents lblSubject As System.Windows.Forms.Label
  Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
  Friend WithEvents txtNameLike As System.Windows.Forms.TextBox
  Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents lblCurrentLastName As System.Windows.Forms.Label
  Friend WithEvents lblRecordCount As System.Windows.Forms.Label
  Friend WithEvents lblIDNumber As System.Windows.Forms.Label
  Friend WithEvents SeniorsListView As System.Windows.Forms.ListView
  Friend WithEvents StudentName As System.Windows.Forms.ColumnHeader
  Friend WithEvents cmbReunions As System.Windows.Forms.ComboBox
  Friend WithEvents frmTooltips As System.Windows.Forms.ToolTip
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents txtClosing As System.Windows.Forms.RichTextBox
  Friend WithEvents lblSuccessfulCount As System.Windows.Forms.Label
  Friend WithEvents lblCountry As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents lblAttachment As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents cmdFindAttachment As System.Windows.Forms.Button
  Friend WithEvents cmdShowCurrent As System.Windows.Forms.Button
End Class
