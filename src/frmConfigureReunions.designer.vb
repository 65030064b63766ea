<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigureReunions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigureReunions))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.frmTooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ReunionsListView = New System.Windows.Forms.ListView()
        Me.StudentName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpAddNew = New System.Windows.Forms.GroupBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.txtAddDescription = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFacilityCountry = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtFacilityState = New System.Windows.Forms.TextBox()
        Me.txtFacilityAddress = New System.Windows.Forms.TextBox()
        Me.txtFacilityCity = New System.Windows.Forms.TextBox()
        Me.txtContactPhone = New System.Windows.Forms.TextBox()
        Me.txtFacilityZip = New System.Windows.Forms.TextBox()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblReunionID = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.dteReunionDate = New System.Windows.Forms.DateTimePicker()
        Me.txtReunionLocation = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLocationContact = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtStartTime = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFacilityCapacity = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdAddNew = New System.Windows.Forms.Button()
        Me.txtCharge = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tabReunions = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdDeleteActivity = New System.Windows.Forms.Button()
        Me.cmdSaveActivity = New System.Windows.Forms.Button()
        Me.cmdActivity = New System.Windows.Forms.Button()
        Me.lblActivityID = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtActivityLocation = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtActivityCharge = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtActivityStart = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dteActivityDate = New System.Windows.Forms.DateTimePicker()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtActivityCapacity = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtActivityEmail = New System.Windows.Forms.TextBox()
        Me.txtActivityPhone = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtActivityDescription = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtActivityCity = New System.Windows.Forms.TextBox()
        Me.txtActivityAddress = New System.Windows.Forms.TextBox()
        Me.txtActivityState = New System.Windows.Forms.TextBox()
        Me.txtActivityContact = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtActivityCountry = New System.Windows.Forms.TextBox()
        Me.txtActivityZip = New System.Windows.Forms.TextBox()
        Me.grpAddNew.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReunions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(685, 573)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(140, 32)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "Save Changes"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(945, 573)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(57, 32)
        Me.cmdExit.TabIndex = 16
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmTooltips
        '
        Me.frmTooltips.IsBalloon = True
        Me.frmTooltips.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.frmTooltips.ToolTipTitle = "Info"
        '
        'ReunionsListView
        '
        Me.ReunionsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StudentName})
        Me.ReunionsListView.FullRowSelect = True
        Me.ReunionsListView.GridLines = True
        Me.ReunionsListView.HideSelection = False
        Me.ReunionsListView.Location = New System.Drawing.Point(685, 197)
        Me.ReunionsListView.MultiSelect = False
        Me.ReunionsListView.Name = "ReunionsListView"
        Me.ReunionsListView.Size = New System.Drawing.Size(317, 356)
        Me.ReunionsListView.TabIndex = 126
        Me.ReunionsListView.UseCompatibleStateImageBehavior = False
        Me.ReunionsListView.View = System.Windows.Forms.View.Details
        '
        'StudentName
        '
        Me.StudentName.Width = 241
        '
        'grpAddNew
        '
        Me.grpAddNew.Controls.Add(Me.cmdCancel)
        Me.grpAddNew.Controls.Add(Me.cmdCreate)
        Me.grpAddNew.Controls.Add(Me.txtAddDescription)
        Me.grpAddNew.Controls.Add(Me.Label12)
        Me.grpAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAddNew.Location = New System.Drawing.Point(353, 61)
        Me.grpAddNew.Name = "grpAddNew"
        Me.grpAddNew.Size = New System.Drawing.Size(354, 121)
        Me.grpAddNew.TabIndex = 146
        Me.grpAddNew.TabStop = False
        Me.grpAddNew.Text = "Add New Reunion"
        Me.grpAddNew.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(31, 76)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(101, 32)
        Me.cmdCancel.TabIndex = 104
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdCreate
        '
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Location = New System.Drawing.Point(242, 73)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(101, 32)
        Me.cmdCreate.TabIndex = 103
        Me.cmdCreate.Text = "Create Record"
        Me.cmdCreate.UseVisualStyleBackColor = True
        '
        'txtAddDescription
        '
        Me.txtAddDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddDescription.Location = New System.Drawing.Point(138, 33)
        Me.txtAddDescription.Name = "txtAddDescription"
        Me.txtAddDescription.Size = New System.Drawing.Size(205, 20)
        Me.txtAddDescription.TabIndex = 101
        Me.txtAddDescription.Text = "txtAddDescription"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(7, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(122, 13)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "Reunion Description"
        '
        'txtFacilityCountry
        '
        Me.txtFacilityCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacilityCountry.Location = New System.Drawing.Point(143, 250)
        Me.txtFacilityCountry.Name = "txtFacilityCountry"
        Me.txtFacilityCountry.Size = New System.Drawing.Size(153, 20)
        Me.txtFacilityCountry.TabIndex = 13
        Me.txtFacilityCountry.Text = "txtFacilityCountry"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(17, 253)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 144
        Me.Label10.Text = "Country"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(25, 498)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 143
        Me.Label9.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(151, 495)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(400, 72)
        Me.txtNotes.TabIndex = 14
        Me.txtNotes.Text = "Notes"
        '
        'txtFacilityState
        '
        Me.txtFacilityState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacilityState.Location = New System.Drawing.Point(319, 224)
        Me.txtFacilityState.Name = "txtFacilityState"
        Me.txtFacilityState.Size = New System.Drawing.Size(74, 20)
        Me.txtFacilityState.TabIndex = 11
        Me.txtFacilityState.Text = "txtFacilityState"
        '
        'txtFacilityAddress
        '
        Me.txtFacilityAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacilityAddress.Location = New System.Drawing.Point(143, 198)
        Me.txtFacilityAddress.Name = "txtFacilityAddress"
        Me.txtFacilityAddress.Size = New System.Drawing.Size(210, 20)
        Me.txtFacilityAddress.TabIndex = 9
        Me.txtFacilityAddress.Text = "txtFacilityAddress"
        '
        'txtFacilityCity
        '
        Me.txtFacilityCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacilityCity.Location = New System.Drawing.Point(143, 224)
        Me.txtFacilityCity.Name = "txtFacilityCity"
        Me.txtFacilityCity.Size = New System.Drawing.Size(153, 20)
        Me.txtFacilityCity.TabIndex = 10
        Me.txtFacilityCity.Text = "txtFacilityCity"
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactPhone.Location = New System.Drawing.Point(143, 153)
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.Size = New System.Drawing.Size(153, 20)
        Me.txtContactPhone.TabIndex = 8
        Me.txtContactPhone.Text = "txtContactPhone"
        '
        'txtFacilityZip
        '
        Me.txtFacilityZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacilityZip.Location = New System.Drawing.Point(413, 224)
        Me.txtFacilityZip.Name = "txtFacilityZip"
        Me.txtFacilityZip.Size = New System.Drawing.Size(118, 20)
        Me.txtFacilityZip.TabIndex = 12
        Me.txtFacilityZip.Text = "txtFacilityZip"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactEmail.Location = New System.Drawing.Point(143, 113)
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtContactEmail.TabIndex = 7
        Me.txtContactEmail.Text = "txtContactEmail"
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(405, 20)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(294, 20)
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.Text = "txtDescription"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 13)
        Me.Label5.TabIndex = 133
        Me.Label5.Text = "Facility Address"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 132
        Me.Label4.Text = "Phone Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "Email Address"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Reunion Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(277, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 13)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "Reunion Description"
        '
        'lblReunionID
        '
        Me.lblReunionID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReunionID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReunionID.Location = New System.Drawing.Point(154, 19)
        Me.lblReunionID.Name = "lblReunionID"
        Me.lblReunionID.Size = New System.Drawing.Size(98, 20)
        Me.lblReunionID.TabIndex = 128
        Me.lblReunionID.Text = "lblReunionID"
        Me.lblReunionID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.Location = New System.Drawing.Point(26, 23)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(63, 13)
        Me.lblContact.TabIndex = 127
        Me.lblContact.Text = "IDNumber"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(787, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
        Me.PictureBox1.TabIndex = 148
        Me.PictureBox1.TabStop = False
        '
        'dteReunionDate
        '
        Me.dteReunionDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dteReunionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dteReunionDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dteReunionDate.Location = New System.Drawing.Point(153, 100)
        Me.dteReunionDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dteReunionDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dteReunionDate.Name = "dteReunionDate"
        Me.dteReunionDate.Size = New System.Drawing.Size(154, 20)
        Me.dteReunionDate.TabIndex = 2
        '
        'txtReunionLocation
        '
        Me.txtReunionLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReunionLocation.Location = New System.Drawing.Point(143, 6)
        Me.txtReunionLocation.Name = "txtReunionLocation"
        Me.txtReunionLocation.Size = New System.Drawing.Size(153, 20)
        Me.txtReunionLocation.TabIndex = 4
        Me.txtReunionLocation.Text = "txtReunionLocation"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 150
        Me.Label6.Text = "Reunion Location"
        '
        'txtLocationContact
        '
        Me.txtLocationContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocationContact.Location = New System.Drawing.Point(144, 78)
        Me.txtLocationContact.Name = "txtLocationContact"
        Me.txtLocationContact.Size = New System.Drawing.Size(250, 20)
        Me.txtLocationContact.TabIndex = 6
        Me.txtLocationContact.Text = "txtLocationContact"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 152
        Me.Label7.Text = "Facility Contact"
        '
        'txtStartTime
        '
        Me.txtStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartTime.Location = New System.Drawing.Point(153, 134)
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.Size = New System.Drawing.Size(153, 20)
        Me.txtStartTime.TabIndex = 3
        Me.txtStartTime.Text = "txtStartTime"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(26, 137)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 13)
        Me.Label8.TabIndex = 154
        Me.Label8.Text = "Reunion Start Time"
        '
        'txtFacilityCapacity
        '
        Me.txtFacilityCapacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacilityCapacity.Location = New System.Drawing.Point(145, 43)
        Me.txtFacilityCapacity.Name = "txtFacilityCapacity"
        Me.txtFacilityCapacity.Size = New System.Drawing.Size(153, 20)
        Me.txtFacilityCapacity.TabIndex = 5
        Me.txtFacilityCapacity.Text = "txtFacilityCapacity"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(18, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 156
        Me.Label13.Text = "Facility Capacity"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(327, 573)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(140, 32)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.Text = "Delete this Reunion"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNew.Location = New System.Drawing.Point(151, 573)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(140, 32)
        Me.cmdAddNew.TabIndex = 17
        Me.cmdAddNew.Text = "Add New Reunion"
        Me.cmdAddNew.UseVisualStyleBackColor = True
        '
        'txtCharge
        '
        Me.txtCharge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCharge.Location = New System.Drawing.Point(154, 61)
        Me.txtCharge.Name = "txtCharge"
        Me.txtCharge.Size = New System.Drawing.Size(153, 20)
        Me.txtCharge.TabIndex = 1
        Me.txtCharge.Text = "txtCharge"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(27, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(125, 13)
        Me.Label11.TabIndex = 160
        Me.Label11.Text = "Charge Per Attendee"
        '
        'tabReunions
        '
        Me.tabReunions.Controls.Add(Me.TabPage1)
        Me.tabReunions.Controls.Add(Me.TabPage2)
        Me.tabReunions.Location = New System.Drawing.Point(28, 175)
        Me.tabReunions.Name = "tabReunions"
        Me.tabReunions.SelectedIndex = 0
        Me.tabReunions.Size = New System.Drawing.Size(638, 301)
        Me.tabReunions.TabIndex = 161
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtFacilityCapacity)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtContactEmail)
        Me.TabPage1.Controls.Add(Me.txtContactPhone)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtReunionLocation)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtFacilityCity)
        Me.TabPage1.Controls.Add(Me.txtFacilityAddress)
        Me.TabPage1.Controls.Add(Me.txtFacilityState)
        Me.TabPage1.Controls.Add(Me.txtLocationContact)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtFacilityCountry)
        Me.TabPage1.Controls.Add(Me.txtFacilityZip)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(630, 275)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Reunion Facility Detail"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmdDeleteActivity)
        Me.TabPage2.Controls.Add(Me.cmdSaveActivity)
        Me.TabPage2.Controls.Add(Me.cmdActivity)
        Me.TabPage2.Controls.Add(Me.lblActivityID)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.txtActivityLocation)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtActivityCharge)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtActivityStart)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.dteActivityDate)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.txtActivityCapacity)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.txtActivityEmail)
        Me.TabPage2.Controls.Add(Me.txtActivityPhone)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtActivityDescription)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtActivityCity)
        Me.TabPage2.Controls.Add(Me.txtActivityAddress)
        Me.TabPage2.Controls.Add(Me.txtActivityState)
        Me.TabPage2.Controls.Add(Me.txtActivityContact)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtActivityCountry)
        Me.TabPage2.Controls.Add(Me.txtActivityZip)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(630, 275)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Additional Activities"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmdDeleteActivity
        '
        Me.cmdDeleteActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteActivity.Location = New System.Drawing.Point(331, 250)
        Me.cmdDeleteActivity.Name = "cmdDeleteActivity"
        Me.cmdDeleteActivity.Size = New System.Drawing.Size(78, 23)
        Me.cmdDeleteActivity.TabIndex = 186
        Me.cmdDeleteActivity.Text = "Delete"
        Me.cmdDeleteActivity.UseVisualStyleBackColor = True
        '
        'cmdSaveActivity
        '
        Me.cmdSaveActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveActivity.Location = New System.Drawing.Point(563, 250)
        Me.cmdSaveActivity.Name = "cmdSaveActivity"
        Me.cmdSaveActivity.Size = New System.Drawing.Size(67, 23)
        Me.cmdSaveActivity.TabIndex = 185
        Me.cmdSaveActivity.Text = "Save"
        Me.cmdSaveActivity.UseVisualStyleBackColor = True
        '
        'cmdActivity
        '
        Me.cmdActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActivity.Location = New System.Drawing.Point(417, 250)
        Me.cmdActivity.Name = "cmdActivity"
        Me.cmdActivity.Size = New System.Drawing.Size(140, 23)
        Me.cmdActivity.TabIndex = 184
        Me.cmdActivity.Text = "Add New Activity"
        Me.cmdActivity.UseVisualStyleBackColor = True
        '
        'lblActivityID
        '
        Me.lblActivityID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityID.Location = New System.Drawing.Point(488, 9)
        Me.lblActivityID.Name = "lblActivityID"
        Me.lblActivityID.Size = New System.Drawing.Size(98, 20)
        Me.lblActivityID.TabIndex = 183
        Me.lblActivityID.Text = "lblActivityID"
        Me.lblActivityID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(411, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 13)
        Me.Label26.TabIndex = 182
        Me.Label26.Text = "ActivityID"
        '
        'txtActivityLocation
        '
        Me.txtActivityLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityLocation.Location = New System.Drawing.Point(434, 43)
        Me.txtActivityLocation.Name = "txtActivityLocation"
        Me.txtActivityLocation.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityLocation.TabIndex = 180
        Me.txtActivityLocation.Text = "txtActivityLocation"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(307, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(102, 13)
        Me.Label24.TabIndex = 181
        Me.Label24.Text = "Activity Location"
        '
        'txtActivityCharge
        '
        Me.txtActivityCharge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityCharge.Location = New System.Drawing.Point(434, 78)
        Me.txtActivityCharge.Name = "txtActivityCharge"
        Me.txtActivityCharge.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityCharge.TabIndex = 174
        Me.txtActivityCharge.Text = "txtActivityCharge"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(307, 81)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(125, 13)
        Me.Label21.TabIndex = 179
        Me.Label21.Text = "Charge Per Attendee"
        '
        'txtActivityStart
        '
        Me.txtActivityStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityStart.Location = New System.Drawing.Point(433, 151)
        Me.txtActivityStart.Name = "txtActivityStart"
        Me.txtActivityStart.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityStart.TabIndex = 176
        Me.txtActivityStart.Text = "txtActivityStart"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(306, 154)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 13)
        Me.Label22.TabIndex = 178
        Me.Label22.Text = "Activity Start Time"
        '
        'dteActivityDate
        '
        Me.dteActivityDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dteActivityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dteActivityDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dteActivityDate.Location = New System.Drawing.Point(433, 117)
        Me.dteActivityDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dteActivityDate.MinDate = New Date(1975, 1, 1, 0, 0, 0, 0)
        Me.dteActivityDate.Name = "dteActivityDate"
        Me.dteActivityDate.Size = New System.Drawing.Size(154, 20)
        Me.dteActivityDate.TabIndex = 175
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(306, 117)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 13)
        Me.Label23.TabIndex = 177
        Me.Label23.Text = "Activity Date"
        '
        'txtActivityCapacity
        '
        Me.txtActivityCapacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityCapacity.Location = New System.Drawing.Point(146, 43)
        Me.txtActivityCapacity.Name = "txtActivityCapacity"
        Me.txtActivityCapacity.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityCapacity.TabIndex = 158
        Me.txtActivityCapacity.Text = "txtActivityCapacity"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(18, 116)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 167
        Me.Label14.Text = "Email Address"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(18, 156)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 168
        Me.Label15.Text = "Phone Number"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 196)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 13)
        Me.Label16.TabIndex = 169
        Me.Label16.Text = "Facility Address"
        '
        'txtActivityEmail
        '
        Me.txtActivityEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityEmail.Location = New System.Drawing.Point(144, 113)
        Me.txtActivityEmail.Name = "txtActivityEmail"
        Me.txtActivityEmail.Size = New System.Drawing.Size(155, 20)
        Me.txtActivityEmail.TabIndex = 160
        Me.txtActivityEmail.Text = "txtActivityEmail"
        '
        'txtActivityPhone
        '
        Me.txtActivityPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityPhone.Location = New System.Drawing.Point(144, 153)
        Me.txtActivityPhone.Name = "txtActivityPhone"
        Me.txtActivityPhone.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityPhone.TabIndex = 161
        Me.txtActivityPhone.Text = "txtActivityPhone"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(19, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 13)
        Me.Label17.TabIndex = 173
        Me.Label17.Text = "Facility Capacity"
        '
        'txtActivityDescription
        '
        Me.txtActivityDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityDescription.Location = New System.Drawing.Point(144, 6)
        Me.txtActivityDescription.Name = "txtActivityDescription"
        Me.txtActivityDescription.Size = New System.Drawing.Size(223, 20)
        Me.txtActivityDescription.TabIndex = 157
        Me.txtActivityDescription.Text = "txtActivityDescription"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(17, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 13)
        Me.Label18.TabIndex = 171
        Me.Label18.Text = "Activity Description"
        '
        'txtActivityCity
        '
        Me.txtActivityCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityCity.Location = New System.Drawing.Point(144, 219)
        Me.txtActivityCity.Name = "txtActivityCity"
        Me.txtActivityCity.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityCity.TabIndex = 163
        Me.txtActivityCity.Text = "txtActivityCity"
        '
        'txtActivityAddress
        '
        Me.txtActivityAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityAddress.Location = New System.Drawing.Point(144, 193)
        Me.txtActivityAddress.Name = "txtActivityAddress"
        Me.txtActivityAddress.Size = New System.Drawing.Size(210, 20)
        Me.txtActivityAddress.TabIndex = 162
        Me.txtActivityAddress.Text = "txtActivityAddress"
        '
        'txtActivityState
        '
        Me.txtActivityState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityState.Location = New System.Drawing.Point(320, 219)
        Me.txtActivityState.Name = "txtActivityState"
        Me.txtActivityState.Size = New System.Drawing.Size(74, 20)
        Me.txtActivityState.TabIndex = 164
        Me.txtActivityState.Text = "txtActivityState"
        '
        'txtActivityContact
        '
        Me.txtActivityContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityContact.Location = New System.Drawing.Point(145, 78)
        Me.txtActivityContact.Name = "txtActivityContact"
        Me.txtActivityContact.Size = New System.Drawing.Size(154, 20)
        Me.txtActivityContact.TabIndex = 159
        Me.txtActivityContact.Text = "txtActivityContact"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(18, 248)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 13)
        Me.Label19.TabIndex = 170
        Me.Label19.Text = "Country"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(18, 81)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(95, 13)
        Me.Label20.TabIndex = 172
        Me.Label20.Text = "Facility Contact"
        '
        'txtActivityCountry
        '
        Me.txtActivityCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityCountry.Location = New System.Drawing.Point(144, 245)
        Me.txtActivityCountry.Name = "txtActivityCountry"
        Me.txtActivityCountry.Size = New System.Drawing.Size(153, 20)
        Me.txtActivityCountry.TabIndex = 166
        Me.txtActivityCountry.Text = "txtActivityCountry"
        '
        'txtActivityZip
        '
        Me.txtActivityZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityZip.Location = New System.Drawing.Point(414, 219)
        Me.txtActivityZip.Name = "txtActivityZip"
        Me.txtActivityZip.Size = New System.Drawing.Size(118, 20)
        Me.txtActivityZip.TabIndex = 165
        Me.txtActivityZip.Text = "txtActivityZip"
        '
        'frmConfigureReunions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1037, 628)
        Me.Controls.Add(Me.tabReunions)
        Me.Controls.Add(Me.txtCharge)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAddNew)
        Me.Controls.Add(Me.txtStartTime)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.dteReunionDate)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grpAddNew)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblReunionID)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.ReunionsListView)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfigureReunions"
        Me.Text = "NorreLio  Configure Reunions"
        Me.grpAddNew.ResumeLayout(False)
        Me.grpAddNew.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReunions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents frmTooltips As System.Windows.Forms.ToolTip
    Friend WithEvents ReunionsListView As System.Windows.Forms.ListView
    Friend WithEvents StudentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpAddNew As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents txtAddDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFacilityCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtFacilityState As System.Windows.Forms.TextBox
    Friend WithEvents txtFacilityAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtFacilityCity As System.Windows.Forms.TextBox
    Friend WithEvents txtContactPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtFacilityZip As System.Windows.Forms.TextBox
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblReunionID As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtReunionLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLocationContact As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtStartTime As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFacilityCapacity As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdAddNew As System.Windows.Forms.Button
    Friend WithEvents txtCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tabReunions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtActivityCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtActivityStart As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtActivityCapacity As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtActivityEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtActivityDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtActivityCity As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityState As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityContact As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtActivityCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityZip As System.Windows.Forms.TextBox
    Friend WithEvents lblActivityID As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtActivityLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dteReunionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteActivityDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSaveActivity As System.Windows.Forms.Button
    Friend WithEvents cmdActivity As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteActivity As System.Windows.Forms.Button
End Class
