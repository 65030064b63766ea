' Lets a user pick a reunion or one of its activities from one list, pick a senior from a second
' list, and then edit that senior's attendance and payment record for the reunion and, for an
' activity row, for the activity too. Clicking a reunion row runs ClearForm, then FillReunion and,
' for activity rows, FillActivity; these set the form fields iReunionID and iActivityID, which
' SeniorsListView_Click later passes to FillRecord and FillActivityRecord. Those fill routines
' insert a default attendee row when none exists, then load the row into both the controls and a
' set of private snapshot fields. SaveChanges and VerifyChanges compare the controls with the
' snapshots so that only edited columns are written, and bRecordSaved stops a record from being
' saved or prompted for twice. cmdCalculate recomputes the stored charges and balances for the
' selected reunion, activities before reunion totals.
Option Explicit On
Imports System.Data.SqlClient
Public Class frmManageReunions
    ''' <summary>
    ''' Senior whose record is loaded; 0 means none, and ClearForm then skips the save prompt.
    ''' </summary>
    Private iIDNumber As Integer = 0
    ''' <summary>
    ''' Reunion chosen in ReunionsListView; the fill, save and calculate queries build their WHERE
    ''' clauses from it, and cmdCalculate does nothing while it is 0.
    ''' </summary>
    Private iReunionID As Integer = 0
    ''' <summary>
    ''' Activity chosen in ReunionsListView; 0 means a reunion row was clicked, so
    ''' SeniorsListView_Click skips FillActivityRecord and SaveChanges skips the
    ''' ReunionActivityAttendees update.
    ''' </summary>
    Private iActivityID As Integer = 0
    ''' <summary>
    ''' Snapshot of the ReunionAttendees row as FillRecord loaded it; VerifyChanges and SaveChanges
    ''' compare the controls against these fields to find edits.
    ''' </summary>
    Private sAttendees As String = ""
    ''' <summary>
    ''' Loaded from ActivitiesAmtDue; SaveChanges adjusts a copy of it when this activity's charge
    ''' changes.
    ''' </summary>
    Private dTotalActivitiesDue As Double = 0.0
    ''' <summary>
    ''' Snapshot of the ReunionActivityAttendees row as FillActivityRecord loaded it, compared the
    ''' same way as the reunion snapshot.
    ''' </summary>
    Private sActivityAttendees As String = ""
    Private iNumberAttending As Integer = 0
    Private iActivityNumberAttending As Integer = 0
    Private dAmountDue As Double = 0.0
    Private dActivityAmountDue As Double = 0.0
    Private dActivityTotalDue As Double = 0.0
    Private dAmountPaid As Double = 0.0
    Private dBalanceDue As Double = 0.0
    Private sPaymentMethod As String = ""
    Private bCheckedIn As Boolean = False
    Private bActivityCheckedIn As Boolean = False
    Private sNotes As String = ""
    Private sActivityNotes As String = ""
    Private sFullName As String = ""
    ''' <summary>
    ''' Set True by SaveChanges once it has run; while True both VerifyChanges and SaveChanges
    ''' return at once, and ClearForm sets it back to False.
    ''' </summary>
    Private bRecordSaved As Boolean = False
    Private sReunionDescription As String = ""
    ''' <summary>
    ''' When True, ClearForm also clears the reunion and activity selection; the Load handler and
    ''' ReunionsListView_Click set it, and ClearReunionData resets it to False.
    ''' </summary>
    Private bFormLoad As Boolean = False
    ''' <summary>
    ''' ChargePerAttendee of the selected reunion, used by txtNumberAttending_LostFocus to work out
    ''' the amount due.
    ''' </summary>
    Private dCostPerPerson As Double = 0.0
    ''' <summary>
    ''' ChargePerAttendee of the selected activity, used by txtActivityCount_LostFocus to work out
    ''' the activity charge.
    ''' </summary>
    Private dActivityCostPerPerson As Double = 0.0
    ''' <summary>
    ''' Toggled by cmdShowCurrent; picks which name column LoadListView shows and sorts by.
    ''' </summary>
    Private bShowCurrentNames As Boolean = False
    Private sActivityDescription As String = ""
    Private sActivityDate As String = ""
    Private sReunionDate As String = ""

    ''' <summary>
    ''' Reads every editable control, compares each value with its snapshot field, and when any
    ''' differ asks Yes/No and calls SaveChanges on Yes. ClearForm calls it before wiping the
    ''' controls, so edits are offered for saving before they are lost.
    ''' </summary>
    Private Sub VerifyChanges()

        Dim bChanges As Boolean = False
        Dim iNewIDNumber As Integer = 0
        Dim sTempAttendees As String = ""
        Dim iTempNumberAttending As Integer = 0
        Dim iTempActivityNumberAttending As Integer = 0
        Dim sTempActivityAttendees As String = ""
        Dim iTempReunionID As Integer = 0
        Dim dTempAmountDue As Double = 0.0
        Dim dTempActivityAmountDue As Double = 0.0
        Dim dTempTotalActivitiesDue As Double = 0.0
        Dim dTempAmountPaid As Double = 0.0
        Dim dTempBalanceDue As Double = 0.0
        Dim sTempPaymentMethod As String = ""
        Dim bTempCheckedIn As Boolean = False
        Dim bTempActivityCheckedIn As Boolean = False
        Dim sTempNotes As String = ""
        Dim sTempActivityNotes As String = ""

        ' A record that SaveChanges has already written is not prompted for again.
        If bRecordSaved = True Then Exit Sub

        ' Any conversion or control error jumps to ErrorHandler, which reports it through
        ' ShowMessage.
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        'Get Notes
        sTempNotes = Trim("" & txtNotes.Text)
        'Get IDNumber
        iNewIDNumber = CInt(0 & lblIDNumber.Text)
        ' The label is read with a leading "0", so an empty label gives 0 ("" becomes "0", "12"
        ' becomes "012", which is 12). If it no longer matches iIDNumber, the method returns
        ' without comparing.
        If iNewIDNumber <> iIDNumber Then Exit Sub
        'Get Attendees
        sTempAttendees = Trim("" & txtAttendees.Text)

        'Get Number Attending
        iTempNumberAttending = CInt(0 & txtNumberAttending.Text)

        'Get Amount Due
        dTempAmountDue = CDbl(0 & txtAmountDue.Text)

        'Get Total Activities Due
        dTempTotalActivitiesDue = CDbl(0 & lblTotalActivitiesDue.Text)

        'Get Amount Paid
        dTempAmountPaid = CDbl(0 & txtAmountPaid.Text)

        'Get Balance Due
        dTempBalanceDue = Val(lblBalanceDue.Text)

        'Get Payment Method
        sTempPaymentMethod = Trim("" & txtPaymentMethod.Text)

        'Get Checked In
        If chkActivityCheckedIn.Checked = True Then
            bTempActivityCheckedIn = True
        Else
            bTempActivityCheckedIn = False
        End If

        'Get Reunionwide Check In status
        If chkCheckedIn.Checked = True Then
            bTempCheckedIn = True
        Else
            bTempCheckedIn = False
        End If

        'Now for the Activity
        'Get Activity Number Attending
        iTempActivityNumberAttending = CInt(0 & txtActivityCount.Text)

        'Get Activity Attendees
        sTempActivityAttendees = Trim("" & txtActivityAttendees.Text)

        'Get Activity Amount Due
        dTempActivityAmountDue = CDbl(0 & lblActivityCharge.Text)

        'Get Activity Notes
        sTempActivityNotes = Trim("" & txtActivityNotes.Text)

        'Get Reunion ID
        iTempReunionID = CInt(0 & lblReunionID.Text)

        'If any have been changed, set bChanges to True
        If sTempAttendees <> sAttendees Then
            ' bChanges only ever goes from False to True, so the order of these checks does not
            ' matter and a single difference is enough to trigger the prompt.
            bChanges = True
        End If
        If sTempActivityAttendees <> sActivityAttendees Then
            bChanges = True
        End If
        If iTempNumberAttending <> iNumberAttending Then
            bChanges = True
        End If
        If iTempActivityNumberAttending <> iActivityNumberAttending Then
            bChanges = True
        End If
        If dTempAmountDue <> dAmountDue Then
            bChanges = True
        End If
        If dTempActivityAmountDue <> dActivityAmountDue Then
            bChanges = True
        End If
        If dTempAmountPaid <> dAmountPaid Then
            bChanges = True
        End If
        If dTempBalanceDue <> dBalanceDue Then
            bChanges = True
        End If
        If dTempTotalActivitiesDue <> dTotalActivitiesDue Then
            bChanges = True
        End If
        If sTempPaymentMethod <> sPaymentMethod Then
            bChanges = True
        End If
        If sTempNotes <> sNotes Then
            bChanges = True
        End If
        If sTempActivityNotes <> sActivityNotes Then
            bChanges = True
        End If
        If iNewIDNumber <> iIDNumber Then
            bChanges = True
        End If
        If iTempReunionID <> iReunionID Then
            bChanges = True
        End If
        If bTempCheckedIn <> bCheckedIn Then
            bChanges = True
        End If

        'Now for the ReunionActivityAttendees table (Activity)
        If sTempNotes <> sNotes Then
            bChanges = True
        End If
        If sTempAttendees <> sAttendees Then
            bChanges = True
        End If
        If iTempNumberAttending <> iNumberAttending Then
            bChanges = True
        End If
        If dTempAmountDue <> dAmountDue Then
            bChanges = True
        End If
        If dTempAmountPaid <> dAmountPaid Then
            bChanges = True
        End If
        If dTempBalanceDue <> dBalanceDue Then
            bChanges = True
        End If
        If sTempPaymentMethod <> sPaymentMethod Then
            bChanges = True
        End If

        ' The activity check-in box is compared only here; its value was read from
        ' chkActivityCheckedIn above.
        If bTempActivityCheckedIn <> bActivityCheckedIn Then
            bChanges = True
        End If

        'Ask the user if they want to save changes to this record, if so save it.
        If bChanges = True Then
            'Display message and save changes
            iResponse = MsgBox("Do you wish to save your changes?", MsgBoxStyle.YesNo, "NorreLio Management System")
            ' Only an explicit Yes saves; No leaves the database untouched and the caller goes on
            ' to clear the form.
            If iResponse = vbYes Then
                ' SaveChanges reads the controls again itself rather than using the values
                ' gathered here.
                SaveChanges()
            End If
        End If

        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ' Reports the form name, method, error number and description; the cursor is not reset on
        ' this path.
        ShowMessage(Me.Name & " - VerifyChanges:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Resets the attendee and activity controls and their snapshot fields, first offering to save
    ''' edits of a loaded, unsaved record. When bClickedListView is True (from
    ''' ReunionsListView_Click), neither list view is reloaded, so the clicked reunion row stays in
    ''' place for SelectedItems to read afterwards.
    ''' </summary>
    Private Sub ClearForm(Optional ByVal bClickedListView As Boolean = False)

        Cursor.Current = Cursors.WaitCursor
        ' The prompt is offered only when a senior is loaded and the record has not just been
        ' saved; And evaluates both sides, which is harmless here.
        If iIDNumber <> 0 And bRecordSaved = False Then
            VerifyChanges()
        End If

        ' The reunion selection is cleared only on form load or a reunion click; after a save it
        ' is kept, so the next senior can be chosen for the same reunion.
        If bFormLoad Then
            ClearReunionData()
        End If

        lblIDNumber.Text = ""
        lblFullName.Text = ""
        txtAttendees.Text = ""
        txtNumberAttending.Text = ""
        txtAmountDue.Text = ""
        txtAmountPaid.Text = ""
        lblBalanceDue.Text = ""
        txtPaymentMethod.Text = ""
        txtNotes.Text = ""
        chkCheckedIn.Checked = False

        'Clear out variables
        iIDNumber = 0
        sAttendees = ""
        iNumberAttending = 0
        dAmountDue = 0.0
        dAmountPaid = 0.0
        dBalanceDue = 0.0
        sPaymentMethod = ""
        bCheckedIn = False
        sNotes = ""
        sFullName = ""
        ' Reset so that the next record loaded can be compared and saved again.
        bRecordSaved = False

        'Clear out Reunion Controls
        lblTotalActivitiesDue.Text = ""
        lblProcessing.Text = ""

        'Clear out activity controls and the values loaded into them
        txtActivityCount.Text = ""
        txtActivityAttendees.Text = ""
        lblActivityCharge.Text = ""
        txtActivityNotes.Text = ""
        ' Activity snapshots are cleared, but iActivityID is kept, so the chosen activity still
        ' applies to the next senior selected.
        iActivityNumberAttending = 0
        sActivityAttendees = ""
        dActivityAmountDue = 0.0
        sActivityNotes = ""

        ' Both lists are rebuilt from the database so they reflect any rows just inserted or
        ' saved.
        If bClickedListView = False Then
            LoadListView()
            LoadReunionsListView()
        End If


        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Forgets the selected reunion and activity together with their labels, dates and costs,
    ''' leaving the form with no reunion chosen.
    ''' </summary>
    Private Sub ClearReunionData()
        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor

        ' Reset so that the reunion data is cleared only once per request; a later ClearForm keeps
        ' the next selection.
        bFormLoad = False

        lblReunionID.Text = ""
        lblReunionDate.Text = ""
        lblReunionDescription.Text = ""
        iReunionID = 0
        iActivityID = 0
        sReunionDescription = ""

        lblCostPerPerson.Text = ""
        dCostPerPerson = 0.0

        lblActivityID.Text = ""
        lblActivityDesc.Text = ""
        lblActivityCostPerPerson.Text = ""
        sActivityDescription = ""
        sActivityDate = ""
        sReunionDate = ""
        lblActivityDate.Text = ""
        ' Calculate stays disabled until FillReunion finds a reunion and enables it again.
        cmdCalculate.Enabled = False
        lblProcessing.Text = ""

        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - ClearReunionData:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' The locals iReunionID and iActivityID hide the form fields of the same names; FillReunion
    ''' and FillActivity are what set the fields.
    ''' </summary>
    Private Sub ReunionsListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReunionsListView.Click
        Dim iReunionID As Integer = 0
        Dim sTempID As String = ""
        Dim sTempText As String = ""
        Dim iActivityID As Integer = 0

        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor
        ' Makes the ClearForm call below clear the previous reunion and activity as well as the
        ' attendee data.
        bFormLoad = True
        'Clear all text fields
        ClearForm(True)

        ' The item under the mouse is found by converting the screen cursor position into list
        ' view coordinates; a click on empty space gives Nothing, and nothing is filled.
        Dim lvPosition As Point = Me.ReunionsListView.PointToClient(Cursor.Position)
        Dim itemSelected As ListViewItem = Me.ReunionsListView.GetItemAt(lvPosition.X, lvPosition.Y)

        If IsNothing(itemSelected) = False Then
            sTempText = Trim("" & itemSelected.Text)
        End If

        ' Column 2 holds the ReunionID and column 3 the ActivityID, as LoadReunionsListView writes
        ' them; reunion rows leave the ActivityID blank, which converts to 0.
        If sTempText <> "" Then
            'Get ReunionID
            sTempID = ReunionsListView.SelectedItems(0).SubItems(2).Text
            iReunionID = CInt(0 & sTempID)

            'Get ReunionActivityID
            sTempID = ReunionsListView.SelectedItems(0).SubItems(3).Text
            iActivityID = CInt(0 & sTempID)

            'Fill Record
            Call FillReunion(iReunionID)
            ' FillReunion must run first, because FillActivity filters on the iReunionID field
            ' that FillReunion sets. An activity row then opens the second tab; a reunion row
            ' opens the first.
            If iActivityID > 0 Then
                FillActivity(iActivityID)
                tabReunions.SelectedTab = TabPage2
            Else
                tabReunions.SelectedTab = TabPage1
            End If

        End If

        Cursor.Current = Cursors.Default
        lblProcessing.Text = ""
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - ReunionsListView_Click:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' The parameter is a reunion ID; iReunionID here is the form field. There is no error
    ''' handler, so errors go to the caller's handler.
    ''' </summary>
    Public Sub FillReunion(ByVal iTempReunionID As Integer)
        'This routine will populate the lblReunionID & lblReunionDescription
        Dim sDescription As String = ""
        ' This local hides the sReunionDate field, so the field is not changed here.
        Dim sReunionDate As String = ""
        Dim sqlSelect As SqlCommand

        ' Selects the single reunion by its ID; the ID is written into the query text.
        sQueryString = "Select ReunionID, Description, ReunionDate, ChargePerAttendee "
        sQueryString += "FROM Reunions "
        sQueryString += "Where ReunionID = " & iTempReunionID & " "

        ' The shared connection is opened only when closed and is left open for later queries.
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        sqlSelect = New SqlCommand(sQueryString, gconDatabaseCNX)
        Using MyReader As SqlDataReader = sqlSelect.ExecuteReader()
            With MyReader
                If .HasRows = True Then
                    While MyReader.Read()
                        ' The field is taken from the row and then set to the requested ID below;
                        ' the WHERE clause makes both the same.
                        iReunionID = CInt(0 & MyReader.Item("ReunionID"))
                        sDescription = Trim("" & MyReader.Item("Description"))
                        If IsDate(MyReader.Item("ReunionDate")) Then
                            ' The date is rebuilt from its month, day and year parts without
                            ' leading zeros, so month 3 and day 9 show as "3/9/" followed by the
                            ' four-digit year. The week arguments have no effect on these three
                            ' parts.
                            iMonthDatePart = DatePart("m", MyReader.Item("ReunionDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            iDayDatePart = DatePart("d", MyReader.Item("ReunionDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            iYearDatePart = DatePart("yyyy", MyReader.Item("ReunionDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            sReunionDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                        Else
                            sReunionDate = ""
                        End If
                        iReunionID = iTempReunionID
                        lblReunionID.Text = iReunionID
                        lblReunionDescription.Text = sDescription
                        lblReunionDate.Text = sReunionDate
                        'Get Cost Per Person
                        dCostPerPerson = CDbl(0 & MyReader.Item("ChargePerAttendee"))
                        lblCostPerPerson.Text = dCostPerPerson
                        ' Calculate is enabled only when a matching reunion row was read.
                        cmdCalculate.Enabled = True
                    End While
                End If
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Loads the heading details of one activity of the current reunion into the labels.
    ''' iActivityID is set before the query, so it stays set even when no row matches the ID and
    ''' iReunionID pair.
    ''' </summary>
    Private Sub FillActivity(ByVal ilActivityID As Integer)
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo ErrorHandler
        iActivityID = ilActivityID

        sQueryString = "SELECT ReunionActivityID, ReunionID, Description, ActivityDate, StartTime, Facility, FacilityAddress, "
        sQueryString += "FacilityCity, FacilityState, FacilityZip, FacilityCountry, FacilityPhone, FacilityContact, "
        sQueryString += "ContactEmail, FacilityCapacity, Notes, ChargePerAttendee "
        sQueryString += "FROM ReunionActivities "
        sQueryString += "WHERE (ReunionActivityID = " & iActivityID & ") "
        ' Filters on the iReunionID field, so FillReunion has to have run for the same reunion
        ' first.
        sQueryString += "AND (ReunionID = " & iReunionID & ") "


        If gconDatabaseCNX3.State = ConnectionState.Closed Then gconDatabaseCNX3.Open()
        Dim cmdActivity As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX3)
        Using MyReader As SqlClient.SqlDataReader = cmdActivity.ExecuteReader()
            With MyReader
                If .HasRows Then
                    While MyReader.Read()
                        'Get Description
                        sActivityDescription = Trim("" & MyReader.Item("Description"))
                        'Get Activity Date
                        sActivityDate = Trim("" & MyReader.Item("ActivityDate"))
                        If IsDate(MyReader.Item("ActivityDate")) Then
                            iMonthDatePart = DatePart("m", MyReader.Item("ActivityDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            iDayDatePart = DatePart("d", MyReader.Item("ActivityDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            iYearDatePart = DatePart("yyyy", MyReader.Item("ActivityDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            sActivityDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                        Else
                            sActivityDate = ""
                        End If
                        lblActivityDate.Text = sActivityDate
                        lblActivityDesc.Text = sActivityDescription
                        lblActivityID.Text = iActivityID
                        'Get Cost Per Person
                        dActivityCostPerPerson = CDbl(0 & MyReader.Item("ChargePerAttendee"))
                        lblActivityCostPerPerson.Text = dActivityCostPerPerson
                    End While
                End If
            End With
        End Using

        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - FillActivity:  " & Err.Number & " " & Err.Description, True)

    End Sub
    ''' <summary>
    ''' Loads one senior's ReunionActivityAttendees row into the activity controls and snapshot
    ''' fields. The query filters on the form fields iIDNumber, iReunionID and iActivityID, which
    ''' SeniorsListView_Click sets through FillRecord before calling this.
    ''' </summary>
    Private Sub FillActivityRecord(ByVal TempiIDNumber As Integer, ByVal TempiReunionID As Integer, ByVal TempiActivityID As Integer)

        Cursor.Current = Cursors.WaitCursor

        'First time through, will insert records into tables as needed
        'Second time fills forms with Record
SecondTime:
        ' First pass: if no row exists, a default row is inserted and control jumps back to this
        ' label to read it. Second pass: the stored row is loaded into the form.
        On Error GoTo ErrorHandler

        sQueryString = "SELECT IDNumber, ReunionID, ReunionActivityID, Attendees, NumberAttending, AmountDue, CheckedIn, Notes "
        sQueryString += "FROM ReunionActivityAttendees "
        sQueryString += "WHERE (IDNumber = " & iIDNumber & ") "
        sQueryString += "AND (ReunionID = " & iReunionID & ") "
        sQueryString += "AND (ReunionActivityID = " & iActivityID & ") "

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdActivity As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using MyReader As SqlClient.SqlDataReader = cmdActivity.ExecuteReader()
            With MyReader
                If .HasRows Then
                    While MyReader.Read()
                        'Get Number Attending
                        iActivityNumberAttending = CInt(0 & MyReader.Item("NumberAttending"))
                        'Get Attendees
                        sActivityAttendees = Trim("" & MyReader.Item("Attendees"))
                        'Get Amount Due
                        dActivityAmountDue = CDbl(0 & MyReader.Item("AmountDue"))
                        'Get Notes
                        sActivityNotes = Trim("" & MyReader.Item("Notes"))
                        'Get Checked In
                        bActivityCheckedIn = CBool(MyReader.Item("CheckedIn"))
                        ' The check box mirrors the stored CheckedIn value read just above.
                        If bActivityCheckedIn = True Then
                            chkActivityCheckedIn.Checked = True
                        Else
                            chkActivityCheckedIn.Checked = False
                        End If


                        'Load data from the file
                        txtActivityAttendees.Text = sActivityAttendees
                        ' The count fills txtActivityCount and the stored charge fills
                        ' lblActivityCharge; both are what VerifyChanges and SaveChanges read
                        ' back.
                        txtActivityCount.Text = iActivityNumberAttending
                        lblActivityCharge.Text = dActivityAmountDue
                        txtActivityNotes.Text = sActivityNotes
                    End While
                Else
                    'Insert Record with defaults
                    sQueryString = "INSERT INTO ReunionActivityAttendees (IDNumber, ReunionID, ReunionActivityID, NumberAttending, AmountDue, "
                    sQueryString += "CheckedIn) "
                    ' The default row has zero attending, zero amount due and is not checked in;
                    ' the Attendees and Notes columns are left to the table's defaults.
                    sQueryString += "Values (" & iIDNumber & ", " & iReunionID & ", " & iActivityID & ", 0, 0, " & " 0)"

                    'Perform the insert
                    InsertIntoTable(sQueryString)

                    'Reload record 
                    GoTo SecondTime
                End If
            End With
        End Using

        'Enable Save button
        cmdSave.Enabled = True

        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - FillActivityRecord:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Loads one senior's ReunionAttendees row, with the name taken from Seniors through the join,
    ''' into the attendee controls and snapshot fields. ClearForm runs first, which may prompt to
    ''' save the previous senior and reloads both lists, but keeps the selected reunion and
    ''' activity.
    ''' </summary>
    Private Sub FillRecord(ByVal TempiIDNumber As Integer, ByVal TempiReunionID As Integer)

        Cursor.Current = Cursors.WaitCursor

        ' Runs before the fields are set, so the prompt inside ClearForm still compares against
        ' the previous senior's snapshot.
        ClearForm()

        'First time through, will insert records into tables as needed
        'Second time fills forms with Record
SecondTime:
        On Error GoTo ErrorHandler
        ' Set again on each pass through SecondTime, because ClearForm above zeroed iIDNumber.
        iIDNumber = TempiIDNumber
        iReunionID = TempiReunionID

        sQueryString = "SELECT ReunionAttendees.IDNumber, ReunionAttendees.ReunionID, Seniors.FullName, "
        sQueryString += "ReunionAttendees.Attendees, ReunionAttendees.NumberAttending, ReunionAttendees.AmountDue, ReunionAttendees.ActivitiesAmtDue, "
        sQueryString += "ReunionAttendees.AmountPaid, ReunionAttendees.BalanceDue, ReunionAttendees.PaymentMethod, ReunionAttendees.CheckedIn, "
        sQueryString += "ReunionAttendees.Notes "
        sQueryString += "FROM Seniors INNER JOIN ReunionAttendees ON Seniors.IDNumber = ReunionAttendees.IDNumber "
        ' Both the senior and the reunion must match, so each senior has one row per reunion.
        sQueryString += "WHERE (ReunionAttendees.IDNumber = " & iIDNumber & ") AND (ReunionAttendees.ReunionID = " & iReunionID & ") "

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdRecord As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using MyReader As SqlClient.SqlDataReader = cmdRecord.ExecuteReader()
            With MyReader
                If .HasRows Then
                    While MyReader.Read()
                        'Get Full Name
                        sFullName = Trim("" & MyReader.Item("FullName"))
                        'Get Attendees
                        sAttendees = Trim("" & MyReader.Item("Attendees"))
                        'Get Number Attending
                        iNumberAttending = CInt(0 & MyReader.Item("NumberAttending"))
                        'Get Amount Due
                        dAmountDue = CDbl(0 & MyReader.Item("AmountDue"))
                        'Get Amount Paid
                        dAmountPaid = CDbl(0 & MyReader.Item("AmountPaid"))
                        'Get Balance Due
                        dBalanceDue = Val("" & MyReader.Item("BalanceDue"))
                        'Get Payment Method
                        sPaymentMethod = Trim("" & MyReader.Item("PaymentMethod"))
                        'Get Notes
                        sNotes = Trim("" & MyReader.Item("Notes"))
                        'Get Total Activities Amount Due
                        dTotalActivitiesDue = CDbl(0 & MyReader.Item("ActivitiesAmtDue"))
                        'Load Total Activities Due control
                        lblTotalActivitiesDue.Text = dTotalActivitiesDue
                        'Get Checked In
                        bCheckedIn = CBool(MyReader.Item("CheckedIn"))

                        'Load data from the file
                        lblIDNumber.Text = iIDNumber
                        lblReunionID.Text = iReunionID
                        lblFullName.Text = sFullName
                        txtAttendees.Text = sAttendees
                        txtNumberAttending.Text = iNumberAttending
                        txtAmountDue.Text = dAmountDue
                        txtAmountPaid.Text = dAmountPaid
                        lblBalanceDue.Text = dBalanceDue
                        txtPaymentMethod.Text = sPaymentMethod
                        txtNotes.Text = sNotes
                        If bCheckedIn = True Then
                            chkCheckedIn.Checked = True
                        Else
                            chkCheckedIn.Checked = False
                        End If
                    End While
                Else
                    'Insert Record with defaults
                    sQueryString = "INSERT INTO ReunionAttendees (IDNumber, ReunionID, NumberAttending, AmountDue, "
                    sQueryString += "AmountPaid, CheckedIn) "
                    ' The default row has zero attending, zero due, zero paid and is not checked
                    ' in; BalanceDue and ActivitiesAmtDue are left to the table's defaults.
                    sQueryString += "Values (" & iIDNumber & ", " & iReunionID & ", 0, 0, 0, " & " 0)"

                    'Perform the insert
                    InsertIntoTable(sQueryString)

                    'Reload record 
                    GoTo SecondTime
                End If
            End With
        End Using

        'Enable Save button
        cmdSave.Enabled = True

        'Disable Calculate button
        cmdCalculate.Enabled = False

        ' Calculate was disabled above; it stays off while a senior record is open until a reunion
        ' row is clicked again.
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - FillRecord:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Builds the reunion list: one row per reunion in date order, each followed by indented rows
    ''' for its activities in ID order. The inner query runs on gconDatabaseCNX2 because a
    ''' SqlConnection allows only one open data reader at a time unless multiple active result sets
    ''' are enabled.
    ''' </summary>
    Private Sub LoadReunionsListView()
        Cursor.Current = Cursors.WaitCursor

        ReunionsListView.Clear()
        ReunionsListView.Columns.Clear()
        ReunionsListView.Scrollable = True
        ReunionsListView.Columns.Add("Reunion Description")
        ReunionsListView.Columns.Add("Reunion Date")
        ReunionsListView.Columns.Add("ReunionID")
        ReunionsListView.Columns.Add("ActivityID")

        Dim sDescription As String = ""
        Dim sReunionDate As String = ""
        Dim sqlSelect As SqlClient.SqlCommand
        Dim sTempActivityID As String = ""
        Dim sTempReunionID As String = ""
        Dim itmRow As New ListViewItem()
        ' Holds the text of the description, date, ReunionID and ActivityID columns for each new
        ' row.
        Dim values(4) As String
        Dim iReunionID As Integer = 0

        On Error GoTo ErrorHandler

        sQueryString = "Select ReunionID, Description, ReunionDate "
        sQueryString += "FROM Reunions "
        sQueryString += "Order by ReunionDate"
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        sqlSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using MyReader As SqlClient.SqlDataReader = sqlSelect.ExecuteReader()
            With MyReader
                If .HasRows Then
                    While MyReader.Read()
                        'Get ReunionID
                        iReunionID = CInt(0 & MyReader.Item("ReunionID"))
                        sTempReunionID = iReunionID

                        'Get Reunion description
                        sDescription = Trim("" & MyReader.Item("Description"))

                        'Get reunion date
                        If IsDate(MyReader.Item("ReunionDate")) Then
                            iMonthDatePart = DatePart("m", MyReader.Item("ReunionDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            iDayDatePart = DatePart("d", MyReader.Item("ReunionDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            iYearDatePart = DatePart("yyyy", MyReader.Item("ReunionDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            sReunionDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                        Else
                            sReunionDate = ""
                        End If

                        values(0) = sDescription
                        values(1) = sReunionDate
                        values(2) = sTempReunionID
                        ' Reunion rows carry no ActivityID, so a click on one reads 0 and opens
                        ' the reunion tab.
                        values(3) = ""

                        itmRow = New ListViewItem(values)
                        ReunionsListView.Items.Add(itmRow)

                        'Reunion Activities
                        sQueryString = "SELECT ReunionActivityID, ReunionID, Description, ActivityDate "
                        sQueryString += "FROM ReunionActivities "
                        ' Reassigning sQueryString here does not affect the outer reader, whose
                        ' command has already run.
                        sQueryString += "WHERE ReunionID = " & iReunionID & " "
                        sQueryString += "ORDER BY ReunionActivityID"
                        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
                        Dim sqlSelect2 As SqlClient.SqlCommand
                        sqlSelect2 = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
                        Using MyReader2 As SqlClient.SqlDataReader = sqlSelect2.ExecuteReader()
                            If MyReader2.HasRows Then
                                While MyReader2.Read()
                                    'Get ReunionID
                                    iReunionID = CInt(0 & MyReader2.Item("ReunionID"))
                                    sTempReunionID = iReunionID
                                    'Get ReunionActivityID
                                    sTempActivityID = Trim("" & MyReader2.Item("ReunionActivityID"))

                                    'Get activity description
                                    sDescription = Trim("" & MyReader2.Item("Description"))
                                    'Get reunion activity date
                                    If IsDate(MyReader2.Item("ActivityDate")) Then
                                        iMonthDatePart = DatePart("m", MyReader2.Item("ActivityDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                        iDayDatePart = DatePart("d", MyReader2.Item("ActivityDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                        iYearDatePart = DatePart("yyyy", MyReader2.Item("ActivityDate"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                        sReunionDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                                    Else
                                        sReunionDate = ""
                                    End If

                                    ' Five leading spaces indent activity rows under their
                                    ' reunion.
                                    values(0) = "     " & sDescription
                                    values(1) = sReunionDate
                                    ' Activity rows carry their parent ReunionID, so a click on
                                    ' one can load the reunion before the activity.
                                    values(2) = sTempReunionID
                                    values(3) = sTempActivityID

                                    itmRow = New ListViewItem(values)
                                    ReunionsListView.Items.Add(itmRow)
                                End While

                            End If
                        End Using
                    End While
                End If
            End With
        End Using

        ReunionsListView.Refresh()
        ' Only the description and date columns are sized to their content; the two ID columns
        ' keep their default width.
        ReunionsListView.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        ReunionsListView.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)

        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - LoadReunionsListView:  " & Err.Number & " " & Err.Description, True)
    End Sub
    ''' <summary>
    ''' Fills the seniors list with a name and a five-digit IDNumber per senior, using either the
    ''' name in school or the current name depending on bShowCurrentNames.
    ''' </summary>
    Private Sub LoadListView()

        SeniorsListView.Clear()
        SeniorsListView.Columns.Clear()
        SeniorsListView.Scrollable = True

        Dim sName As String = ""
        Dim sqlSelect As SqlClient.SqlCommand
        Dim sTempIDNumber As String = ""
        Dim itmRow As New ListViewItem()
        Dim values(2) As String
        Dim iLength As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        On Error GoTo ErrorHandler
        ' CurrentName is aliased as FullName, so the reading code below works the same for both
        ' modes.
        If bShowCurrentNames Then
            sQueryString = "Select CurrentName as FullName, IDNumber "
            SeniorsListView.Columns.Add("Current Name")
            SeniorsListView.Columns.Add("IDNumber")
        Else
            sQueryString = "Select FullName, IDNumber "
            SeniorsListView.Columns.Add("Name in School")
            SeniorsListView.Columns.Add("IDNumber")
        End If
        sQueryString += "From Seniors "
        If bShowCurrentNames Then
            sQueryString += "Order by CurrentLastName, FirstName"
        Else
            sQueryString += "Order by LastName, FirstName"
        End If

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        sqlSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using MyReader As SqlClient.SqlDataReader = sqlSelect.ExecuteReader()

            With MyReader
                If .HasRows = True Then
                    While MyReader.Read()
                        'Get IDNumber
                        sTempIDNumber = "00000" & Trim("" & MyReader.Item("IDNumber"))
                        iLength = Len(sTempIDNumber)
                        sTempIDNumber = Mid(sTempIDNumber, iLength - 4, 5)
                        sName = Trim("" & MyReader.Item("FullName"))

                        values(0) = sName
                        values(1) = sTempIDNumber

                        itmRow = New ListViewItem(values)
                        SeniorsListView.Items.Add(itmRow)
                    End While
                End If

                ' Refreshed and sized inside the reader block, including when no rows were
                ' returned.
                SeniorsListView.Refresh()
                SeniorsListView.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
            End With
        End Using


        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - LoadListView:  " & Err.Number & " " & Err.Description, True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Builds an UPDATE for ReunionAttendees listing only the columns whose control value differs
    ''' from its snapshot, then does the same for ReunionActivityAttendees when an activity is
    ''' selected. bRecordSaved is then set so that no later prompt or save repeats the write.
    ''' </summary>
    Private Sub SaveChanges()

        Dim sSQLNames As String = "Update ReunionAttendees Set "
        Dim iLength As Integer = 0
        Dim iNewIDNumber As Integer = 0
        Dim sTempAttendees As String = ""
        Dim iTempNumberAttending As Integer = 0
        Dim iTempActivityNumberAttending As Integer = 0
        Dim sTempActivityAttendees As String = ""
        Dim iTempReunionID As Integer = 0
        Dim dTempAmountDue As Double = 0.0
        Dim dTempActivityAmountDue As Double = 0.0
        Dim dTempTotalActivitiesDue As Double = 0.0
        Dim dTempAmountPaid As Double = 0.0
        Dim dTempBalanceDue As Double = 0.0
        Dim sTempPaymentMethod As String = ""
        Dim bTempCheckedIn As Boolean = False
        Dim bTempActivityCheckedIn As Boolean = False
        Dim sTempNotes As String = ""
        Dim sTempActivityNotes As String = ""

        If bRecordSaved = True Then Exit Sub

        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        'Get Notes
        sTempNotes = Trim("" & txtNotes.Text)

        'Get IDNumber
        iNewIDNumber = CInt(0 & lblIDNumber.Text)
        ' Nothing is saved unless the ID label still matches the loaded record.
        If iNewIDNumber <> iIDNumber Then Exit Sub
        'Get Attendees
        sTempAttendees = Trim("" & txtAttendees.Text)

        'Get Number Attending
        iTempNumberAttending = CInt(0 & txtNumberAttending.Text)

        'Get Amount Due
        dTempAmountDue = CDbl(0 & txtAmountDue.Text)

        'Get Total Due
        dTempTotalActivitiesDue = CDbl(0 & lblTotalActivitiesDue.Text)

        'Get Amount Paid
        dTempAmountPaid = CDbl(0 & txtAmountPaid.Text)

        'Get Balance Due
        dTempBalanceDue = Val(lblBalanceDue.Text)

        'Get Payment Method
        sTempPaymentMethod = Trim("" & txtPaymentMethod.Text)

        'Get Checked In
        If chkCheckedIn.Checked = True Then
            bTempCheckedIn = True
        Else
            bTempCheckedIn = False
        End If

        'Now for the Activity
        'Get Activity Number Attending
        iTempActivityNumberAttending = CInt(0 & txtActivityCount.Text)

        'Get Activity Attendees
        sTempActivityAttendees = Trim("" & txtActivityAttendees.Text)

        'Get Activity Amount Due
        dTempActivityAmountDue = CDbl(0 & lblActivityCharge.Text)

        'Get Activity Notes
        sTempActivityNotes = Trim("" & txtActivityNotes.Text)

        'Get Reunion ID
        iTempReunionID = CInt(0 & lblReunionID.Text)

        'Get Checked In
        If chkActivityCheckedIn.Checked = True Then
            bTempActivityCheckedIn = True
        Else
            bTempActivityCheckedIn = False
        End If

        'Save sSQLNames
        'First see if any have been changed, if so add them
        sSQLNames = "Update ReunionAttendees Set "

        If dTempActivityAmountDue <> dActivityAmountDue Then
            ' The loaded total of all activities takes this activity's new charge in place of its old one.
            dTempTotalActivitiesDue = dTempTotalActivitiesDue - dActivityAmountDue + dTempActivityAmountDue
            ' For example, a loaded total of 30 with an old activity charge of 10 and a new one of
            ' 25 gives 30 - 10 + 25 = 45.
            sSQLNames += "ActivitiesAmtDue = '" & dTempTotalActivitiesDue & "', "
        End If

        If bTempCheckedIn <> bCheckedIn Then
            ' A Boolean concatenates as "True" or "False"; inside quotes SQL Server converts these
            ' strings to a bit value.
            sSQLNames += "CheckedIn = '" & bTempCheckedIn & "', "
        End If

        If sTempNotes <> sNotes Then
            ' Each single quote is doubled so the text stays one SQL string literal, e.g. it's
            ' becomes it''s.
            sTempNotes = Replace(sTempNotes, "'", "''")
            sSQLNames += "Notes = '" & sTempNotes & "', "
        End If

        If iTempNumberAttending <> iNumberAttending Then
            sSQLNames += "NumberAttending = " & iTempNumberAttending & ", "
        End If

        If sTempAttendees <> sAttendees Then
            sTempAttendees = Replace(sTempAttendees, "'", "''")
            sSQLNames += "Attendees = '" & sTempAttendees & "', "
        End If

        If dTempAmountDue <> dAmountDue Then
            sSQLNames += "AmountDue = " & dTempAmountDue & ", "
        End If

        If dTempAmountPaid <> dAmountPaid Then
            sSQLNames += "AmountPaid = " & dTempAmountPaid & ", "
        End If

        If dTempBalanceDue <> dBalanceDue Then
            sSQLNames += "BalanceDue = " & dTempBalanceDue & ", "
        End If

        If sTempPaymentMethod <> sPaymentMethod Then
            sTempPaymentMethod = Replace(sTempPaymentMethod, "'", "''")
            sSQLNames += "PaymentMethod = '" & sTempPaymentMethod & "', "
        End If

        'Now see if any items need to be saved in the ReunionAttendees table
        If sSQLNames = "Update ReunionAttendees Set " Then
            bRecordSaved = False
        Else
            'Strip off last comma and space
            iLength = Len(sSQLNames)
            ' Every clause ends with ", ", so the last two characters are dropped: "... Notes =
            ' 'x', " becomes "... Notes = 'x' ".
            sSQLNames = Mid(sSQLNames, 1, iLength - 2) & " "
            'Add this on at the end
            sSQLNames += "Where IDNumber = " & iIDNumber & " "
            sSQLNames += "and ReunionID = " & iReunionID
            'Perform Update
            ProcessSQLString(sSQLNames)
        End If

        'Now if activities have been selected, update the activities attendees table
        If iActivityID <> 0 Then
            sSQLNames = "Update ReunionActivityAttendees Set "

            If sTempActivityAttendees <> sActivityAttendees Then
                sTempActivityAttendees = Replace(sTempActivityAttendees, "'", "''")
                sSQLNames += "Attendees = '" & sTempActivityAttendees & "', "
            End If
            If iTempActivityNumberAttending <> iActivityNumberAttending Then
                sSQLNames += "NumberAttending = " & iTempActivityNumberAttending & ", "
            End If
            If dTempActivityAmountDue <> dActivityAmountDue Then
                sSQLNames += "AmountDue = " & dTempActivityAmountDue & ", "
            End If
            If sTempActivityNotes <> sActivityNotes Then
                sTempActivityNotes = Replace(sTempActivityNotes, "'", "''")
                sSQLNames += "Notes = '" & sTempActivityNotes & "', "
            End If
            If bTempActivityCheckedIn <> bActivityCheckedIn Then
                sSQLNames += "CheckedIn = '" & bTempActivityCheckedIn & "', "
            End If

            'Now see if any items need to be saved in the ReunionActivityAttendees table
            If sSQLNames = "Update ReunionActivityAttendees Set " Then
                bRecordSaved = False
            Else
                'Strip off last comma and space
                iLength = Len(sSQLNames)
                sSQLNames = Mid(sSQLNames, 1, iLength - 2) & " "
                'Add this on at the end
                sSQLNames += "Where IDNumber = " & iIDNumber & " "
                sSQLNames += "and ReunionID = " & iReunionID & " "
                ' The activity row is identified by senior, reunion and activity together.
                sSQLNames += "and ReunionActivityID = " & iActivityID
                'Perform Update
                ProcessSQLString(sSQLNames)
            End If
        End If

        ' Reached whether or not any update was sent; an error above skips this, so the record can
        ' still be saved again.
        bRecordSaved = True
        Cursor.Current = Cursors.Default

        'Message that changes have been saved
        ShowMessage("Your changes have been saved.", False)
        'Now exit
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - SaveChanges:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Closing the form does not prompt for unsaved edits.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets bFormLoad so that the first ClearForm also clears the reunion data and loads both
    ''' lists, then clears the flag so that later clears keep the chosen reunion.
    ''' </summary>
    Private Sub frmManageReunions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gsFormHeader & ":  Manage Reunion Attendee Data"
        'Load forms
        bFormLoad = True
        ClearForm()
        Me.Top = 0
        Me.Left = 0
        bFormLoad = False

    End Sub

    ''' <summary>
    ''' The local iIDNumber hides the form field; FillRecord sets the field from it.
    ''' </summary>
    Private Sub SeniorsListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SeniorsListView.Click
        Dim iIDNumber As Integer = 0
        Dim sTempID As String = ""
        Dim sTempText As String = ""

        ' A senior can be loaded only after a reunion has been chosen, because the record is keyed
        ' by reunion.
        If lblReunionDescription.Text = "" Or lblReunionID.Text = "" Then
            ShowMessage("Please select a reunion to manage!", False)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The clicked item is found from the cursor position, as in ReunionsListView_Click; a
        ' click on empty space loads nothing.
        Dim lvPosition As Point = Me.SeniorsListView.PointToClient(Cursor.Position)
        Dim itemSelected As ListViewItem = Me.SeniorsListView.GetItemAt(lvPosition.X, lvPosition.Y)

        If IsNothing(itemSelected) = False Then
            sTempText = Trim("" & itemSelected.Text)
        End If

        If sTempText <> "" Then
            'Get IDNumber
            sTempID = SeniorsListView.SelectedItems(0).SubItems(1).Text
            iIDNumber = CInt(0 & sTempID)

            'Fill Record
            Call FillRecord(iIDNumber, iReunionID)
            ' The activity record is loaded only when an activity row was chosen; iActivityID
            ' survives ClearForm.
            If iActivityID > 0 Then
                FillActivityRecord(iIDNumber, iReunionID, iActivityID)
            End If

        End If

        Cursor.Current = Cursors.Default
        lblProcessing.Text = ""
    End Sub

    ''' <summary>
    ''' Saves, then clears. Because SaveChanges sets bRecordSaved, the ClearForm call does not
    ''' prompt again; it resets the flag and reloads both lists.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        'Save the data by calling SaveChanges
        SaveChanges()

        'Clear the form
        ClearForm()

    End Sub

    ''' <summary>
    ''' Accepts only digits and backspace in the number attending box, so the CInt conversions
    ''' elsewhere see digits or an empty box.
    ''' </summary>
    Private Sub txtNumberAttending_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumberAttending.KeyPress
        Dim strValidChars As String
        Dim chInputChar As Char
        Dim blnGoodChar As Boolean

        'Letters and special characters not allowed. Numbers Only.
        strValidChars = "0123456789"
        chInputChar = e.KeyChar

        'Always allow the backspace key.
        If chInputChar = Chr(8) Then
            Exit Sub
        End If

        ' IndexOf returns -1 when the character is not a digit; Handled = True then discards the
        ' keystroke.
        blnGoodChar = (strValidChars.IndexOf(chInputChar) <> -1)

        If Not blnGoodChar Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the amount due and balance as soon as the count is left. For example, a cost of
    ''' 50 with 3 attending, 40 in activities and 100 paid gives 50 * 3 + 40 = 190 due and a balance
    ''' of 90. The locals hide the snapshot fields, so the new values appear as edits to
    ''' VerifyChanges and SaveChanges.
    ''' </summary>
    Private Sub txtNumberAttending_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumberAttending.LostFocus
        Dim iNumberAttending As Integer = 0
        Dim dAmountPaid As Double = 0.0
        Dim dTempActivitiesDue As Double = 0.0
        Dim dBalance As Double = 0.0
        Dim dAmountDue As Double = 0.0

        'Reunion first
        iNumberAttending = CInt(0 & txtNumberAttending.Text)
        dAmountPaid = CDbl(0 & txtAmountPaid.Text)
        dTempActivitiesDue = CDbl(0 & lblTotalActivitiesDue.Text)
        'Calcuate Amount Due
        dAmountDue = dCostPerPerson * iNumberAttending + dTempActivitiesDue
        dBalance = dAmountDue - dAmountPaid

        txtAmountDue.Text = dAmountDue
        ' Writes the paid amount back in converted form, so an empty box shows 0.
        txtAmountPaid.Text = dAmountPaid
        lblBalanceDue.Text = dBalance
    End Sub

    ''' <summary>
    ''' Switches between current names and names in school and reloads the seniors list; the button
    ''' caption names the mode a further click will show.
    ''' </summary>
    Private Sub cmdShowCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowCurrent.Click

        If bShowCurrentNames = True Then
            bShowCurrentNames = False
            cmdShowCurrent.Text = "Show Current Names"
        Else
            bShowCurrentNames = True
            cmdShowCurrent.Text = "Show Names in School"
        End If

        'Show names
        LoadListView()
    End Sub

    ''' <summary>
    ''' Same digit-only filter as for the number attending box, applied to the activity count.
    ''' </summary>
    Private Sub txtActivityCount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtActivityCount.KeyPress
        Dim strValidChars As String
        Dim chInputChar As Char
        Dim blnGoodChar As Boolean

        'Letters and special characters not allowed. Numbers Only.
        strValidChars = "0123456789"
        chInputChar = e.KeyChar

        'Always allow the backspace key.
        If chInputChar = Chr(8) Then
            Exit Sub
        End If

        blnGoodChar = (strValidChars.IndexOf(chInputChar) <> -1)

        If Not blnGoodChar Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the activity charge to cost per person times count, e.g. 15 * 4 = 60. SaveChanges then
    ''' sees the changed charge and adjusts the reunion's activities total to match.
    ''' </summary>
    Private Sub txtActivityCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActivityCount.LostFocus
        Dim iNumberAttending As Integer = 0
        Dim dActivityTotalDue As Double = 0.0

        iNumberAttending = CInt(0 & txtActivityCount.Text)
        dActivityTotalDue = dActivityCostPerPerson * iNumberAttending

        lblActivityCharge.Text = dActivityTotalDue

    End Sub

    ''' <summary>
    ''' With no reunion selected nothing happens. Activities run first because CalculateReunions
    ''' sums the activity AmountDue values that CalculateActivities writes.
    ''' </summary>
    Private Sub cmdCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalculate.Click
        If iReunionID = 0 Then

        Else
            Cursor.Current = Cursors.WaitCursor
            'Update activities first
            CalculateActivities()
            'Update reunions second
            CalculateReunions()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Rewrites AmountDue for every attendee row of each activity of the selected reunion from the
    ''' stored count and the activity's ChargePerAttendee.
    ''' </summary>
    Private Sub CalculateActivities()

        On Error GoTo ErrorHandler

        'Activities first
        sQueryString = "UPDATE ReunionActivityAttendees "
        ' This reset has no ReunionID filter, so it applies to such rows of every reunion.
        sQueryString += "SET NumberAttending = 0, AmountDue = 0 "
        sQueryString += "WHERE (NumberAttending Is Null) Or (NumberAttending = 0)"
        ProcessSQLString(sQueryString)

        Dim iReunionActivityID As Integer = 0
        Dim dChargePerAttendee As Double = 0.0

        sQueryString = "SELECT ReunionID, ReunionActivityID, ChargePerAttendee, Description "
        sQueryString += "FROM ReunionActivities "
        sQueryString += "WHERE ReunionID = " & iReunionID & " "
        sQueryString += "ORDER BY ReunionActivityID"
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdActivities As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Dim sTempDescription As String = ""
        Using MyReader As SqlClient.SqlDataReader = cmdActivities.ExecuteReader()
            If MyReader.HasRows Then
                While MyReader.Read()
                    iReunionActivityID = CInt(0 & MyReader.Item("ReunionActivityID"))
                    dChargePerAttendee = CDbl(0 & MyReader.Item("ChargePerAttendee"))
                    sTempDescription = Trim("" & MyReader.Item("Description"))

                    ' Refresh repaints the label immediately, so the progress shows while the loop
                    ' runs on the UI thread.
                    lblProcessing.Text = "Processing:  " & sTempDescription
                    lblProcessing.Refresh()

                    ' A free activity sets every attendee row to 0. Otherwise rows with a count
                    ' above 0 get count times charge, e.g. 3 * 12.5 = 37.5; rows with a count of 0
                    ' were set to 0 by the first statement.
                    If dChargePerAttendee = 0 Then
                        'Make amount due zero
                        sQueryString = "UPDATE ReunionActivityAttendees "
                        sQueryString += "SET AmountDue = 0 "
                        sQueryString += "WHERE ReunionActivityID = " & iReunionActivityID
                        ProcessSQLString(sQueryString)
                    Else
                        sQueryString = "UPDATE ReunionActivityAttendees "
                        sQueryString += "SET AmountDue = [NumberAttending]*" & dChargePerAttendee & " "
                        sQueryString += "WHERE (NumberAttending > 0) and (ReunionActivityID = " & iReunionActivityID & ")"
                        ProcessSQLString(sQueryString)
                    End If

                End While
            End If
        End Using
        lblProcessing.Text = "Done!"
        lblProcessing.Refresh()
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - CalculateActivities:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the reunion-level figures for the selected reunion in three passes: activity totals
    ''' per senior, the reunion charge per row, then each row's balance from the stored amounts. The
    ''' order matters because the balance pass reads the values the first two passes write.
    ''' </summary>
    Private Sub CalculateReunions()
        Dim dTotalDue As Double = 0.0
        Dim dAmountPaid As Double = 0.0
        Dim dBalance As Double = 0.0
        Dim dTotalActivitiesDue As Double = 0.0
        Dim dChargePerAttendee As Double = 0.0

        On Error GoTo ErrorHandler

        'Reunions reset rows with no number attending to 0 to prevent multiplying by null attendees
        sQueryString = "UPDATE ReunionAttendees "
        sQueryString += "SET NumberAttending = 0, AmountDue = 0 "
        sQueryString += "WHERE (NumberAttending Is Null) Or (NumberAttending = 0)"
        ProcessSQLString(sQueryString)

        'Set all activities amount due to zero first
        sQueryString = "UPDATE ReunionAttendees "
        sQueryString += "SET ActivitiesAmtDue = 0 "
        sQueryString += "WHERE ReunionID = " & iReunionID
        ProcessSQLString(sQueryString)

        'First calculate all activities that have a charge > 0
        Dim iTempIDNumber As Integer = 0

        ' Sums each senior's activity AmountDue for this reunion; HAVING filters on the grouped
        ' ReunionID column.
        sQueryString = "SELECT IDNumber, ReunionID, Sum(AmountDue) AS SumOfAmountDue "
        sQueryString += "FROM ReunionActivityAttendees "
        sQueryString += "GROUP BY IDNumber, ReunionID "
        sQueryString += "HAVING ReunionID = " & iReunionID
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdActivities As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Dim sTempDescription As String = ""
        Using MyReader3 As SqlClient.SqlDataReader = cmdActivities.ExecuteReader()
            If MyReader3.HasRows Then
                While MyReader3.Read()
                    iTempIDNumber = CInt(0 & MyReader3.Item("IDNumber"))
                    dTotalActivitiesDue = CDbl(0 & MyReader3.Item("SumOfAmountDue"))

                    lblProcessing.Text = "Processing:  " & iTempIDNumber
                    lblProcessing.Refresh()

                    ' A sum of 0 needs no update, because the column was already reset to 0.
                    If dTotalActivitiesDue > 0 Then
                        sQueryString = "UPDATE ReunionAttendees "
                        sQueryString += "SET ActivitiesAmtDue = " & dTotalActivitiesDue & " "
                        sQueryString += "WHERE ReunionID = " & iReunionID & " "
                        sQueryString += "and IDNumber = " & iTempIDNumber
                        ProcessSQLString(sQueryString)
                    End If

                End While
            End If
        End Using

        'Now calculate the reunion if the charge per person > 0
        sQueryString = "SELECT ReunionID, ChargePerAttendee, Description "
        sQueryString += "FROM Reunions "
        sQueryString += "WHERE ReunionID = " & iReunionID & " "
        If gconDatabaseCNX3.State = ConnectionState.Closed Then gconDatabaseCNX3.Open()
        Dim cmdReunion As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX3)
        Using MyReader As SqlClient.SqlDataReader = cmdReunion.ExecuteReader()
            If MyReader.HasRows Then
                While MyReader.Read()
                    dChargePerAttendee = CDbl(0 & MyReader.Item("ChargePerAttendee"))
                    sTempDescription = Trim("" & MyReader.Item("Description"))
                    lblProcessing.Text = "Processing:  " & sTempDescription
                    lblProcessing.Refresh()
                    ' Same rule as for activities: a free reunion sets AmountDue to 0 for all its
                    ' rows, otherwise count times charge for rows with a count above 0.
                    If dChargePerAttendee = 0 Then
                        'Make amount due zero
                        sQueryString = "UPDATE ReunionAttendees "
                        sQueryString += "SET AmountDue = 0 "
                        sQueryString += "WHERE ReunionID = " & iReunionID
                        ProcessSQLString(sQueryString)
                    Else
                        sQueryString = "UPDATE ReunionAttendees "
                        sQueryString += "SET AmountDue = [NumberAttending]*" & dChargePerAttendee & " "
                        sQueryString += "WHERE (NumberAttending > 0) and (ReunionID = " & iReunionID & ")"
                        ProcessSQLString(sQueryString)
                    End If
                End While
            End If
        End Using


        'Now calculate the Total Due in the ReunionAttendees table and update the 
        'ReunionAttendees Table
        sQueryString = "SELECT IDNumber, ReunionID, AmountDue, ActivitiesAmtDue, AmountPaid, BalanceDue "
        sQueryString += "FROM ReunionAttendees "
        sQueryString += "WHERE ReunionID = " & iReunionID & " "
        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim cmdRecord As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        Using MyReader2 As SqlClient.SqlDataReader = cmdRecord.ExecuteReader()
            If MyReader2.HasRows Then
                While MyReader2.Read()
                    iTempIDNumber = CInt(0 & MyReader2.Item("IDNumber"))
                    dTotalDue = CDbl(0 & MyReader2.Item("AmountDue"))
                    dTotalActivitiesDue = CDbl(0 & MyReader2.Item("ActivitiesAmtDue"))
                    dAmountPaid = CDbl(0 & MyReader2.Item("AmountPaid"))
                    dBalance = dTotalDue + dTotalActivitiesDue
                    dBalance = dBalance - dAmountPaid
                    'Update the BalanceDue field
                    lblProcessing.Text = "Processing:  " & iTempIDNumber
                    lblProcessing.Refresh()
                    sQueryString = "UPDATE ReunionAttendees "
                    sQueryString += "SET BalanceDue = " & dBalance & " "
                    sQueryString += "WHERE ReunionID = " & iReunionID & " "
                    sQueryString += "and IDNumber = " & iTempIDNumber
                    InsertIntoTable2(sQueryString)
                End While
            End If
        End Using

        ' Shown after both passes complete; an error skips it and reports through the handler
        ' instead.
        lblProcessing.Text = "Done!"
        lblProcessing.Refresh()
        Exit Sub
ErrorHandler:
        ShowMessage(Me.Name & " - CalculateReunions:  " & Err.Number & " " & Err.Description, True)
    End Sub


End Class
