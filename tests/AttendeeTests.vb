' Manage Reunion Attendee Data records a classmate's attendance at a reunion and its
' activities, and Calculate works out amounts due and balances.
Imports System.Reflection
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class AttendeeTests

    ''' <summary>Types sText into a box and leaves it, as a user does.</summary>
    Private Shared Sub TypeAndLeave(ByVal txt As TextBox, ByVal sText As String)
        txt.Text = sText
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txt, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Creates a fresh database with one reunion at 45.5 per attendee, one Dinner activity at 30
    ''' for that reunion and one classmate, Ann Ames. It then opens the reunion form from the MDI
    ''' menu. The queries below rely on each of these rows having ID 1.
    ''' </summary>
    Private Shared Sub OpenWithReunionAndClassmate()
        NewDatabase("Attend")
        Scalar("INSERT INTO Reunions (Description, ChargePerAttendee) VALUES (@p0, 45.5)", "Class of 1980 - 50th")
        Scalar("INSERT INTO ReunionActivities (ReunionID, Description, ChargePerAttendee) VALUES (1, @p0, 30)", "Dinner")
        Scalar("INSERT INTO Seniors (LastName, FirstName, FullName) VALUES (@p0, @p1, @p2)", "Ames", "Ann", "Ann Ames")
        MyProject.Forms.frmMDI.ManageReunionAttendeeDataToolStripMenuItem.PerformClick() : Pump()
    End Sub

    Public Shared Sub AttendanceIsRecordedAndCalculated()
        OpenWithReunionAndClassmate()
        With MyProject.Forms.frmManageReunions
            ClickRow(.ReunionsListView, "Dinner")
            Check(.lblActivityDesc.Text = "Dinner" AndAlso .tabReunions.SelectedTab Is .TabPage2, "activity chosen")
            ClickRow(.SeniorsListView, "Ann Ames")
            TypeAndLeave(.txtActivityCount, "2")
            ' Two people at the dinner's 30 each gives 2 × 30 = 60.
            Check(.lblActivityCharge.Text = "60", "activity charge")
            .txtActivityAttendees.Text = "Ann and Al"
            .cmdSave.PerformClick()
            Check(Scalar("SELECT NumberAttending FROM ReunionActivityAttendees WHERE IDNumber = 1 AND ReunionActivityID = 1") = 2, "activity attendance saved")

            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            ClickRow(.SeniorsListView, "Ann Ames")
            Check(.lblFullName.Text = "Ann Ames", "classmate shown")
            .txtAttendees.Text = "Ann and Al"
            .txtAmountPaid.Text = "200"
            TypeAndLeave(.txtNumberAttending, "2")
            ' The reunion costs 2 × 45.5 = 91, and the dinner's 60 makes the amount due 151.
            ' Paying 200 leaves a balance of 151 - 200 = -49.
            Check(.txtAmountDue.Text = "151" AndAlso .lblBalanceDue.Text = "-49", "amount and overpaid balance shown")
            .txtPaymentMethod.Text = "Check"
            .cmdSave.PerformClick()
            Check(Scalar("SELECT Attendees + '|' + PaymentMethod FROM ReunionAttendees WHERE IDNumber = 1 AND ReunionID = 1") = "Ann and Al|Check", "reunion attendance saved")

            ' With the stored amounts zeroed, the expected values can only come from Calculate
            ' recomputing them from the charges and counts.
            Scalar("UPDATE ReunionAttendees SET AmountDue = 0, ActivitiesAmtDue = 0, BalanceDue = 0")
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            .cmdCalculate.PerformClick()
            Check(.lblProcessing.Text = "Done!", "calculated")
            ClickRow(.SeniorsListView, "Ann Ames")
            Check(.lblBalanceDue.Text = "-49", "overpaid classmate opens")
        End With
        ' The database keeps the reunion's 91 apart from the 60 for activities, while the form
        ' showed their sum.
        Check(Scalar("SELECT AmountDue FROM ReunionActivityAttendees") = 60D, "activity amount due")
        Check(Scalar("SELECT AmountDue FROM ReunionAttendees") = 91D AndAlso Scalar("SELECT ActivitiesAmtDue FROM ReunionAttendees") = 60D, "reunion amounts due")
        Check(Scalar("SELECT BalanceDue FROM ReunionAttendees") = -49D, "balance")
        ' Only the two save confirmations may appear. Any other message box during the saves or
        ' Calculate would add an entry and fail this check.
        Check(Messages.SequenceEqual({"Your changes have been saved.", "Your changes have been saved."}), "no errors")
    End Sub

    Public Shared Sub SavingAnActivityKeepsTheOtherActivitiesInTheTotal()
        OpenWithReunionAndClassmate()
        Scalar("INSERT INTO ReunionActivities (ReunionID, Description, ChargePerAttendee) VALUES (1, @p0, 20)", "Picnic")
        ' The seeded ActivitiesAmtDue of 80 equals the two activity rows below: 2 × 30 for the
        ' dinner plus 1 × 20 for the picnic.
        Scalar("INSERT INTO ReunionAttendees (IDNumber, ReunionID, NumberAttending, AmountDue, AmountPaid, ActivitiesAmtDue, CheckedIn) VALUES (1, 1, 0, 0, 0, 80, 0)")
        Scalar("INSERT INTO ReunionActivityAttendees (IDNumber, ReunionID, ReunionActivityID, NumberAttending, AmountDue, CheckedIn) VALUES (1, 1, 1, 2, 60, 0), (1, 1, 2, 1, 20, 0)")
        With MyProject.Forms.frmManageReunions
            ' Opening a classmate rebuilds the lists, so the picnic shows.
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            ClickRow(.SeniorsListView, "Ann Ames")
            ClickRow(.ReunionsListView, "Picnic")
            ClickRow(.SeniorsListView, "Ann Ames")
            ' Raising the picnic to 2 makes it 2 × 20 = 40. The expected total of 100 adds the
            ' dinner's stored 60 to that.
            TypeAndLeave(.txtActivityCount, "2")
            .cmdSave.PerformClick()
            Check(Scalar("SELECT ActivitiesAmtDue FROM ReunionAttendees") = 100D, "60 for dinner and 40 for the picnic")
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            ClickRow(.SeniorsListView, "Ann Ames")
            .txtNotes.Text = "Vegetarian"
            .cmdSave.PerformClick()
        End With
        Check(Scalar("SELECT ActivitiesAmtDue FROM ReunionAttendees") = 100D, "reunion save keeps the total")
    End Sub

    Public Shared Sub ClassmateNeedsReunionAndUnsavedChangesAreOffered()
        OpenWithReunionAndClassmate()
        With MyProject.Forms.frmManageReunions
            ClickRow(.SeniorsListView, "Ann Ames")
            ' Choosing a classmate before any reunion gives a prompt and leaves the classmate
            ' unshown.
            Check(Messages.Contains("Please select a reunion to manage!") AndAlso .lblFullName.Text = "", "reunion first")
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
            ClickRow(.SeniorsListView, "Ann Ames")
            .txtNotes.Text = "Vegetarian"
            ' Switching reunions with unsaved notes asks whether to save, so Yes is queued before
            ' the click that triggers the question.
            Answers.Enqueue(DialogResult.Yes)
            ClickRow(.ReunionsListView, "Class of 1980 - 50th")
        End With
        Check(Messages.Contains("Do you wish to save your changes?"), "asked to save")
        Check(Scalar("SELECT Notes FROM ReunionAttendees WHERE IDNumber = 1") = "Vegetarian", "saved on Yes")
    End Sub

End Class
