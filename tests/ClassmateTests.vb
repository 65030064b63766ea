' Manage Classmate Data (frmContactManagement).
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class ClassmateTests

    ''' <summary>
    ''' Opens the classmate form from the MDI menu and returns the default form instance that the
    ''' menu shows.
    ''' </summary>
    Private Shared Function OpenClassmates() As frmContactManagement
        MyProject.Forms.frmMDI.ManageClassmateDataToolStripMenuItem.PerformClick()
        Pump()
        Return MyProject.Forms.frmContactManagement
    End Function

    ''' <summary>
    ''' Adds Ann Zeller (now Adams) and Bob Baker (now Young) in that order, so they get IDs 1 and
    ''' 2. Both are in Springfield and marked Do Not Contact. The SQL builds each full name from the
    ''' first name and school last name, and each current name from the first name and current last
    ''' name.
    ''' </summary>
    Private Shared Sub AddSeniors()
        For Each a In {({"Ann", "Zeller", "Adams"}), ({"Bob", "Baker", "Young"})}
            Scalar("INSERT INTO Seniors (FirstName, LastName, FullName, CurrentLastName, CurrentName, City, DoNotContact) VALUES (@p0, @p1, @p0 + ' ' + @p1, @p2, @p0 + ' ' + @p2, 'Springfield', 1)", a(0), a(1), a(2))
        Next
    End Sub

    Private Shared Function Names() As String
        ' Each entry is a row's text, a '#', and its second column. The checks expect that column
        ' to be the ID padded to five digits, as in Bob Baker#00002.
        Return String.Join(",", MyProject.Forms.frmContactManagement.SeniorsListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "#" & i.SubItems(1).Text))
    End Function

    Public Shared Sub ListsByNameInSchoolOrCurrentName()
        NewDatabase("ClassList")
        AddSeniors()
        With OpenClassmates()
            ' By school last name, Baker sorts before Zeller. By current last name, Adams sorts
            ' before Young, so the order flips.
            Check(Names() = "Bob Baker#00002,Ann Zeller#00001", "school names by last name " & Names())
            .cmdShowCurrent.PerformClick()
            Check(Names() = "Ann Adams#00001,Bob Young#00002" AndAlso .SeniorsListView.Columns(0).Text = "Current Name", "current names")
            .cmdShowCurrent.PerformClick()
            Check(Names() = "Bob Baker#00002,Ann Zeller#00001" AndAlso .cmdShowCurrent.Text = "Show Current Names", "back to school names")
        End With
    End Sub

    Public Shared Sub ShowEditNameAndSaveAClassmate()
        NewDatabase("ClassEdit")
        AddSeniors()
        With OpenClassmates()
            ClickRow(.SeniorsListView, "Bob Baker")
            .txtCity.Text = "Nowhere"
            ClickRow(.SeniorsListView, "Ann Zeller")
            ' No answer is queued for the save question, and the check expects Bob's edited city
            ' never to reach the database.
            Check(Messages.Contains("Do you wish to save your changes?") AndAlso Scalar("SELECT City FROM Seniors WHERE IDNumber = 2") = "Springfield", "switching asks; No discards")
            Check(.lblIDNumber.Text = "1" AndAlso .lblFullName.Text = "Ann Zeller" AndAlso .txtCurrentName.Text = "Ann Adams" AndAlso .txtCity.Text = "Springfield", "classmate shown")
            Check(.chkDoNotContact.Checked AndAlso .lblWarning.Text = "Do Not Contact" AndAlso .cmdDelete.Enabled, "flags shown")
            .SeniorsListView.SelectedItems.Clear()                          ' a control-click takes the row out of the selection
            ' Raises Click through reflection while nothing is selected. The check then expects
            ' the classmate already shown to stay.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(.SeniorsListView, {EventArgs.Empty})
            Check(.lblIDNumber.Text = "1" AndAlso .lblFullName.Text = "Ann Zeller", "control-click keeps the row under the pointer")
            .txtCity.Text = "Shelbyville"
            .chkEmailVerified.Checked = True
            ' The first click swaps the name labels for text boxes. The second click, below, puts
            ' the edited names back into the labels and the full name.
            .cmdEditName.PerformClick()
            Check(.txtFirstName.Visible AndAlso Not .lblFirstName.Visible, "name editable")
            .txtFirstName.Text = "Anne"
            .txtLastName.Text = "Zell"
            .cmdEditName.PerformClick()
            Check(.lblFullName.Text = "Anne Zell" AndAlso .lblFirstName.Visible, "name edited")
            .cmdSave.PerformClick()
            Pump()
            Check(Messages.Contains("Your changes have been saved."), "saved message")
            ' Only the school name changes. CurrentName stays Ann Adams even though the first name
            ' was edited.
            Check(Scalar("SELECT FirstName + '|' + LastName + '|' + FullName + '|' + City + '|' + CurrentName FROM Seniors WHERE IDNumber = 1") = "Anne|Zell|Anne Zell|Shelbyville|Ann Adams", "row saved")
            Check(Scalar("SELECT EmailVerified FROM Seniors WHERE IDNumber = 1") = True AndAlso Scalar("SELECT DoNotContact FROM Seniors WHERE IDNumber = 1") = True, "flags saved")
            Check(Names().Contains("Anne Zell#00001") AndAlso .lblIDNumber.Text = "", "list reloaded, form cleared")
        End With
    End Sub

    Public Shared Sub ClassmateWithNullEmailVerifiedOpens()
        NewDatabase("ClassNull", True)
        ' EmailVerified is left out of this insert, so it stays NULL in the new row.
        Scalar("INSERT INTO Seniors (FirstName, LastName, FullName, Deceased, DoNotContact, ReunionCommittee, AddressVerified, PhoneVerified) VALUES ('Cal', 'Clark', 'Cal Clark', 0, 0, 0, 0, 0)")
        With OpenClassmates()
            ClickRow(.SeniorsListView, "Cal Clark")
            Check(.lblFullName.Text = "Cal Clark" AndAlso Not .chkEmailVerified.Checked, "NULL EmailVerified reads as not verified")
        End With
    End Sub

    Public Shared Sub AddAClassmateNeedsBothNames()
        NewDatabase("ClassAdd")
        With OpenClassmates()
            .cmdAddNew.PerformClick()
            Check(.grpAddNew.Visible, "add panel")
            .txtAddFirstName.Text = "Cal"
            .cmdCreate.PerformClick()
            Pump()
            ' With the last name missing, the prompt appears and no row is written.
            Check(Messages.Last().StartsWith("Please enter both first and last names.") AndAlso Scalar("SELECT COUNT(*) FROM Seniors") = 0, "last name required")
            ' A first name of only spaces must be refused as well, so the count stays 0.
            .txtAddFirstName.Text = "  "
            .txtAddLastName.Text = "Cole"
            .cmdCreate.PerformClick()
            Check(Scalar("SELECT COUNT(*) FROM Seniors") = 0, "first name required")
            .txtAddFirstName.Text = "Cal"
            .cmdCreate.PerformClick()
            Pump()
            ' On creation, CurrentLastName and CurrentName are filled from the school names.
            Check(Scalar("SELECT FullName + '|' + CurrentLastName + '|' + CurrentName FROM Seniors WHERE FirstName = 'Cal' AND LastName = 'Cole'") = "Cal Cole|Cole|Cal Cole", "row added")
            Check(.lblFullName.Text = "Cal Cole" AndAlso .lblIDNumber.Text = "1" AndAlso Not .grpAddNew.Visible AndAlso Names() = "Cal Cole#00001", "new classmate shown and listed")
        End With
    End Sub

    Public Shared Sub DeleteAsksFirstAndRemovesAttendeeRows()
        NewDatabase("ClassDelete")
        AddSeniors()
        ' Each classmate gets one reunion attendee row and one activity attendee row. The counts
        ' below then show whose rows were removed.
        For Each iID In {1, 2}
            Scalar("INSERT INTO ReunionAttendees (IDNumber, ReunionID) VALUES (@p0, 1)", iID)
            Scalar("INSERT INTO ReunionActivityAttendees (IDNumber, ReunionID, ReunionActivityID) VALUES (@p0, 1, 1)", iID)
        Next
        With OpenClassmates()
            ClickRow(.SeniorsListView, "Ann Zeller")
            ' No answer is queued, and the check expects the declined delete to keep both the row
            ' and the form.
            .cmdDelete.PerformClick()
            Pump()
            Check(Messages.Contains("Are you sure you want to delete the record for Ann Zeller?"), "asked")
            Check(Scalar("SELECT COUNT(*) FROM Seniors WHERE IDNumber = 1") = 1 AndAlso .lblIDNumber.Text = "1", "declined delete keeps the row")
            Answers.Enqueue(DialogResult.Yes)
            .cmdDelete.PerformClick()
            Pump()
            Check(Scalar("SELECT COUNT(*) FROM Seniors WHERE IDNumber = 1") = 0 AndAlso .lblIDNumber.Text = "" AndAlso Names() = "Bob Baker#00002", "deleted and gone from the list")
            ' One row of each table is left, and the next check shows it belongs to the other
            ' classmate.
            Check(Scalar("SELECT COUNT(*) FROM ReunionAttendees") = 1 AndAlso Scalar("SELECT COUNT(*) FROM ReunionActivityAttendees") = 1, "its attendee rows only")
            Check(Scalar("SELECT COUNT(*) FROM ReunionAttendees WHERE IDNumber = 2") = 1, "others kept")
        End With
    End Sub

End Class
