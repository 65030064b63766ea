''' <summary>
''' Edits the contact data of one classmate row in the Seniors table, and also adds and deletes
''' rows. On load, the form fills a list of names. Clicking a list row reads its ID from the second
''' column and calls FillRecord, which clears the form and then copies each column into both a
''' private field and a control. Those private fields are a snapshot of the loaded row:
''' VerifyChanges and SaveChanges compare the trimmed control values against them, and SaveChanges
''' writes only the columns that differ. ClearForm runs before any other record is shown, so unsaved
''' edits are offered for saving first.
''' </summary>
Public Class frmContactManagement
    ' This module should only allow changes to Seniors data.

    ' Any fees must be recorded in the students Financial table within the Reunion Financial module.
    ' Reunion Attendee information must be recorded within the Reunion module.
    ' This module is for contact changes, information gathering or corrections.

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' ID of the record currently loaded, where 0 means none. ClearForm calls VerifyChanges only
    ''' when it is non-zero. SaveChanges and the delete handler use it in their WHERE clauses.
    ''' </summary>
    Private iIDNumber As Integer = 0 ' Student record
    ''' <summary>
    ''' The fields from here through bPhoneVerified hold the values exactly as FillRecord read them,
    ''' trimmed. They are the baseline that VerifyChanges and SaveChanges compare the controls
    ''' against, and only ClearForm and FillRecord change them.
    ''' </summary>
    Private bDeceased As Boolean = False
    Private bDoNotContact As Boolean = False
    Private bReunionCommittee As Boolean = False
    Private sNotes As String = "" 'Concerning this student
    Private sLastName As String = ""
    Private sFirstName As String = ""
    Private sFullName As String = ""
    Private sCurrentLastName As String = ""
    Private sCurrentName As String = ""
    Private sAddressLine1 As String = ""
    Private sCity As String = ""
    Private sState As String = ""
    Private sZip As String = ""
    Private sCountry As String = ""
    Private bAddressVerified As Boolean = False
    Private sEmailAddress As String = ""
    Private bEmailVerified As Boolean = False
    Private sPhoneNumber As String = ""
    Private bPhoneVerified As Boolean = False
    ''' <summary>
    ''' Set True by a successful SaveChanges so that VerifyChanges returns without prompting again.
    ''' ClearForm resets it, so the next record is checked normally.
    ''' </summary>
    Private bRecordSaved As Boolean = False
    ''' <summary>
    ''' Chooses between the current-name and the school-name column, and the matching sort order, in
    ''' LoadListView. Only cmdShowCurrent_Click flips it.
    ''' </summary>
    Private bShowCurrentNames As Boolean = False
    ''' <summary>
    ''' True only while the form loads. ClearForm fills the list view only when this is set, so it
    ''' does not rebuild the list on every clear.
    ''' </summary>
    Private bFormLoad As Boolean = False
    'This sets the variables listed above and then fills them from the database
    '   when the user selects a record from the Senior Listview.
    ' These variables are tested to see if any changes have been made.

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Wraps ClearForm in bFormLoad so that the list is filled exactly once at startup. iIDNumber
    ''' is still 0 here, so no save prompt can appear.
    ''' </summary>
    Private Sub frmContactManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Text = gsFormHeader & ":  Manage Classmate Data"
        ' Must be set before ClearForm runs, because the list is filled only when this flag is
        ' True.
        bFormLoad = True
        Call ClearForm() ' This also loads the users list view.
        Top = 0
        Left = 0
        bFormLoad = False

    End Sub

    ''' <summary>
    ''' Reads every editable control, trims it and compares it with the snapshot fields. If any
    ''' value differs, it asks Yes/No and calls SaveChanges on Yes; on No the edits are lost when
    ''' ClearForm overwrites the controls. The names are read from the labels, not the hidden text
    ''' boxes, so a name edit counts only after cmdEditName_Click has copied it into the labels.
    ''' </summary>
    Private Sub VerifyChanges()
        ' Check if any changes have been made to the record.  It need not have been saved.
        If bRecordSaved Then Exit Sub
        Dim bWasChanged As Boolean = False
        Dim bDeceasedLocalVar As Boolean = False
        Dim bDoNotContactLocalVar As Boolean = False
        Dim bReunionCommitteeLocalVar As Boolean = False
        Dim bAddressVerifiedLocalVar As Boolean = False
        Dim bEmailVerifiedLocalVar As Boolean = False
        Dim bPhoneVerifiedLocalVar As Boolean = False
        Dim sNotesLocalVar As String = ""
        Dim sLastNameLocalVar As String = ""
        Dim sFirstNameLocalVar As String = ""
        Dim sFullNameLocalVar As String = ""
        Dim sCurrentLastNameLocalVar As String = ""
        Dim sCurrentNameLocalVar As String = ""
        Dim sAddressLine1LocalVar As String = ""
        Dim sCityLocalVar As String = ""
        Dim sStateLocalVar As String = ""
        Dim sZipLocalVar As String = ""
        Dim sCountryLocalVar As String = ""
        Dim sEmailAddressLocalVar As String = ""
        Dim sPhoneNumberLocalVar As String = ""
        Dim iIDNumberLocalVar As Integer = 0
        Dim iResponse As Integer = 0

        On Error GoTo ErrTrap

        Cursor.Current = Cursors.WaitCursor
        sNotesLocalVar = Trim$("" & txtNotes.Text)
        ' Prefixing "0" makes an empty label convert to 0 instead of raising an error. For
        ' example, "" becomes "0", which gives 0, and "42" becomes "042", which gives 42.
        iIDNumberLocalVar = CInt(0 & lblIDNumber.Text)
        ' If the ID shown on the form is not the loaded ID, the method returns without comparing
        ' or prompting.
        If iIDNumberLocalVar <> iIDNumber Then Exit Sub
        sLastNameLocalVar = Trim$("" & lblLastName.Text)
        sFirstNameLocalVar = Trim$("" & lblFirstName.Text)
        sFullNameLocalVar = Trim$("" & lblFullName.Text)
        sCurrentLastNameLocalVar = Trim$("" & txtCurrentLastName.Text)
        sCurrentNameLocalVar = Trim$("" & txtCurrentName.Text)
        sAddressLine1LocalVar = Trim$("" & txtAddressLine1.Text)
        sCityLocalVar = Trim$("" & txtCity.Text)
        sStateLocalVar = Trim$("" & txtState.Text)
        sZipLocalVar = Trim$("" & txtZip.Text)
        sEmailAddressLocalVar = Trim$("" & txtEmailAddress.Text)
        sPhoneNumberLocalVar = Trim$("" & txtPhoneNumber.Text)
        sCountryLocalVar = Trim$("" & txtCountry.Text)

        If chkAddressVerified.Checked Then
            bAddressVerifiedLocalVar = True
        Else
            bAddressVerifiedLocalVar = False
        End If

        If chkDoNotContact.Checked Then
            bDoNotContactLocalVar = True
        Else
            bDoNotContactLocalVar = False
        End If

        If chkReunionCommittee.Checked Then
            bReunionCommitteeLocalVar = True
        Else
            bReunionCommitteeLocalVar = False
        End If

        If chkEmailVerified.Checked Then
            bEmailVerifiedLocalVar = True
        Else
            bEmailVerifiedLocalVar = False
        End If

        If chkPhoneVerified.Checked Then
            bPhoneVerifiedLocalVar = True
        Else
            bPhoneVerifiedLocalVar = False
        End If

        If chkDeceased.Checked Then
            bDeceasedLocalVar = True
        Else
            bDeceasedLocalVar = False
        End If

        ' Every comparison uses trimmed text on both sides, because FillRecord also trims. Adding
        ' or removing only leading or trailing spaces, as in "Smith " against "Smith", therefore
        ' does not count as a change.
        If Not bDeceasedLocalVar = bDeceased Then bWasChanged = True
        If Not bDoNotContactLocalVar = bDoNotContact Then bWasChanged = True
        If Not bReunionCommitteeLocalVar = bReunionCommittee Then bWasChanged = True
        If Not sNotesLocalVar = sNotes Then bWasChanged = True
        If Not sLastNameLocalVar = sLastName Then bWasChanged = True
        If Not sFirstNameLocalVar = sFirstName Then bWasChanged = True
        If Not sFullNameLocalVar = sFullName Then bWasChanged = True
        If Not sCurrentLastNameLocalVar = sCurrentLastName Then bWasChanged = True
        If Not sCurrentNameLocalVar = sCurrentName Then bWasChanged = True
        If Not sAddressLine1LocalVar = sAddressLine1 Then bWasChanged = True
        If Not sCityLocalVar = sCity Then bWasChanged = True
        If Not sStateLocalVar = sState Then bWasChanged = True
        If Not sZipLocalVar = sZip Then bWasChanged = True
        If Not sCountryLocalVar = sCountry Then bWasChanged = True
        If Not bAddressVerifiedLocalVar = bAddressVerified Then bWasChanged = True
        If Not sEmailAddressLocalVar = sEmailAddress Then bWasChanged = True
        If Not bEmailVerifiedLocalVar = bEmailVerified Then bWasChanged = True
        If Not sPhoneNumberLocalVar = sPhoneNumber Then bWasChanged = True
        If Not bPhoneVerifiedLocalVar = bPhoneVerified Then bWasChanged = True
        If Not iIDNumberLocalVar = iIDNumber Then bWasChanged = True

        If bWasChanged Then
            ' Only a Yes answer saves. Any other answer leaves the edits unsaved, and the caller
            ' goes on to clear them.
            iResponse = MsgBox("Do you wish to save your changes?", vbYesNo, "NorreLio Management System")
            If iResponse = vbYes Then
                Call SaveChanges()
            End If
        End If

        Cursor.Current = Cursors.Default
        Exit Sub
