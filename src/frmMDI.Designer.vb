<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ClassmatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReunionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManageClassmateDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportSpreadsheetDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EmailCampaignManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerateClassMateReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigureReunionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManageReunionAttendeeDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerateReunionAttendeeReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SystemTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerateKeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutNorreLioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutNorreLioToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.EnterProductKeyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClassmatesToolStripMenuItem, Me.ReunionsToolStripMenuItem, Me.SystemToolStripMenuItem, Me.AboutNorreLioToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'Menu items
        '
        Me.ClassmatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageClassmateDataToolStripMenuItem, Me.ImportSpreadsheetDataToolStripMenuItem, Me.EmailCampaignManagerToolStripMenuItem, Me.GenerateClassMateReportsToolStripMenuItem})
        Me.ClassmatesToolStripMenuItem.Name = "ClassmatesToolStripMenuItem"
        Me.ClassmatesToolStripMenuItem.Text = "Classmates"
        Me.ReunionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigureReunionsToolStripMenuItem, Me.ManageReunionAttendeeDataToolStripMenuItem, Me.GenerateReunionAttendeeReportsToolStripMenuItem})
        Me.ReunionsToolStripMenuItem.Name = "ReunionsToolStripMenuItem"
        Me.ReunionsToolStripMenuItem.Text = "Reunions"
        Me.SystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurationOptionsToolStripMenuItem, Me.SystemTablesToolStripMenuItem, Me.GenerateKeysToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.SystemToolStripMenuItem.Name = "SystemToolStripMenuItem"
        Me.SystemToolStripMenuItem.Text = "System"
        Me.ManageClassmateDataToolStripMenuItem.Name = "ManageClassmateDataToolStripMenuItem"
        Me.ManageClassmateDataToolStripMenuItem.Text = "Manage Classmate Data"
        Me.ImportSpreadsheetDataToolStripMenuItem.Name = "ImportSpreadsheetDataToolStripMenuItem"
        Me.ImportSpreadsheetDataToolStripMenuItem.Text = "Import Spreadsheet Data"
        Me.EmailCampaignManagerToolStripMenuItem.Name = "EmailCampaignManagerToolStripMenuItem"
        Me.EmailCampaignManagerToolStripMenuItem.Text = "Email Campaign Manager"
        Me.GenerateClassMateReportsToolStripMenuItem.Name = "GenerateClassMateReportsToolStripMenuItem"
        Me.GenerateClassMateReportsToolStripMenuItem.Text = "Generate ClassMate Reports"
        Me.ConfigureReunionsToolStripMenuItem.Name = "ConfigureReunionsToolStripMenuItem"
        Me.ConfigureReunionsToolStripMenuItem.Text = "Configure Reunions"
        Me.ManageReunionAttendeeDataToolStripMenuItem.Name = "ManageReunionAttendeeDataToolStripMenuItem"
        Me.ManageReunionAttendeeDataToolStripMenuItem.Text = "Manage Reunion Attendee Data"
        Me.GenerateReunionAttendeeReportsToolStripMenuItem.Name = "GenerateReunionAttendeeReportsToolStripMenuItem"
        Me.GenerateReunionAttendeeReportsToolStripMenuItem.Text = "Generate Reunion Attendee Reports"
        Me.ConfigurationOptionsToolStripMenuItem.Name = "ConfigurationOptionsToolStripMenuItem"
        Me.ConfigurationOptionsToolStripMenuItem.Text = "Configuration Options"
        Me.SystemTablesToolStripMenuItem.Name = "SystemTablesToolStripMenuItem"
        Me.SystemTablesToolStripMenuItem.Text = "System Tables"
        Me.GenerateKeysToolStripMenuItem.Name = "GenerateKeysToolStripMenuItem"
        Me.GenerateKeysToolStripMenuItem.Text = "Generate Keys"
        Me.AboutNorreLioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutNorreLioToolStripMenuItem1, Me.EnterProductKeyToolStripMenuItem})
        Me.AboutNorreLioToolStripMenuItem.Name = "AboutNorreLioToolStripMenuItem"
        Me.AboutNorreLioToolStripMenuItem.Text = "About"
        Me.AboutNorreLioToolStripMenuItem1.Name = "AboutNorreLioToolStripMenuItem1"
        Me.AboutNorreLioToolStripMenuItem1.Text = "About NorreLio"
        Me.EnterProductKeyToolStripMenuItem.Name = "EnterProductKeyToolStripMenuItem"
        Me.EnterProductKeyToolStripMenuItem.Text = "Enter Product Key"
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'frmMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMDI"
        Me.Text = "NorreLio Management Application"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ClassmatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReunionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageClassmateDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportSpreadsheetDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailCampaignManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateClassMateReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigureReunionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageReunionAttendeeDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateReunionAttendeeReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateKeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutNorreLioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutNorreLioToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterProductKeyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
