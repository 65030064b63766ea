<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.frmTooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFindAttachment = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblImportSpreadsheet = New System.Windows.Forms.Label()
        Me.lblSource1 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSource2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSource3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSource4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSource5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblSource6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblSource7 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblSource8 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblSource9 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblSource10 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblSource11 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblSource12 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkClassmate = New System.Windows.Forms.CheckBox()
        Me.chkReunion = New System.Windows.Forms.CheckBox()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(719, 441)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(57, 32)
        Me.cmdExit.TabIndex = 66
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdLoad
        '
        Me.cmdLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.Location = New System.Drawing.Point(503, 441)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(108, 32)
        Me.cmdLoad.TabIndex = 67
        Me.cmdLoad.Text = "Load Records"
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(609, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(215, 101)
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        '
        'frmTooltips
        '
        Me.frmTooltips.IsBalloon = True
        Me.frmTooltips.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.frmTooltips.ToolTipTitle = "Info"
        '
        'cmdFindAttachment
        '
        Me.cmdFindAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindAttachment.Location = New System.Drawing.Point(477, 80)
        Me.cmdFindAttachment.Name = "cmdFindAttachment"
        Me.cmdFindAttachment.Size = New System.Drawing.Size(91, 22)
        Me.cmdFindAttachment.TabIndex = 168
        Me.cmdFindAttachment.Text = "Find File"
        Me.cmdFindAttachment.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFindAttachment.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 167
        Me.Label5.Text = "File to Import"
        '
        'lblImportSpreadsheet
        '
        Me.lblImportSpreadsheet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImportSpreadsheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportSpreadsheet.Location = New System.Drawing.Point(26, 82)
        Me.lblImportSpreadsheet.Name = "lblImportSpreadsheet"
        Me.lblImportSpreadsheet.Size = New System.Drawing.Size(432, 20)
        Me.lblImportSpreadsheet.TabIndex = 166
        Me.lblImportSpreadsheet.Text = "lblImportSpreadsheet"
        Me.lblImportSpreadsheet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource1
        '
        Me.lblSource1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource1.Location = New System.Drawing.Point(175, 168)
        Me.lblSource1.Name = "lblSource1"
        Me.lblSource1.Size = New System.Drawing.Size(120, 20)
        Me.lblSource1.TabIndex = 170
        Me.lblSource1.Text = "lblSource1"
        Me.lblSource1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1
        '
        Me.lbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(29, 168)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(121, 20)
        Me.lbl1.TabIndex = 169
        Me.lbl1.Text = "Last Name"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 175
        Me.Label2.Text = "Dest. Data Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(172, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 13)
        Me.Label3.TabIndex = 176
        Me.Label3.Text = "Spreadsheet Column"
        '
        'lblSource2
        '
        Me.lblSource2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource2.Location = New System.Drawing.Point(175, 211)
        Me.lblSource2.Name = "lblSource2"
        Me.lblSource2.Size = New System.Drawing.Size(120, 20)
        Me.lblSource2.TabIndex = 178
        Me.lblSource2.Text = "lblSource2"
        Me.lblSource2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(29, 211)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 20)
        Me.Label6.TabIndex = 177
        Me.Label6.Text = "First Name"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource3
        '
        Me.lblSource3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource3.Location = New System.Drawing.Point(175, 257)
        Me.lblSource3.Name = "lblSource3"
        Me.lblSource3.Size = New System.Drawing.Size(120, 20)
        Me.lblSource3.TabIndex = 180
        Me.lblSource3.Text = "lblSource3"
        Me.lblSource3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 257)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 20)
        Me.Label8.TabIndex = 179
        Me.Label8.Text = "Current Last Name"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource4
        '
        Me.lblSource4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource4.Location = New System.Drawing.Point(175, 303)
        Me.lblSource4.Name = "lblSource4"
        Me.lblSource4.Size = New System.Drawing.Size(120, 20)
        Me.lblSource4.TabIndex = 182
        Me.lblSource4.Text = "lblSource4"
        Me.lblSource4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(29, 303)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 20)
        Me.Label10.TabIndex = 181
        Me.Label10.Text = "Email Address"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource5
        '
        Me.lblSource5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource5.Location = New System.Drawing.Point(175, 348)
        Me.lblSource5.Name = "lblSource5"
        Me.lblSource5.Size = New System.Drawing.Size(120, 20)
        Me.lblSource5.TabIndex = 184
        Me.lblSource5.Text = "lblSource5"
        Me.lblSource5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(29, 348)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(121, 20)
        Me.Label12.TabIndex = 183
        Me.Label12.Text = "Phone Number"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource6
        '
        Me.lblSource6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource6.Location = New System.Drawing.Point(175, 391)
        Me.lblSource6.Name = "lblSource6"
        Me.lblSource6.Size = New System.Drawing.Size(120, 20)
        Me.lblSource6.TabIndex = 186
        Me.lblSource6.Text = "lblSource6"
        Me.lblSource6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(29, 391)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(121, 20)
        Me.Label14.TabIndex = 185
        Me.Label14.Text = "Deceased"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource7
        '
        Me.lblSource7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource7.Location = New System.Drawing.Point(531, 168)
        Me.lblSource7.Name = "lblSource7"
        Me.lblSource7.Size = New System.Drawing.Size(120, 20)
        Me.lblSource7.TabIndex = 188
        Me.lblSource7.Text = "lblSource7"
        Me.lblSource7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(385, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(116, 20)
        Me.Label16.TabIndex = 187
        Me.Label16.Text = "Street Address"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource8
        '
        Me.lblSource8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource8.Location = New System.Drawing.Point(531, 211)
        Me.lblSource8.Name = "lblSource8"
        Me.lblSource8.Size = New System.Drawing.Size(120, 20)
        Me.lblSource8.TabIndex = 190
        Me.lblSource8.Text = "lblSource8"
        Me.lblSource8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(385, 211)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 20)
        Me.Label18.TabIndex = 189
        Me.Label18.Text = "City"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource9
        '
        Me.lblSource9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource9.Location = New System.Drawing.Point(531, 257)
        Me.lblSource9.Name = "lblSource9"
        Me.lblSource9.Size = New System.Drawing.Size(120, 20)
        Me.lblSource9.TabIndex = 192
        Me.lblSource9.Text = "lblSource9"
        Me.lblSource9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(385, 257)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 20)
        Me.Label20.TabIndex = 191
        Me.Label20.Text = "State"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource10
        '
        Me.lblSource10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource10.Location = New System.Drawing.Point(531, 303)
        Me.lblSource10.Name = "lblSource10"
        Me.lblSource10.Size = New System.Drawing.Size(120, 20)
        Me.lblSource10.TabIndex = 194
        Me.lblSource10.Text = "lblSource10"
        Me.lblSource10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(385, 303)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(116, 20)
        Me.Label22.TabIndex = 193
        Me.Label22.Text = "Zip Code"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSource11
        '
        Me.lblSource11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource11.Location = New System.Drawing.Point(531, 348)
        Me.lblSource11.Name = "lblSource11"
        Me.lblSource11.Size = New System.Drawing.Size(120, 20)
        Me.lblSource11.TabIndex = 196
        Me.lblSource11.Text = "lblSource11"
        Me.lblSource11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(385, 348)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(116, 20)
        Me.Label24.TabIndex = 195
        Me.Label24.Text = "Country"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(528, 135)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(123, 13)
        Me.Label25.TabIndex = 198
        Me.Label25.Text = "Spreadsheet Column"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(382, 135)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(104, 13)
        Me.Label26.TabIndex = 197
        Me.Label26.Text = "Dest. Data Name"
        '
        'lblSource12
        '
        Me.lblSource12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource12.Location = New System.Drawing.Point(531, 391)
        Me.lblSource12.Name = "lblSource12"
        Me.lblSource12.Size = New System.Drawing.Size(120, 20)
        Me.lblSource12.TabIndex = 200
        Me.lblSource12.Text = "lblSource12"
        Me.lblSource12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(385, 391)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(116, 20)
        Me.Label28.TabIndex = 199
        Me.Label28.Text = "Notes"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkClassmate
        '
        Me.chkClassmate.AutoSize = True
        Me.chkClassmate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClassmate.Location = New System.Drawing.Point(18, 33)
        Me.chkClassmate.Name = "chkClassmate"
        Me.chkClassmate.Size = New System.Drawing.Size(114, 17)
        Me.chkClassmate.TabIndex = 201
        Me.chkClassmate.Text = "Classmate Data"
        Me.chkClassmate.UseVisualStyleBackColor = True
        '
        'chkReunion
        '
        Me.chkReunion.AutoSize = True
        Me.chkReunion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReunion.Location = New System.Drawing.Point(18, 66)
        Me.chkReunion.Name = "chkReunion"
        Me.chkReunion.Size = New System.Drawing.Size(104, 17)
        Me.chkReunion.TabIndex = 202
        Me.chkReunion.Text = "Reunion Data"
        Me.chkReunion.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(25, 109)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(96, 24)
        Me.cmdDelete.TabIndex = 203
        Me.cmdDelete.Text = "Erase Data"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkClassmate)
        Me.GroupBox1.Controls.Add(Me.cmdDelete)
        Me.GroupBox1.Controls.Add(Me.chkReunion)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(673, 168)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(151, 155)
        Me.GroupBox1.TabIndex = 204
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Erase Test Data"
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(849, 497)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSource12)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.lblSource11)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.lblSource10)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.lblSource9)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.lblSource8)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblSource7)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblSource6)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblSource5)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblSource4)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblSource3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblSource2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSource1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cmdFindAttachment)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblImportSpreadsheet)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.cmdExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmImport"
        Me.Text = "NorreLio Spreadsheet Import"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents frmTooltips As System.Windows.Forms.ToolTip
    Friend WithEvents cmdFindAttachment As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblImportSpreadsheet As System.Windows.Forms.Label
    Friend WithEvents lblSource1 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSource2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSource3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSource4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSource5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblSource6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblSource7 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblSource8 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblSource9 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblSource10 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblSource11 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblSource12 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkClassmate As System.Windows.Forms.CheckBox
    Friend WithEvents chkReunion As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
