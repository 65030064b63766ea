' Configure Reunions lists reunions with their activities, adds, saves and deletes them.
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class ReunionTests

    Public Shared Sub ReunionAndActivityAreAddedSavedAndDeleted()
        NewDatabase("Reunion")
        MyProject.Forms.frmMDI.ConfigureReunionsToolStripMenuItem.PerformClick() : Pump()
        With MyProject.Forms.frmConfigureReunions
            .cmdAddNew.PerformClick()
            .txtAddDescription.Text = "Class of 1980 - 50th"
            ' Creating the reunion inserts the row and loads it into the edit fields, so
            ' lblReunionID is filled.
            .cmdCreate.PerformClick()
            Check(.lblReunionID.Text <> "" AndAlso .txtDescription.Text = "Class of 1980 - 50th", "new reunion loaded")
            .dteReunionDate.Value = New Date(2030, 6, 15)
            .txtReunionLocation.Text = "Town Hall"
            .txtFacilityCapacity.Text = "150"
            .txtCharge.Text = "45.5"
            .cmdSave.PerformClick()
            Check(Messages.Contains("Your changes have been saved."), "saved")
            Check(Scalar("SELECT Facility FROM Reunions") = "Town Hall" AndAlso Scalar("SELECT FacilityCapacity FROM Reunions") = 150, "facility")
            ' The text "45.5" is stored as the decimal 45.5, and the picker's date is stored as
            ' the reunion date.
            Check(Scalar("SELECT ChargePerAttendee FROM Reunions") = 45.5D AndAlso CDate(Scalar("SELECT ReunionDate FROM Reunions")) = New Date(2030, 6, 15), "charge and date")

            ' The reunion is selected in the list before the activity is added, so the activity is
            ' tied to it.
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            .tabReunions.SelectedTab = .TabPage2
            .cmdActivity.PerformClick()
            Check(.txtActivityDescription.Text = "Enter Description Here", "new activity loaded")
            ' "3.0.0" is not a number, so the save shows no success message and leaves the typed
            ' text and the activity ID in place.
            .txtActivityCharge.Text = "3.0.0"
            .cmdSaveActivity.PerformClick()
            Check(Not Messages.Contains("Your Activity changes have been saved.") AndAlso .txtActivityCharge.Text = "3.0.0" AndAlso .lblActivityID.Text <> "", "failed save keeps the edits")
            ' Clearing drops the failed save's messages before the final check for error text.
            Messages.Clear()
            .txtActivityDescription.Text = "Dinner"
            .txtActivityCharge.Text = "30"
            .cmdSaveActivity.PerformClick()
            Check(Scalar("SELECT Description FROM ReunionActivities WHERE ChargePerAttendee = 30") = "Dinner", "activity saved")
            ' The saved activity is listed right after its reunion, indented by five spaces.
            ' ClickRow trims that indent when matching.
            Check(.ReunionsListView.Items.Count = 2 AndAlso .ReunionsListView.Items(1).Text = "     Dinner", "activity listed under its reunion")

            ClickRow(.ReunionsListView, "Dinner")
            Check(.tabReunions.SelectedTab Is .TabPage2 AndAlso .txtActivityDescription.Text = "Dinner", "activity shown")
            .cmdDeleteActivity.PerformClick()
            Check(Scalar("SELECT COUNT(*) FROM ReunionActivities") = 0 AndAlso .ReunionsListView.Items.Count = 1, "activity deleted")

            .tabReunions.SelectedTab = .TabPage2
            ' A new activity is opened again, so the reunion is deleted while an activity form is
            ' pending.
            .cmdActivity.PerformClick()
            Dim iReunion As Integer = Scalar("SELECT ReunionID FROM Reunions")
            ' Rows are added in both attendee tables for this reunion, so the delete must clear
            ' all four tables and not just Reunions.
            Scalar("INSERT INTO ReunionAttendees (IDNumber, ReunionID) VALUES (1, @p0)", iReunion)
            Scalar("INSERT INTO ReunionActivityAttendees (IDNumber, ReunionID, ReunionActivityID) VALUES (1, @p0, 1)", iReunion)
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            ' Yes answers the delete confirmation.
            Answers.Enqueue(DialogResult.Yes)
            .cmdDelete.PerformClick()
        End With
        Check(Messages.Contains("Are you sure you want to delete the record for Class of 1980 - 50th?"), "asked first")
        For Each sTable As String In {"Reunions", "ReunionActivities", "ReunionAttendees", "ReunionActivityAttendees"}
            Check(Scalar("SELECT COUNT(*) FROM " & sTable) = 0, sTable & " emptied")
        Next
        ' Neither "Err" nor a colon followed by two spaces appears in any message shown during the
        ' test.
        Check(Messages.All(Function(m) Not m.Contains("Err") AndAlso Not m.Contains(":  ")), "no errors")
    End Sub

    Public Shared Sub EmptyDescriptionDeclinedDeleteAndUnsavedChanges()
        NewDatabase("Reunion")
        MyProject.Forms.frmMDI.ConfigureReunionsToolStripMenuItem.PerformClick() : Pump()
        With MyProject.Forms.frmConfigureReunions
            .cmdAddNew.PerformClick()
            .cmdCreate.PerformClick()
            Check(Messages.Contains("Please enter the new Reunion's Description.") AndAlso Scalar("SELECT COUNT(*) FROM Reunions") = 0, "description required")
            .txtAddDescription.Text = "Picnic"
            .cmdCreate.PerformClick()
            ' No answer is queued, so the runner answers No to the confirmation and the reunion
            ' stays.
            .cmdDelete.PerformClick()
            Check(Scalar("SELECT COUNT(*) FROM Reunions") = 1, "declined delete keeps the reunion")
            .txtNotes.Text = "Bring chairs"
            ' Yes is used by the save prompt that appears because Notes changed before cmdAddNew
            ' leaves the record.
            Answers.Enqueue(DialogResult.Yes)
            .cmdAddNew.PerformClick()
            Check(Messages.Contains("Do you wish to save your changes?"), "asked to save on leaving")
            Check(Scalar("SELECT Notes FROM Reunions") = "Bring chairs", "saved on Yes")
        End With
    End Sub

End Class
