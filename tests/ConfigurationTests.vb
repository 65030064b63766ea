' Configuration Options (frmConfiguration).
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class ConfigurationTests

    ''' <summary>
    ''' Opens the form through the MDI menu item, as a user would, and then returns the default
    ''' instance, which the tests later close and reopen by the same route.
    ''' </summary>
    Private Shared Function OpenConfiguration() As frmConfiguration
        MyProject.Forms.frmMDI.ConfigurationOptionsToolStripMenuItem.PerformClick()
        Pump()
        Return MyProject.Forms.frmConfiguration
    End Function

    ''' <summary>
    ''' Row 1 of SystemConfiguration must appear on the form, and a save must write only the columns
    ''' edited on it. LastUser is changed in the database behind the form's back, so a save that
    ''' wrote back every loaded value would undo that change.
    ''' </summary>
    Public Shared Sub ShowsTheRowAndSavesOnlyChangedColumns()
        NewDatabase("Config")
        With OpenConfiguration()
            ' "1" and "2" are the RecordID and DatabaseVersion of the one configuration row a new
            ' database has. LastUser is expected to be the UserName that the login stamps (see
            ' GoodLoginStampsConfigurationAndSavesSettings).
            Check(.lblRecordID.Text = "1" AndAlso .lblDatabaseVersion.Text = "2" AndAlso .lblLastUser.Text = UserName, "row shown")
            Check(.txtDefaultSpreadsheetLocation.Text = "C:\ClassMembers.xlxs" AndAlso Not .chkUseSMTP.Checked, "defaults shown")
            ' Changed behind the form: a save of other columns must leave it alone.
            Scalar("UPDATE SystemConfiguration SET LastUser = @p0 WHERE RecordID = 1", "someone else")
            .chkUseSMTP.Checked = True
            .txtGMailAddress.Text = "committee@example.org"
            .txtGMailPassword.Text = "gmailpass"
            .txtDefaultSpreadsheetLocation.Text = "/tmp/classmates.xlsx"
            ' All four edits are made before the single Save, so one save has to pick up every
            ' changed control.
            .cmdSave.PerformClick()
        End With
        Pump()
        Check(Messages.Last() = "Your changes have been saved.", "saved message")
        ' UseSMTP is read back as a number, so a ticked box must be stored as 1.
        Check(Scalar("SELECT UseSMTP FROM SystemConfiguration WHERE RecordID = 1") = 1, "UseSMTP")
        Check(Scalar("SELECT GMailAddress FROM SystemConfiguration WHERE RecordID = 1") = "committee@example.org", "GMailAddress")
        Check(Scalar("SELECT GMailPassword FROM SystemConfiguration WHERE RecordID = 1") = "gmailpass", "GMailPassword")
        Check(Scalar("SELECT DefaultSpreadsheetLocation FROM SystemConfiguration WHERE RecordID = 1") = "/tmp/classmates.xlsx", "location")
        ' The reunion location was never touched on the form, so it must still hold the default
        ' the new database was given.
        Check(Scalar("SELECT DefaultReunionSpreadsheetLocation FROM SystemConfiguration WHERE RecordID = 1") = "C:\ReunionAttendees.xlxs", "other location kept")
        ' This is the check that fails if the save writes unchanged columns: LastUser would go
        ' back to UserName.
        Check(Scalar("SELECT LastUser FROM SystemConfiguration WHERE RecordID = 1") = "someone else", "unchanged column not written")
    End Sub

    ''' <summary>
    ''' The multiple-groups box appears only when iMenuOptions is 30. Ticking or clearing it takes
    ''' effect at once, with no Save: it sets gbMultipleDatabases and writes the registry setting to
    ''' match.
    ''' </summary>
    Public Shared Sub MultipleGroupsBoxOnlyWithLicence30()
        ' The test starts from False so that the later checks can tell whether merely loading the
        ' form wrote anything.
        SaveSetting("NorreLio", "Startup", "MultipleDatabases", "False")
        NewDatabase("Groups")
        Check(Not OpenConfiguration().chkMultipleGroups.Visible, "hidden without licence")
        ' The form is closed so that the next OpenConfiguration loads a fresh instance, which sees
        ' the new iMenuOptions value.
        MyProject.Forms.frmConfiguration.Close()
        iMenuOptions = 30
        With OpenConfiguration()
            Check(.chkMultipleGroups.Visible AndAlso Not .chkMultipleGroups.Checked, "shown with licence 30")
            ' Loading the form must not write the setting, even though the box's state is set from
            ' it.
            Check(GetSetting("NorreLio", "Startup", "MultipleDatabases") = "False", "load writes nothing")
            .chkMultipleGroups.Checked = True
            Check(gbMultipleDatabases AndAlso GetSetting("NorreLio", "Startup", "MultipleDatabases") = "True", "setting written")
            .chkMultipleGroups.Checked = False
            Check(Not gbMultipleDatabases AndAlso GetSetting("NorreLio", "Startup", "MultipleDatabases") = "False", "setting cleared")
        End With
    End Sub

    ''' <summary>
    ''' Covers three exits: with edits answered Yes, with edits but no queued answer, and with no
    ''' edits at all.
    ''' </summary>
    Public Shared Sub ExitWithUnsavedChangesAsksToSave()
        NewDatabase("ConfigExit")
        OpenConfiguration().txtGMailAddress.Text = "yes@example.org"
        ' The Yes queued in Answers is the reply to the save question that the exit raises.
        Answers.Enqueue(DialogResult.Yes)
        MyProject.Forms.frmConfiguration.cmdExit.PerformClick()
        Pump()
        Check(Messages.Contains("Do you wish to save your changes?"), "asked")
        Check(Scalar("SELECT GMailAddress FROM SystemConfiguration WHERE RecordID = 1") = "yes@example.org", "Yes saves")
        Check(Not MyProject.Forms.frmMDI.MdiChildren.Any(Function(f) TypeOf f Is frmConfiguration), "form closed")

        ' Messages is cleared so that each round's checks see only that round's question.
        Messages.Clear()
        OpenConfiguration().txtGMailAddress.Text = "no@example.org"
        ' Nothing is queued in Answers this time, and the test expects the address saved in the
        ' first round to stay unchanged.
        MyProject.Forms.frmConfiguration.cmdExit.PerformClick()
        Pump()
        Check(Messages.Contains("Do you wish to save your changes?"), "asked again")
        Check(Scalar("SELECT GMailAddress FROM SystemConfiguration WHERE RecordID = 1") = "yes@example.org", "No does not save")

        Messages.Clear()
        ' With no edits there must be no question. A count of zero also proves that no other
        ' message appeared.
        OpenConfiguration().cmdExit.PerformClick()
        Pump()
        Check(Messages.Count = 0, "no question without changes")
    End Sub

End Class