' Any runtime error above jumps here and shows the form name, the procedure name, the error number
' and the description.
ErrTrap:
        Call ShowMessage(Me.Name & " - VerifyChanges:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Resets every control and every snapshot field to empty or unchecked, disables Delete and
    ''' Save, and hides the add-new group. The unsaved-change check must run before the clearing,
    ''' because clearing erases the control values that VerifyChanges reads.
    ''' </summary>
    Private Sub ClearForm()

        Cursor.Current = Cursors.WaitCursor
        If Not iIDNumber = 0 Then ' Note:  the next line of code is called from form load.  LoadListView
            ' therefore there must be a condition that prevents this from being called twice.
            Call VerifyChanges() 'Check if any changes were made but not saved.  Ask user if he wants to save it.
        End If
        ' During load this fills the list. Other callers (SaveChanges, AddNewRecord, the delete
        ' handler and the name toggle) reload the list themselves.
        If bFormLoad Then Call LoadListView() 'This updates the list if changes were made.  It sorts correctly, etc.
        ' This is the only loaded list, other lists are changed by deletions, accounts linked, etc.
        lblIDNumber.Text = ""
        chkDeceased.Checked = False
        chkDoNotContact.Checked = False
        chkReunionCommittee.Checked = False
        txtNotes.Text = ""
        lblLastName.Text = ""
        lblFirstName.Text = ""
        ' Puts the first and last names back into read-only label mode, hiding the text boxes that
        ' cmdEditName_Click shows.
        lblLastName.Visible = True
        lblFirstName.Visible = True
        txtLastName.Visible = False
        txtFirstName.Visible = False
        lblFullName.Text = ""
        txtCurrentLastName.Text = ""
        txtCurrentName.Text = ""
        txtAddressLine1.Text = ""
        txtCity.Text = ""
        txtState.Text = ""
        txtZip.Text = ""
        ' Zeroing the ID means the next ClearForm will not call VerifyChanges until FillRecord
        ' loads a record again.
        iIDNumber = 0
        chkAddressVerified.Checked = False
        txtEmailAddress.Text = ""
        chkEmailVerified.Checked = False
        txtPhoneNumber.Text = ""
        chkPhoneVerified.Checked = False
        txtCountry.Text = ""
        lblWarning.Text = ""
        lblWarning.Visible = False
        cmdDelete.Enabled = False
        bDeceased = False
        bDoNotContact = False
        bReunionCommittee = False
        sNotes = ""
        sLastName = ""
        sFirstName = ""
        sFullName = ""
        sCurrentLastName = ""
        sCurrentName = ""
        sAddressLine1 = ""
        sCity = ""
        sState = ""
        sZip = ""
        sCountry = ""
        bAddressVerified = False
        sEmailAddress = ""
        bEmailVerified = False
        sPhoneNumber = ""
        bPhoneVerified = False
        ' Save stays disabled until FillRecord loads a record.
        cmdSave.Enabled = False
        ' Re-arms VerifyChanges for the next record after a save.
        bRecordSaved = False
        txtAddFirstName.Text = ""
        txtAddLastName.Text = ""
        grpAddNew.Visible = False
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Calls ClearForm first, which may prompt about the previous record's edits, and only then
    ''' sets iIDNumber and queries the new row. Each column is trimmed into its snapshot field and
    ''' then copied into its control. The warning label shows "Do Not Contact" or "Deceased", and
    ''' Deceased wins when both flags are set.
    ''' </summary>
    Private Sub FillRecord(ByVal TempiIDNumber As Integer)
        ' clearform is called first and resets all variables and for confirmation
        ' By the time iIDNumber is set to the TempiIDNumber, all changes have been verified for any
        '       editions previously made.
        Cursor.Current = Cursors.WaitCursor
        Call ClearForm()
        ' Enabled before the query runs, so Delete stays available for this ID even when no row is
        ' returned.
        cmdDelete.Enabled = True ' This is the opposite setting from clear form.  Sets after a listview item is clicked.
        On Error GoTo ErrTrap
        iIDNumber = TempiIDNumber
        ' The ID is an Integer, so this concatenation can only add digits to the query.
        sQueryString = "Select * from Seniors Where IDNumber = " & iIDNumber
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim TempCmd As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using TempDR As SqlClient.SqlDataReader = TempCmd.ExecuteReader()
            ' When no row matches, the controls stay cleared, but iIDNumber keeps the requested ID
            ' and Save is still enabled below.
            If TempDR.HasRows Then
                While TempDR.Read()
                    ' Concatenating with "" turns a DBNull column into an empty string before
                    ' Trim$ runs.
                    sLastName = Trim$("" & TempDR("LastName"))
                    sFirstName = Trim$("" & TempDR("FirstName"))
                    sCurrentLastName = Trim$("" & TempDR("CurrentLastName"))
                    sCurrentName = Trim$("" & TempDR("CurrentName"))
                    sFullName = Trim$("" & TempDR("FullName"))
                    sAddressLine1 = Trim$("" & TempDR("AddressLine1"))
                    sCity = Trim$("" & TempDR("City"))
                    sState = Trim$("" & TempDR("State"))
                    sZip = Trim$("" & TempDR("Zip"))
                    sCountry = Trim$("" & TempDR("Country"))
                    sEmailAddress = Trim$("" & TempDR("EmailAddress"))
                    sPhoneNumber = Trim$("" & TempDR("PhoneNumber"))
                    ' Any value other than 0 or False counts as set. This lets both bit and
                    ' integer flag columns read correctly. A NULL EmailVerified counts as not set.
                    If TempDR("Deceased") = 0 Or TempDR("Deceased") = False Then
                        bDeceased = False
                    Else
                        bDeceased = True
                    End If
                    If TempDR("DoNotContact") = 0 Or TempDR("DoNotContact") = False Then
                        bDoNotContact = False
                    Else
                        bDoNotContact = True
                    End If
                    If TempDR("ReunionCommittee") = 0 Or TempDR("ReunionCommittee") = False Then
                        bReunionCommittee = False
                    Else
                        bReunionCommittee = True
                    End If
                    If TempDR("AddressVerified") = 0 Or TempDR("AddressVerified") = False Then
                        bAddressVerified = False
                    Else
                        bAddressVerified = True
                    End If
                    If IsDBNull(TempDR("EmailVerified")) OrElse (TempDR("EmailVerified") = 0 Or TempDR("EmailVerified") = False) Then
                        bEmailVerified = False
                    Else
                        bEmailVerified = True
                    End If
                    If TempDR("PhoneVerified") = 0 Or TempDR("PhoneVerified") = False Then
                        bPhoneVerified = False
                    Else
                        bPhoneVerified = True
                    End If
                    sNotes = Trim$("" & TempDR("Notes"))
                    ' The ID label is what VerifyChanges, SaveChanges and the delete handler read
                    ' back, so it must match iIDNumber.
                    lblIDNumber.Text = iIDNumber
                    txtNotes.Text = sNotes
                    lblLastName.Text = sLastName
                    lblFirstName.Text = sFirstName
                    ' The name text boxes receive the same values but stay hidden until the Edit
                    ' button is pressed.
                    txtLastName.Text = sLastName
                    txtFirstName.Text = sFirstName
                    lblFullName.Text = sFullName
                    txtCurrentLastName.Text = sCurrentLastName
                    txtCurrentName.Text = sCurrentName
                    txtAddressLine1.Text = sAddressLine1
                    txtCity.Text = sCity
                    txtState.Text = sState
                    txtZip.Text = sZip
                    txtEmailAddress.Text = sEmailAddress
                    txtPhoneNumber.Text = sPhoneNumber
                    txtCountry.Text = sCountry

                    If bAddressVerified Then
                        chkAddressVerified.Checked = True
                    Else
                        chkAddressVerified.Checked = False
                    End If

                    If bDoNotContact Then
                        chkDoNotContact.Checked = True
                        ' This text may be replaced below if the record is also marked deceased.
                        lblWarning.Text = "Do Not Contact"
                        lblWarning.Visible = True
                    Else
                        chkDoNotContact.Checked = False
                        ' Do not set lblWarning.Text = "" .then set to false;  The student could still
                        ' be deceased.  Deceased takes precedence for warning.
                    End If

                    If bReunionCommittee Then
                        chkReunionCommittee.Checked = True
                    Else
                        chkReunionCommittee.Checked = False
                    End If

                    If bEmailVerified Then
                        chkEmailVerified.Checked = True
                    Else
                        chkEmailVerified.Checked = False
                    End If

                    If bPhoneVerified Then
                        chkPhoneVerified.Checked = True
                    Else
                        chkPhoneVerified.Checked = False
                    End If

                    If bDeceased Then
                        chkDeceased.Checked = True
                        ' Deceased is evaluated after DoNotContact, so its text overwrites the
                        ' earlier one. For example, a row with both flags set shows "Deceased".
                        lblWarning.Text = "Deceased"
                        lblWarning.Visible = True
                    Else
                        chkDeceased.Checked = False
                        ' Only auto set if deceased.
                    End If
                End While
            End If
        End Using
        ' Save becomes available only once a record has been requested.
        cmdSave.Enabled = True
        Cursor.Current = Cursors.Default
        Exit Sub
ErrTrap:
        Call ShowMessage(Me.Name & " - FillRecord:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Uses the item under the mouse pointer rather than the selection. A click on empty space
    ''' finds no item, so nothing loads and the current record stays on the form.
    ''' </summary>
    Private Sub SeniorsListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SeniorsListView.Click

        ' Verify all changes have been made before filling in new record.
        Dim pointMouseloc As Point
        Dim lvsItem As ListViewItem
        Dim sSelectedVar As String = ""
        Dim iIDNumberLocalVar As Integer = 0
        Dim sIDNumberLocal As String = ""

        Cursor.Current = Cursors.WaitCursor
        'check list selection
        pointMouseloc = Me.SeniorsListView.PointToClient(Cursor.Position)
        lvsItem = Me.SeniorsListView.GetItemAt(pointMouseloc.X, pointMouseloc.Y)
        If Not IsNothing(lvsItem) Then sSelectedVar = Trim$("" & lvsItem.Text)
        If Not sSelectedVar = "" Then
            ' The second column holds the zero-padded ID built by LoadListView. For example,
            ' "00042" becomes "000042", which converts to 42.
            sIDNumberLocal = lvsItem.SubItems(1).Text 'Access IDNumber
            iIDNumberLocalVar = CInt(0 & sIDNumberLocal) ' Convert to integer for search.
            Call FillRecord(iIDNumberLocalVar)
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds both columns and every row from the database. In current-name mode, CurrentName is
    ''' selected and ordered by current last name; otherwise the school name is selected and ordered
    ''' by last name. In both modes the rows are ordered by first name second.
    ''' </summary>
    Private Sub LoadListView()
        SeniorsListView.Clear()
        SeniorsListView.Columns.Clear()
        SeniorsListView.Scrollable = True

        Dim TempArray(2) As String 'Stores database results in temp array
        Dim sIDNumberVar As String = "" 'string to be converted
        Dim sFullNameLocalVar As String = ""
        Dim lviItem As ListViewItem
        Dim iLen As Integer = 0

        lviItem = New ListViewItem
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo ErrTrap

        If bShowCurrentNames Then
            ' CurrentName is aliased as FullName so that the read loop below can use one column
            ' name in both modes.
            sQueryString = "Select CurrentName as FullName, IDNumber "
            SeniorsListView.Columns.Add("Current Name")
            SeniorsListView.Columns.Add("IDNumber")
        Else
            sQueryString = "Select FullName, IDNumber "
            SeniorsListView.Columns.Add("Name in School")
            SeniorsListView.Columns.Add("IDNumber")
        End If
        sQueryString = sQueryString & "From Seniors "
        If bShowCurrentNames Then
            sQueryString = sQueryString & "Order by CurrentLastName, FirstName"
        Else
            sQueryString = sQueryString & "Order by LastName, FirstName"
        End If
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()

        Dim tempCmd As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using TempDR As SqlClient.SqlDataReader = tempCmd.ExecuteReader()

            If TempDR.HasRows Then
                While TempDR.Read()
                    ' Left-pads the ID to five digits so that the column text lines up. For
                    ' example, "00000" & "42" gives "0000042", which has length 7, and Mid$ from
                    ' position 3 for 5 characters gives "00042". An ID longer than five digits
                    ' keeps only its last five.
                    sIDNumberVar = "00000" & Trim$("" & TempDR("IDNumber"))
                    iLen = Len(sIDNumberVar)
                    sIDNumberVar = Mid$(sIDNumberVar, iLen - 4, 5)
                    sFullNameLocalVar = Trim$("" & TempDR("FullName"))
                    TempArray(0) = sFullNameLocalVar
                    TempArray(1) = sIDNumberVar
                    lviItem = New ListViewItem(TempArray) 'Create list item
                    SeniorsListView.Items.Add(lviItem) 'Add it
                End While
            End If
            SeniorsListView.Refresh()
            ' Only the name column is sized to its content; the ID column keeps its default width.
            SeniorsListView.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        End Using

        Cursor.Current = Cursors.Default
        Exit Sub
ErrTrap:
        Call ShowMessage(Me.Name & " - LoadListView:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' After a successful save bRecordSaved is True, so the ClearForm that follows does not ask
    ''' again. If nothing changed, VerifyChanges finds no differences and stays silent.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Call SaveChanges()
        Call ClearForm()

    End Sub

    ''' <summary>
    ''' Reads the controls the same way VerifyChanges does and builds an UPDATE that names only the
    ''' columns that differ from the snapshot. Text values go through parameters, while the flags
    ''' are written into the SQL as 'True' or 'False'. The snapshot fields are not refreshed after
    ''' the update; bRecordSaved is what stops a second prompt.
    ''' </summary>
    Private Sub SaveChanges()
        Dim bDeceasedLocalVar As Boolean = False
        Dim bDoNotContactLocalVar As Boolean = False
        Dim bReunionCommitteeLocalVar As Boolean = False
        Dim bAddressVerifiedLocalVar As Boolean = False
        Dim bEmailVerifiedLocalVar As Boolean = False
        Dim bPhoneVerifiedLocalVar As Boolean = False
        Dim sNotesLocalVar As String = ""
        Dim sLastNameLocalVar As String = ""
        Dim sFirstNameLocalVar As String = ""
        Dim sFullNameLocalVar As String = ""
        Dim sCurrentLastNameLocalVar As String = ""
        Dim sCurrentNameLocalVar As String = ""
        Dim sAddressLine1LocalVar As String = ""
        Dim sCityLocalVar As String = ""
        Dim sStateLocalVar As String = ""
        Dim sZipLocalVar As String = ""
        Dim sCountryLocalVar As String = ""
        Dim sEmailAddressLocalVar As String = ""
        Dim sPhoneNumberLocalVar As String = ""
        Dim iIDNumberLocalVar As Integer = 0
        ' This local shadows the shared sQueryString used by the other procedures, so building the
        ' update leaves the shared one unchanged.
        Dim sQueryString As String = ""
        Dim iLen As Integer = 0

        On Error GoTo ErrTrap
        Cursor.Current = Cursors.WaitCursor
        sNotesLocalVar = Trim$("" & txtNotes.Text)
        iIDNumberLocalVar = CInt(0 & lblIDNumber.Text)
        sLastNameLocalVar = Trim$("" & lblLastName.Text)
        sFirstNameLocalVar = Trim$("" & lblFirstName.Text)
        sFullNameLocalVar = Trim$("" & lblFullName.Text)
        sCurrentLastNameLocalVar = Trim$("" & txtCurrentLastName.Text)
        sCurrentNameLocalVar = Trim$("" & txtCurrentName.Text)
        sAddressLine1LocalVar = Trim$("" & txtAddressLine1.Text)
        sCityLocalVar = Trim$("" & txtCity.Text)
        sStateLocalVar = Trim$("" & txtState.Text)
        sZipLocalVar = Trim$("" & txtZip.Text)
        sEmailAddressLocalVar = Trim$("" & txtEmailAddress.Text)
        sPhoneNumberLocalVar = Trim$("" & txtPhoneNumber.Text)
        sCountryLocalVar = Trim$("" & txtCountry.Text)

        If chkAddressVerified.Checked Then
            bAddressVerifiedLocalVar = True
        Else
            bAddressVerifiedLocalVar = False
        End If

        If chkDoNotContact.Checked Then
            bDoNotContactLocalVar = True
        Else
            bDoNotContactLocalVar = False
        End If

        If chkReunionCommittee.Checked Then
            bReunionCommitteeLocalVar = True
        Else
            bReunionCommitteeLocalVar = False
        End If

        If chkEmailVerified.Checked Then
            bEmailVerifiedLocalVar = True
        Else
            bEmailVerifiedLocalVar = False
        End If

        If chkPhoneVerified.Checked Then
            bPhoneVerifiedLocalVar = True
        Else
            bPhoneVerifiedLocalVar = False
        End If

        If chkDeceased.Checked Then
            bDeceasedLocalVar = True
        Else
            bDeceasedLocalVar = False
        End If

        ' Use local variables to build the update string.  The form can be cleared, 
        ' reloaded or changed to another record then changed back.
        sQueryString = ""
        iLen = 0
        sQueryString = "Update Seniors Set "
        ' Concatenating a VB Boolean produces the text True or False, which SQL Server converts to
        ' a bit value.
        If Not bDeceasedLocalVar = bDeceased Then sQueryString = sQueryString & "Deceased = '" & bDeceasedLocalVar & "', "
        If Not bDoNotContactLocalVar = bDoNotContact Then sQueryString = sQueryString & "DoNotContact = '" & bDoNotContactLocalVar & "', "
        If Not bReunionCommitteeLocalVar = bReunionCommittee Then sQueryString = sQueryString & "ReunionCommittee = '" & bReunionCommitteeLocalVar & "', "
        If Not sNotesLocalVar = sNotes Then
            sQueryString = sQueryString & "Notes = @Notes, "
        End If
        If Not sLastNameLocalVar = sLastName Then
            sQueryString = sQueryString & "LastName = @LastName, "
        End If
        If Not sFirstNameLocalVar = sFirstName Then
            sQueryString = sQueryString & "FirstName = @FirstName, "
        End If
        If Not sFullNameLocalVar = sFullName Then
            sQueryString = sQueryString & "FullName = @FullName, "
        End If
        If Not sCurrentLastNameLocalVar = sCurrentLastName Then
            sQueryString = sQueryString & "CurrentLastName = @CurrentLastName, "
        End If
        If Not sCurrentNameLocalVar = sCurrentName Then
            sQueryString = sQueryString & "CurrentName = @CurrentName, "
        End If
        If Not sAddressLine1LocalVar = sAddressLine1 Then
            sQueryString = sQueryString & "AddressLine1 = @AddressLine1, "
        End If
        If Not sCityLocalVar = sCity Then
            sQueryString = sQueryString & "City = @City, "
        End If
        If Not sStateLocalVar = sState Then
            sQueryString = sQueryString & "State = @State, "
        End If
        If Not sZipLocalVar = sZip Then
            sQueryString = sQueryString & "Zip = @Zip, "
        End If
        If Not sCountryLocalVar = sCountry Then
            sQueryString = sQueryString & "Country = @Country, "
        End If
        If Not bAddressVerifiedLocalVar = bAddressVerified Then sQueryString = sQueryString & "AddressVerified = '" & bAddressVerifiedLocalVar & "', "
        If Not sEmailAddressLocalVar = sEmailAddress Then
            sQueryString = sQueryString & "EmailAddress = @EmailAddress, "
        End If
        If Not bEmailVerifiedLocalVar = bEmailVerified Then sQueryString = sQueryString & "EmailVerified = '" & bEmailVerifiedLocalVar & "', "
        If Not sPhoneNumberLocalVar = sPhoneNumber Then
            sQueryString = sQueryString & "PhoneNumber = @PhoneNumber, "
        End If
        If Not bPhoneVerifiedLocalVar = bPhoneVerified Then sQueryString = sQueryString & "PhoneVerified = '" & bPhoneVerifiedLocalVar & "', "

        ' If no clause was appended, the string still equals the bare prefix. No update runs and
        ' bRecordSaved stays False.
        If sQueryString = "Update Seniors Set " Then
            ' No changes made
            bRecordSaved = False
            Cursor.Current = Cursors.Default
            Exit Sub

        End If

        iLen = Len(sQueryString)
        ' Drops the trailing ", " left by the last clause. For example, "Update Seniors Set City =
        ' @City, " becomes "Update Seniors Set City = @City " before the WHERE clause is added.
        sQueryString = Mid$(sQueryString, 1, iLen - 2) & " "  'Remove last comma and space, add space.
        ' The row is chosen by the form-level iIDNumber, not by the ID read from the label.
        sQueryString = sQueryString & "Where IDNumber = " & iIDNumber

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdDBCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        ' All thirteen text parameters are added whether or not the statement names them, so any
        ' mix of changed columns finds its values.
        cmdDBCommand.Parameters.AddWithValue("@Notes", sNotesLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@LastName", sLastNameLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@FirstName", sFirstNameLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@FullName", sFullNameLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@CurrentLastName", sCurrentLastNameLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@CurrentName", sCurrentNameLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@AddressLine1", sAddressLine1LocalVar)
        cmdDBCommand.Parameters.AddWithValue("@City", sCityLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@State", sStateLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@Zip", sZipLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@Country", sCountryLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@EmailAddress", sEmailAddressLocalVar)
        cmdDBCommand.Parameters.AddWithValue("@PhoneNumber", sPhoneNumberLocalVar)
        cmdDBCommand.ExecuteNonQuery()
        ' Marks the record as saved so that the next VerifyChanges returns at once.
        bRecordSaved = True
        Cursor.Current = Cursors.Default
        Call ShowMessage("Your changes have been saved.", False)
        ' Reloads the list so that an edited name or current name appears in it, sorted.
        Call LoadListView()
        Exit Sub
ErrTrap:
        Call ShowMessage(Me.Name & " - SaveChanges:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' ClearForm runs first, so unsaved edits to the shown record are offered for saving before the
    ''' add-new fields appear.
    ''' </summary>
    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click

        Call ClearForm()
        grpAddNew.Visible = True

    End Sub

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click

        Call AddNewRecord()

    End Sub

    ''' <summary>
    ''' Requires both names. It inserts a row with all six flags at 0 and with the current names
    ''' equal to the school names, then finds the new row's ID by name. It loads that row, which
    ''' hides the add-new group again, and rebuilds the list.
    ''' </summary>
    Private Sub AddNewRecord()
        Dim sAddFirstName As String = ""
        Dim sAddLastName As String = ""
        Dim sCurrentLastName As String = ""
        Dim sCurrentName As String = ""
        Dim sFullName As String = ""
        Dim iIDNumberLocal As Integer = 0

        On Error GoTo ErrTrap
        Cursor.Current = Cursors.WaitCursor
        sAddFirstName = Trim$("" & txtAddFirstName.Text)
        sAddLastName = Trim$("" & txtAddLastName.Text)
        ' For example, "Ann" and "Lee" give FullName "Ann Lee", which also becomes CurrentName,
        ' with CurrentLastName "Lee".
        sFullName = sAddFirstName & " " & sAddLastName
        sCurrentLastName = sAddLastName
        sCurrentName = sFullName

        ' An empty first or last name stops the add before anything is written.
        If sAddFirstName = "" Or sAddLastName = "" Then
            Call ShowMessage("Please enter both first and last names.  The last name should be the last name while in school, the maiden name.", False)
            Exit Sub
        End If

        sQueryString = "Insert into Seniors (FirstName, LastName, FullName, CurrentLastName, CurrentName, "
        sQueryString = sQueryString & "Deceased, DoNotContact, ReunionCommittee, AddressVerified, EmailVerified, PhoneVerified) "
        sQueryString = sQueryString & "Values (@FirstName, @LastName, @FullName, @CurrentLastName, @CurrentName, "
        sQueryString = sQueryString & "0, 0, 0, 0, 0, 0)"

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim tempCMDNewSeniorAdd As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        tempCMDNewSeniorAdd.Parameters.AddWithValue("@FirstName", sAddFirstName)
        tempCMDNewSeniorAdd.Parameters.AddWithValue("@LastName", sAddLastName)
        tempCMDNewSeniorAdd.Parameters.AddWithValue("@FullName", sFullName)
        tempCMDNewSeniorAdd.Parameters.AddWithValue("@CurrentLastName", sCurrentLastName)
        tempCMDNewSeniorAdd.Parameters.AddWithValue("@CurrentName", sCurrentName)
        tempCMDNewSeniorAdd.ExecuteNonQuery()

        ' Sorting by IDNumber in descending order puts the highest matching ID first. The loop
        ' then stops at the first positive value.
        sQueryString = "Select IDNumber from Seniors "
        sQueryString = sQueryString & "Where FirstName = @FirstName and LastName = @LastName "
        sQueryString = sQueryString & "Order by IDNumber DESC "
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim tempCmd As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        tempCmd.Parameters.AddWithValue("@FirstName", sAddFirstName)
        tempCmd.Parameters.AddWithValue("@LastName", sAddLastName)
        Using TempDR As SqlClient.SqlDataReader = tempCmd.ExecuteReader()
            If TempDR.HasRows Then
                While TempDR.Read()
                    ' Prefixing 0 keeps a NULL from raising an error. For example, 57 becomes
                    ' "057", which is stored as 57.
                    iIDNumberLocal = 0 & TempDR("IDNumber") 'Insert find of new record
                    If iIDNumberLocal > 0 Then Exit While
                End While
            End If
        End Using

        ' If no row matched, 0 is passed and no record is loaded. FillRecord's own ClearForm also
        ' empties the add-new text boxes.
        Call FillRecord(iIDNumberLocal)
        Call LoadListView()

        Cursor.Current = Cursors.Default
        Exit Sub
ErrTrap:
        Call ShowMessage(Me.Name & " - AddNewRecord: " & Err.Number & " " & Err.Description, True)

    End Sub
    ''' <summary>
    ''' Cancelling clears the form, which still offers to save any edits to the loaded record.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Call ClearForm()

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        ' Sets the form-level ID, and a local name, from the labels, not from the list selection.
        ' The local leaves the loaded sFullName as it was, so a later save still sees an edited name.
        iIDNumber = CInt(0 & lblIDNumber.Text)
        ' The name is read from the label so that the confirmation shows what the user sees on the
        ' form.
        Dim sFullName As String = Trim$("" & lblFullName.Text)
        Dim iResponse As Integer = 0

        ' Nothing is deleted unless the form shows both an ID and a name. For example, an empty ID
        ' label converts to 0.
        If iIDNumber = 0 Or sFullName = "" Then
            Exit Sub
        End If

        On Error GoTo ErrTrap
        iResponse = MsgBox("Are you sure you want to delete the record for " & sFullName & "?", vbYesNo, "NorreLio Management System")
        If iResponse = vbYes Then
            ' 3 Tables will be affected
            sQueryString = "Delete from Seniors "
            sQueryString = sQueryString & "Where IDNumber = " & iIDNumber
            Call ProcessSQLString(sQueryString)
            ' Second table affected.  Delete from Reunion Attendees
            sQueryString = "Delete from ReunionAttendees "
            sQueryString = sQueryString & "Where IDNumber = " & iIDNumber
            Call ProcessSQLString(sQueryString)
            ' Third Table Affected: ReunionActivityAttendees
            sQueryString = "Delete from ReunionActivityAttendees "
            sQueryString = sQueryString & "Where IDNumber = " & iIDNumber
            Call ProcessSQLString(sQueryString)
            ' Clears the form and rebuilds the list so that the deleted name disappears from it.
            Call ClearForm()
            Call LoadListView()
        End If

        Exit Sub
ErrTrap:
        Call ShowMessage(Me.Name & " - cmdDelete_Click: " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Switches on the button caption. "Edit" swaps the name labels for text boxes; any other
    ''' caption copies the trimmed text back into the labels and rebuilds the full name. The
    ''' database changes only when SaveChanges later reads those labels.
    ''' </summary>
    Private Sub cmdEditName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditName.Click
        Dim sFirstNameLocal As String = ""
        Dim sLastNameLocal As String = ""

        On Error GoTo ErrTrap
        Cursor.Current = Cursors.WaitCursor

        If cmdEditName.Text = "Edit" Then

            ' Then either is saving changes or cancel
            lblLastName.Visible = False
            lblFirstName.Visible = False
            txtLastName.Visible = True
            txtFirstName.Visible = True
            cmdEditName.Text = "OK"

        Else
            sFirstNameLocal = Trim$("" & txtFirstName.Text)
            sLastNameLocal = Trim$("" & txtLastName.Text)
            lblLastName.Text = sLastNameLocal
            lblFirstName.Text = sFirstNameLocal
            ' The full name is rebuilt as first name, a space, then last name. For example, "Ann"
            ' and "Lee" give "Ann Lee". CurrentName and CurrentLastName are left as they are.
            lblFullName.Text = sFirstNameLocal & " " & sLastNameLocal
            lblLastName.Visible = True
            lblFirstName.Visible = True
            txtLastName.Visible = False
            txtFirstName.Visible = False
            cmdEditName.Text = "Edit"

        End If
        Cursor.Current = Cursors.Default
        Exit Sub
ErrTrap:
        Call ShowMessage(Me.Name & " - cmdEditName_Click: " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' The caption names the mode that the next click will switch to. The list is rebuilt in the
    ''' new mode right away.
    ''' </summary>
    Private Sub cmdShowCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowCurrent.Click
        ' Toggle between showing current names and name in school.

        If bShowCurrentNames Then
            bShowCurrentNames = False
            cmdShowCurrent.Text = "Show Current Names"
        Else
            bShowCurrentNames = True
            cmdShowCurrent.Text = "Show Names in School"
        End If

        Call LoadListView()

    End Sub

End Class
