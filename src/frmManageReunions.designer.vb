<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageReunions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageReunions))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.frmTooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCalculate = New System.Windows.Forms.Button()
        Me.SeniorsListView = New System.Windows.Forms.ListView()
        Me.StudentName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblIDNumber = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblReunionID = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblReunionDate = New System.Windows.Forms.Label()
        Me.cmdShowCurrent = New System.Windows.Forms.Button()
        Me.ReunionsListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblActivityID = New System.Windows.Forms.Label()
        Me.tabReunions = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTotalActivitiesDue = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBalanceDue = New System.Windows.Forms.Label()
        Me.chkCheckedIn = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumberAttending = New System.Windows.Forms.TextBox()
        Me.lblCostPerPerson = New System.Windows.Forms.Label()
        Me.txtAmountDue = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtAmountPaid = New System.Windows.Forms.TextBox()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPaymentMethod = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAttendees = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblActivityDate = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblActivityCharge = New System.Windows.Forms.Label()
        Me.chkActivityCheckedIn = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtActivityCount = New System.Windows.Forms.TextBox()
        Me.lblActivityCostPerPerson = New System.Windows.Forms.Label()
        Me.txtActivityNotes = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblActivityDesc = New System.Windows.Forms.Label()
        Me.txtActivityAttendees = New System.Windows.Forms.TextBox()
        Me.lblReunion = New System.Windows.Forms.Label()
        Me.lblReunionDescription = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblProcessing = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReunions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(619, 615)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(140, 32)
        Me.cmdSave.TabIndex = 122
        Me.cmdSave.Text = "Save Changes"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(781, 615)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(57, 32)
        Me.cmdExit.TabIndex = 121
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(623, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
        Me.PictureBox1.TabIndex = 124
        Me.PictureBox1.TabStop = False
        '
        'frmTooltips
        '
        Me.frmTooltips.IsBalloon = True
        Me.frmTooltips.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.frmTooltips.ToolTipTitle = "Info"
        '
        'cmdCalculate
        '
        Me.cmdCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalculate.Location = New System.Drawing.Point(464, 168)
        Me.cmdCalculate.Name = "cmdCalculate"
        Me.cmdCalculate.Size = New System.Drawing.Size(140, 32)
        Me.cmdCalculate.TabIndex = 170
        Me.cmdCalculate.Text = "Calculate Charges"
        Me.frmTooltips.SetToolTip(Me.cmdCalculate, resources.GetString("cmdCalculate.ToolTip"))
        Me.cmdCalculate.UseVisualStyleBackColor = True
        '
        'SeniorsListView
        '
        Me.SeniorsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StudentName})
        Me.SeniorsListView.FullRowSelect = True
        Me.SeniorsListView.GridLines = True
        Me.SeniorsListView.HideSelection = False
        Me.SeniorsListView.Location = New System.Drawing.Point(650, 126)
        Me.SeniorsListView.MultiSelect = False
        Me.SeniorsListView.Name = "SeniorsListView"
        Me.SeniorsListView.Size = New System.Drawing.Size(188, 428)
        Me.SeniorsListView.TabIndex = 125
        Me.SeniorsListView.UseCompatibleStateImageBehavior = False
        Me.SeniorsListView.View = System.Windows.Forms.View.Details
        '
        'StudentName
        '
        Me.StudentName.Width = 126
        '
        'lblIDNumber
        '
        Me.lblIDNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIDNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIDNumber.Location = New System.Drawing.Point(424, 12)
        Me.lblIDNumber.Name = "lblIDNumber"
        Me.lblIDNumber.Size = New System.Drawing.Size(98, 20)
        Me.lblIDNumber.TabIndex = 134
        Me.lblIDNumber.Text = "lblIDNumber"
        Me.lblIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.Location = New System.Drawing.Point(349, 16)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(63, 13)
        Me.lblContact.TabIndex = 133
        Me.lblContact.Text = "IDNumber"
        '
        'lblReunionID
        '
        Me.lblReunionID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReunionID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReunionID.Location = New System.Drawing.Point(117, 142)
        Me.lblReunionID.Name = "lblReunionID"
        Me.lblReunionID.Size = New System.Drawing.Size(98, 20)
        Me.lblReunionID.TabIndex = 144
        Me.lblReunionID.Text = "lblReunionID"
        Me.lblReunionID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(34, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(118, 13)
        Me.Label9.TabIndex = 150
        Me.Label9.Text = "Reunion to Manage"
        '
        'lblReunionDate
        '
        Me.lblReunionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReunionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReunionDate.Location = New System.Drawing.Point(382, 142)
        Me.lblReunionDate.Name = "lblReunionDate"
        Me.lblReunionDate.Size = New System.Drawing.Size(140, 20)
        Me.lblReunionDate.TabIndex = 151
        Me.lblReunionDate.Text = "lblReunionDate"
        Me.lblReunionDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdShowCurrent
        '
        Me.cmdShowCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowCurrent.Location = New System.Drawing.Point(650, 560)
        Me.cmdShowCurrent.Name = "cmdShowCurrent"
        Me.cmdShowCurrent.Size = New System.Drawing.Size(188, 23)
        Me.cmdShowCurrent.TabIndex = 156
        Me.cmdShowCurrent.Text = "Show Current Names"
        Me.cmdShowCurrent.UseVisualStyleBackColor = True
        '
        'ReunionsListView
        '
        Me.ReunionsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ReunionsListView.FullRowSelect = True
        Me.ReunionsListView.GridLines = True
        Me.ReunionsListView.HideSelection = False
        Me.ReunionsListView.Location = New System.Drawing.Point(152, 12)
        Me.ReunionsListView.MultiSelect = False
        Me.ReunionsListView.Name = "ReunionsListView"
        Me.ReunionsListView.Size = New System.Drawing.Size(375, 119)
        Me.ReunionsListView.TabIndex = 157
        Me.ReunionsListView.UseCompatibleStateImageBehavior = False
        Me.ReunionsListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 241
        '
        'lblActivityID
        '
        Me.lblActivityID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityID.Location = New System.Drawing.Point(131, 31)
        Me.lblActivityID.Name = "lblActivityID"
        Me.lblActivityID.Size = New System.Drawing.Size(98, 20)
        Me.lblActivityID.TabIndex = 158
        Me.lblActivityID.Text = "lblActivityID"
        Me.lblActivityID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabReunions
        '
        Me.tabReunions.Controls.Add(Me.TabPage1)
        Me.tabReunions.Controls.Add(Me.TabPage2)
        Me.tabReunions.Location = New System.Drawing.Point(24, 200)
        Me.tabReunions.Name = "tabReunions"
        Me.tabReunions.SelectedIndex = 0
        Me.tabReunions.Size = New System.Drawing.Size(580, 447)
        Me.tabReunions.TabIndex = 160
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(572, 421)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Reunion Attendee Info"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTotalActivitiesDue)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblBalanceDue)
        Me.Panel1.Controls.Add(Me.lblContact)
        Me.Panel1.Controls.Add(Me.lblIDNumber)
        Me.Panel1.Controls.Add(Me.chkCheckedIn)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtNumberAttending)
        Me.Panel1.Controls.Add(Me.lblCostPerPerson)
        Me.Panel1.Controls.Add(Me.txtAmountDue)
        Me.Panel1.Controls.Add(Me.txtNotes)
        Me.Panel1.Controls.Add(Me.txtAmountPaid)
        Me.Panel1.Controls.Add(Me.lblFullName)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtPaymentMethod)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtAttendees)
        Me.Panel1.Location = New System.Drawing.Point(19, 11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(534, 386)
        Me.Panel1.TabIndex = 1
        '
        'lblTotalActivitiesDue
        '
        Me.lblTotalActivitiesDue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalActivitiesDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalActivitiesDue.Location = New System.Drawing.Point(395, 134)
        Me.lblTotalActivitiesDue.Name = "lblTotalActivitiesDue"
        Me.lblTotalActivitiesDue.Size = New System.Drawing.Size(98, 20)
        Me.lblTotalActivitiesDue.TabIndex = 178
        Me.lblTotalActivitiesDue.Text = "lblTotalActivitiesDue"
        Me.lblTotalActivitiesDue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(265, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(119, 13)
        Me.Label18.TabIndex = 177
        Me.Label18.Text = "Activities Total Due"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 166
        Me.Label6.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 162
        Me.Label2.Text = "Attendee Names"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 163
        Me.Label3.Text = "Total Paid"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 308)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 164
        Me.Label4.Text = "Notes"
        '
        'lblBalanceDue
        '
        Me.lblBalanceDue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBalanceDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceDue.Location = New System.Drawing.Point(131, 211)
        Me.lblBalanceDue.Name = "lblBalanceDue"
        Me.lblBalanceDue.Size = New System.Drawing.Size(98, 20)
        Me.lblBalanceDue.TabIndex = 176
        Me.lblBalanceDue.Text = "lblBalanceDue"
        Me.lblBalanceDue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCheckedIn
        '
        Me.chkCheckedIn.AutoSize = True
        Me.chkCheckedIn.Checked = True
        Me.chkCheckedIn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheckedIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCheckedIn.Location = New System.Drawing.Point(16, 360)
        Me.chkCheckedIn.Name = "chkCheckedIn"
        Me.chkCheckedIn.Size = New System.Drawing.Size(91, 17)
        Me.chkCheckedIn.TabIndex = 160
        Me.chkCheckedIn.Text = "Checked In"
        Me.chkCheckedIn.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(265, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(125, 13)
        Me.Label10.TabIndex = 175
        Me.Label10.Text = "Charge Per Attendee"
        '
        'txtNumberAttending
        '
        Me.txtNumberAttending.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberAttending.Location = New System.Drawing.Point(131, 90)
        Me.txtNumberAttending.Name = "txtNumberAttending"
        Me.txtNumberAttending.Size = New System.Drawing.Size(52, 20)
        Me.txtNumberAttending.TabIndex = 157
        Me.txtNumberAttending.Text = "txtNumberAttending"
        '
        'lblCostPerPerson
        '
        Me.lblCostPerPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCostPerPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCostPerPerson.Location = New System.Drawing.Point(395, 90)
        Me.lblCostPerPerson.Name = "lblCostPerPerson"
        Me.lblCostPerPerson.Size = New System.Drawing.Size(96, 20)
        Me.lblCostPerPerson.TabIndex = 174
        Me.lblCostPerPerson.Text = "lblCostEa"
        Me.lblCostPerPerson.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAmountDue
        '
        Me.txtAmountDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountDue.Location = New System.Drawing.Point(131, 131)
        Me.txtAmountDue.Name = "txtAmountDue"
        Me.txtAmountDue.Size = New System.Drawing.Size(98, 20)
        Me.txtAmountDue.TabIndex = 158
        Me.txtAmountDue.Text = "txtAmountDue"
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(131, 286)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(400, 72)
        Me.txtNotes.TabIndex = 173
        Me.txtNotes.Text = "Notes"
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountPaid.Location = New System.Drawing.Point(131, 172)
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(98, 20)
        Me.txtAmountPaid.TabIndex = 159
        Me.txtAmountPaid.Text = "txtAmountPaid"
        '
        'lblFullName
        '
        Me.lblFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.Location = New System.Drawing.Point(131, 12)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(190, 20)
        Me.lblFullName.TabIndex = 165
        Me.lblFullName.Text = "lblFullName"
        Me.lblFullName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 167
        Me.Label7.Text = "Attendee Count"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 172
        Me.Label5.Text = "Payment Method"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 13)
        Me.Label8.TabIndex = 168
        Me.Label8.Text = "Reunion Total Due"
        '
        'txtPaymentMethod
        '
        Me.txtPaymentMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymentMethod.Location = New System.Drawing.Point(131, 253)
        Me.txtPaymentMethod.Name = "txtPaymentMethod"
        Me.txtPaymentMethod.Size = New System.Drawing.Size(299, 20)
        Me.txtPaymentMethod.TabIndex = 171
        Me.txtPaymentMethod.Text = "txtPaymentMethod"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 215)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 170
        Me.Label1.Text = "Balance Due"
        '
        'txtAttendees
        '
        Me.txtAttendees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAttendees.Location = New System.Drawing.Point(131, 48)
        Me.txtAttendees.Name = "txtAttendees"
        Me.txtAttendees.Size = New System.Drawing.Size(299, 20)
        Me.txtAttendees.TabIndex = 156
        Me.txtAttendees.Text = "txtAttendees"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(572, 421)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Additional Activities"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.lblActivityDate)
        Me.Panel2.Controls.Add(Me.lbl5)
        Me.Panel2.Controls.Add(Me.lblActivityID)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.lblActivityCharge)
        Me.Panel2.Controls.Add(Me.chkActivityCheckedIn)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtActivityCount)
        Me.Panel2.Controls.Add(Me.lblActivityCostPerPerson)
        Me.Panel2.Controls.Add(Me.txtActivityNotes)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.lblActivityDesc)
        Me.Panel2.Controls.Add(Me.txtActivityAttendees)
        Me.Panel2.Location = New System.Drawing.Point(19, 19)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(534, 378)
        Me.Panel2.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(255, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 179
        Me.Label11.Text = "Activity Date"
        '
        'lblActivityDate
        '
        Me.lblActivityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityDate.Location = New System.Drawing.Point(354, 31)
        Me.lblActivityDate.Name = "lblActivityDate"
        Me.lblActivityDate.Size = New System.Drawing.Size(140, 20)
        Me.lblActivityDate.TabIndex = 178
        Me.lblActivityDate.Text = "lblActivityDate"
        Me.lblActivityDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(13, 35)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(62, 13)
        Me.lbl5.TabIndex = 177
        Me.lbl5.Text = "ActivityID"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 74)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 161
        Me.Label12.Text = "Activity"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(14, 117)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 162
        Me.Label13.Text = "Attendee Names"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 244)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.TabIndex = 164
        Me.Label15.Text = "Notes"
        '
        'lblActivityCharge
        '
        Me.lblActivityCharge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityCharge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityCharge.Location = New System.Drawing.Point(134, 196)
        Me.lblActivityCharge.Name = "lblActivityCharge"
        Me.lblActivityCharge.Size = New System.Drawing.Size(98, 20)
        Me.lblActivityCharge.TabIndex = 176
        Me.lblActivityCharge.Text = "lblActivityCharge"
        Me.lblActivityCharge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkActivityCheckedIn
        '
        Me.chkActivityCheckedIn.AutoSize = True
        Me.chkActivityCheckedIn.Checked = True
        Me.chkActivityCheckedIn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActivityCheckedIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivityCheckedIn.Location = New System.Drawing.Point(16, 349)
        Me.chkActivityCheckedIn.Name = "chkActivityCheckedIn"
        Me.chkActivityCheckedIn.Size = New System.Drawing.Size(91, 17)
        Me.chkActivityCheckedIn.TabIndex = 160
        Me.chkActivityCheckedIn.Text = "Checked In"
        Me.chkActivityCheckedIn.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(268, 159)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(125, 13)
        Me.Label17.TabIndex = 175
        Me.Label17.Text = "Charge Per Attendee"
        '
        'txtActivityCount
        '
        Me.txtActivityCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityCount.Location = New System.Drawing.Point(134, 156)
        Me.txtActivityCount.Name = "txtActivityCount"
        Me.txtActivityCount.Size = New System.Drawing.Size(52, 20)
        Me.txtActivityCount.TabIndex = 157
        Me.txtActivityCount.Text = "txtActivityCount"
        '
        'lblActivityCostPerPerson
        '
        Me.lblActivityCostPerPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityCostPerPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityCostPerPerson.Location = New System.Drawing.Point(398, 156)
        Me.lblActivityCostPerPerson.Name = "lblActivityCostPerPerson"
        Me.lblActivityCostPerPerson.Size = New System.Drawing.Size(96, 20)
        Me.lblActivityCostPerPerson.TabIndex = 174
        Me.lblActivityCostPerPerson.Text = "lblActivityCostPerPerson"
        Me.lblActivityCostPerPerson.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtActivityNotes
        '
        Me.txtActivityNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityNotes.Location = New System.Drawing.Point(134, 241)
        Me.txtActivityNotes.Multiline = True
        Me.txtActivityNotes.Name = "txtActivityNotes"
        Me.txtActivityNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtActivityNotes.Size = New System.Drawing.Size(400, 85)
        Me.txtActivityNotes.TabIndex = 173
        Me.txtActivityNotes.Text = "txtActivityNotes"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 159)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(95, 13)
        Me.Label20.TabIndex = 167
        Me.Label20.Text = "Attendee Count"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(14, 200)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 168
        Me.Label22.Text = "Total Due"
        '
        'lblActivityDesc
        '
        Me.lblActivityDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityDesc.Location = New System.Drawing.Point(134, 74)
        Me.lblActivityDesc.Name = "lblActivityDesc"
        Me.lblActivityDesc.Size = New System.Drawing.Size(299, 20)
        Me.lblActivityDesc.TabIndex = 169
        Me.lblActivityDesc.Text = "lblActivityDesc"
        Me.lblActivityDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtActivityAttendees
        '
        Me.txtActivityAttendees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityAttendees.Location = New System.Drawing.Point(134, 114)
        Me.txtActivityAttendees.Name = "txtActivityAttendees"
        Me.txtActivityAttendees.Size = New System.Drawing.Size(299, 20)
        Me.txtActivityAttendees.TabIndex = 156
        Me.txtActivityAttendees.Text = "txtActivityAttendees"
        '
        'lblReunion
        '
        Me.lblReunion.AutoSize = True
        Me.lblReunion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReunion.Location = New System.Drawing.Point(34, 172)
        Me.lblReunion.Name = "lblReunion"
        Me.lblReunion.Size = New System.Drawing.Size(54, 13)
        Me.lblReunion.TabIndex = 161
        Me.lblReunion.Text = "Reunion"
        '
        'lblReunionDescription
        '
        Me.lblReunionDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReunionDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReunionDescription.Location = New System.Drawing.Point(117, 168)
        Me.lblReunionDescription.Name = "lblReunionDescription"
        Me.lblReunionDescription.Size = New System.Drawing.Size(299, 20)
        Me.lblReunionDescription.TabIndex = 169
        Me.lblReunionDescription.Text = "lblReunionDescription"
        Me.lblReunionDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(34, 146)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 161
        Me.Label14.Text = "ReunionID"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(283, 146)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(85, 13)
        Me.Label16.TabIndex = 162
        Me.Label16.Text = "Reunion Date"
        '
        'lblProcessing
        '
        Me.lblProcessing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessing.Location = New System.Drawing.Point(619, 590)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(219, 20)
        Me.lblProcessing.TabIndex = 171
        Me.lblProcessing.Text = "lblProcessing"
        Me.lblProcessing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmManageReunions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 661)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.cmdCalculate)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblReunion)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.tabReunions)
        Me.Controls.Add(Me.ReunionsListView)
        Me.Controls.Add(Me.cmdShowCurrent)
        Me.Controls.Add(Me.lblReunionDate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblReunionID)
        Me.Controls.Add(Me.SeniorsListView)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblReunionDescription)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmManageReunions"
        Me.Text = "NorreLio Reunion Manager"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReunions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents frmTooltips As System.Windows.Forms.ToolTip
    Friend WithEvents SeniorsListView As System.Windows.Forms.ListView
    Friend WithEvents StudentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblIDNumber As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents lblReunionID As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblReunionDate As System.Windows.Forms.Label
    Friend WithEvents cmdShowCurrent As System.Windows.Forms.Button
    Friend WithEvents ReunionsListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblActivityID As System.Windows.Forms.Label
    Friend WithEvents tabReunions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblReunion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBalanceDue As System.Windows.Forms.Label
    Friend WithEvents chkCheckedIn As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNumberAttending As System.Windows.Forms.TextBox
    Friend WithEvents lblCostPerPerson As System.Windows.Forms.Label
    Friend WithEvents txtAmountDue As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtAmountPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPaymentMethod As System.Windows.Forms.TextBox
    Friend WithEvents lblReunionDescription As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAttendees As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblActivityCharge As System.Windows.Forms.Label
    Friend WithEvents chkActivityCheckedIn As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtActivityCount As System.Windows.Forms.TextBox
    Friend WithEvents lblActivityCostPerPerson As System.Windows.Forms.Label
    Friend WithEvents txtActivityNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblActivityDesc As System.Windows.Forms.Label
    Friend WithEvents txtActivityAttendees As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblTotalActivitiesDue As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblActivityDate As System.Windows.Forms.Label
    Friend WithEvents cmdCalculate As System.Windows.Forms.Button
    Friend WithEvents lblProcessing As System.Windows.Forms.Label

End Class
