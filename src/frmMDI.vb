''' <summary>
''' The main window: every screen opens from its menu as a child, and the login is shown over it
''' at start.
''' </summary>
Public Class frmMDI

    ''' <summary>
    ''' Runs when the main window is first displayed, so the login opens over a visible parent.
    ''' </summary>
    Private Sub frmMDI_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Applies the menu state before any key is read. With iMenuOptions still 0, product key
        ' entry is enabled and the attendee reports and About items are disabled. frmLogin calls
        ' this again after SetiMenuOptions.
        SetMenuOptions()
        ' Show(Me) makes this window the login's owner, which keeps the login above it. The call
        ' is modeless and returns at once.
        frmLogin.Show(Me)
    End Sub

    ''' <summary>
    ''' Enables the licensed items as frmKey sets them for iMenuOptions 15 and 30.
    ''' </summary>
    Public Sub SetMenuOptions()
        ' With 15, key entry is disabled and the other two items stay off. With 30, all three are
        ' enabled. With 0, only key entry is enabled.
        EnterProductKeyToolStripMenuItem.Enabled = Not iMenuOptions = 15
        GenerateReunionAttendeeReportsToolStripMenuItem.Enabled = iMenuOptions = 30
        AboutNorreLioToolStripMenuItem1.Enabled = iMenuOptions = 30
    End Sub

    ''' <summary>
    ''' The menu handlers pass the forms' default instances, so a repeated click reuses the open
    ''' form, and Activate brings it to the front instead of opening a second copy.
    ''' </summary>
    Private Sub ShowChild(ByVal frmChild As Form)
        frmChild.MdiParent = Me
        frmChild.Show()
        frmChild.Activate()
    End Sub

    Private Sub ManageClassmateDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageClassmateDataToolStripMenuItem.Click
        ShowChild(frmContactManagement)
    End Sub

    Private Sub ImportSpreadsheetDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportSpreadsheetDataToolStripMenuItem.Click
        ShowChild(frmImport)
    End Sub

    Private Sub EmailCampaignManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailCampaignManagerToolStripMenuItem.Click
        ShowChild(frmEmail)
    End Sub

    Private Sub GenerateClassMateReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateClassMateReportsToolStripMenuItem.Click
        ShowChild(frmReporting)
    End Sub

    Private Sub ConfigureReunionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureReunionsToolStripMenuItem.Click
        ShowChild(frmConfigureReunions)
    End Sub

    Private Sub ManageReunionAttendeeDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageReunionAttendeeDataToolStripMenuItem.Click
        ShowChild(frmManageReunions)
    End Sub

    Private Sub GenerateReunionAttendeeReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateReunionAttendeeReportsToolStripMenuItem.Click
        ShowChild(frmReportingAttendees)
    End Sub

    Private Sub ConfigurationOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurationOptionsToolStripMenuItem.Click
        ShowChild(frmConfiguration)
    End Sub

    Private Sub SystemTablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemTablesToolStripMenuItem.Click
        ' This is the same form frmLogin shows when the login finds no system tables.
        ShowChild(frmTables)
    End Sub

    Private Sub GenerateKeysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateKeysToolStripMenuItem.Click
        ShowChild(frmGenerateKeys)
    End Sub

    Private Sub AboutNorreLioToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutNorreLioToolStripMenuItem1.Click
        ' ShowMessage also copies this text to the clipboard.
        ShowMessage(Application.ProductName & "  Version " & Application.ProductVersion)
    End Sub

    Private Sub EnterProductKeyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnterProductKeyToolStripMenuItem.Click
        ShowChild(frmKey)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing the main window also closes the login it owns and any open child forms.
        Me.Close()
    End Sub

End Class
