''' <summary>
''' Lets the user browse, create, edit and delete reunions and their activities in a SQL Server
''' database reached through shared connections. LoadListView lists every reunion with its
''' activities indented beneath it. Clicking a row runs FillRecord and, for activity rows,
''' FillActivity; these copy the stored values into both the form controls and the class fields.
''' Those fields are the baseline: SaveChanges, SaveActivityChanges and VerifyChanges compare
''' trimmed control text against them and write or flag only the columns that differ. ClearForm is
''' the common reset. While a reunion is loaded it first asks through VerifyChanges about unsaved
''' edits, then blanks everything and reloads the list.
''' </summary>
Public Class frmConfigureReunions
    ' global level variable
    Dim iReunionID As Integer = 0
    ''' <summary>
    ''' Key of the activity loaded by FillActivity, or 0 when none. SaveChanges, VerifyChanges and
    ''' the activity buttons treat any value above 0 as an activity being edited, and ClearActivity
    ''' sets it back to 0.
    ''' </summary>
    Dim iActivityID As Integer = 0
    ''' <summary>
    ''' This field and the reunion fields below hold the values as FillRecord last read them, or
    ''' blanks after ClearForm. SaveChanges only reads them, so every comparison is against the
    ''' loaded row, not against an earlier save.
    ''' </summary>
    Dim sDescription As String = ""
    ''' <summary>
    ''' Kept as month/day/year without leading zeros, the same form the save and check routines
    ''' build from the date picker, so an unchanged date compares equal.
    ''' </summary>
    Dim sReunionDate As String = ""
    Dim sStartTime As String = ""
    Dim sFacility As String = ""
    Dim sFacilityAddress As String = ""
    Dim sFacilityCity As String = ""
    Dim sFacilityState As String = ""
    Dim sFacilityZip As String = ""
    Dim sFacilityCountry As String = ""
    Dim sFacilityPhone As String = ""
    Dim sFacilityContact As String = ""
    Dim sContactEmail As String = ""
    ''' <summary>
    ''' Compared as a number with the converted capacity text, so typing 0150 over a stored 150 is
    ''' not seen as a change: "0" &amp; "0150" converts to 150.
    ''' </summary>
    Dim iFacilityCapacity As Integer = 0
    ''' <summary>
    ''' Lets VerifyChanges return at once. Only SaveChanges sets it True, and the next ClearForm
    ''' sets it back to False after the check.
    ''' </summary>
    Dim bRecordSaved As Boolean = False
    ' True once SaveActivityChanges leaves nothing unsaved; ClearActivity resets it.
    Dim bActivityRecordSaved As Boolean = False
    Dim sNotes As String = ""
    ''' <summary>
    ''' A Double, so charges with cents round-trip. Because the comparison is numeric, 12.50 typed
    ''' over a stored 12.5 is not a change: "012.50" converts to 12.5.
    ''' </summary>
    Dim dChargePerAttendee As Double = 0
    ' Activity variables
    Dim sActivityDescription As String = ""
    ''' <summary>
    ''' The activity baseline mirrors the reunion one: FillActivity fills these fields,
    ''' ClearActivity blanks them, and SaveActivityChanges and VerifyChanges compare the activity
    ''' tab's controls against them.
    ''' </summary>
    Dim iActivityCapacity As Integer = 0
    Dim sActivityLocation As String = ""
    Dim sActivityContact As String = ""
    Dim dActivityCharge As Double = 0
    Dim sActivityEmail As String = ""
    ''' <summary>
    ''' Stored in the same slash-joined month/day/year form as sReunionDate, for the same equality
    ''' reason.
    ''' </summary>
    Dim sActivityDate As String = ""
    Dim sActivityPhone As String = ""
    Dim sActivityStart As String = ""
    Dim sActivityAddress As String = ""
    Dim sActivityCity As String = ""
    Dim sActivityState As String = ""
    Dim sActivityZip As String = ""
    Dim sActivityCountry As String = ""
    Private Sub frmConfigureReunions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers the list load that ClearForm performs against the database.
        Cursor.Current = Cursors.WaitCursor

        ' The title is the shared gsFormHeader text followed by this screen's name.
        Me.Text = gsFormHeader & ":  Configure Reunions"
        Me.Top = 0
        Me.Left = 0

        ' clear the form fields
        Call ClearForm()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Closes directly. The unsaved-change prompt in VerifyChanges runs only through ClearForm,
        ' not on close.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds one UPDATE for the loaded reunion. It sets only the columns whose trimmed form value
    ''' differs from the baseline field and runs the statement only if at least one column changed.
    ''' It then hands off to SaveActivityChanges when an activity is loaded, or reloads the list
    ''' otherwise. The baseline fields are not refreshed afterwards; its callers are followed by
    ''' ClearForm, which blanks them.
    ''' </summary>
    Private Sub SaveChanges()
        ' Any runtime error jumps to moduleError, such as a capacity or charge box that will not
        ' convert or a failing SQL statement. bRecordSaved is then not set to True.
        On Error GoTo moduleError

        Cursor.Current = Cursors.WaitCursor

        ' Save any changes or additions made to the set of fields

        Dim iTempLength As Integer = 0

        Dim sTempDescription As String = ""
        Dim sTempReunionDate As String = ""
        Dim sTempStartTime As String = ""
        Dim sTempFacility As String = ""
        Dim sTempFacilityAddress As String = ""
        Dim sTempFacilityCity As String = ""
        Dim sTempFacilityState As String = ""
        Dim sTempFacilityZip As String = ""
        Dim sTempFacilityCountry As String = ""
        Dim sTempFacilityPhone As String = ""
        Dim sTempFacilityContact As String = ""
        Dim sTempContactEmail As String = ""

        Dim iTempCapacity As Integer = 0
        Dim sTempNotes As String = ""
        Dim dTempCharge As Double = 0

        Dim sTempQueryString As String = ""

        ' Update field values from Form Entry
        sTempDescription = Trim("" & txtDescription.Text)

        ' A picker cleared by ClearForm shows a single space, which IsDate rejects, so an empty
        ' date is saved as an empty string. A chosen date is rebuilt as month/day/year without
        ' leading zeros, matching what FillRecord stored in sReunionDate.
        If IsDate(dteReunionDate.Text) = True Then
            iMonthDatePart = DatePart("m", dteReunionDate.Text)
            iDayDatePart = DatePart("d", dteReunionDate.Text)
            iYearDatePart = DatePart("yyyy", dteReunionDate.Text)
            sTempReunionDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
        Else
            sTempReunionDate = ""
        End If

        sTempStartTime = Trim("" & txtStartTime.Text)
        sTempFacility = Trim("" & txtReunionLocation.Text)
        sTempFacilityAddress = Trim("" & txtFacilityAddress.Text)
        sTempFacilityCity = Trim("" & txtFacilityCity.Text)
        sTempFacilityState = Trim("" & txtFacilityState.Text)
        sTempFacilityZip = Trim("" & txtFacilityZip.Text)
        sTempFacilityCountry = Trim("" & txtFacilityCountry.Text)
        sTempFacilityPhone = Trim("" & txtContactPhone.Text)
        sTempFacilityContact = Trim("" & txtLocationContact.Text)
        sTempContactEmail = Trim("" & txtContactEmail.Text)

        ' Prefixing "0" makes an empty box convert to 0 instead of failing: "" becomes "0", and
        ' "150" becomes "0150", which converts to 150. Text that still is not a number raises a
        ' conversion error, and moduleError handles it.
        iTempCapacity = 0 & txtFacilityCapacity.Text

        ' The charge uses the same prefix: "12.5" becomes "012.5", which is 12.5, and an empty box
        ' becomes 0.
        dTempCharge = 0 & txtCharge.Text

        sTempNotes = Trim("" & txtNotes.Text)

        sTempQueryString = ""
        iTempLength = 0
        ' The SET list starts empty, and each changed column appends "Column = value, ". Later the
        ' finished string is compared with this exact prefix to detect that nothing changed.
        sTempQueryString = "Update Reunions Set "

        ' check each field for possible changes

        If sTempDescription <> sDescription Then
            ' Apostrophes are doubled only after the comparison, so the raw text is compared with
            ' the raw baseline. The doubled quote is the SQL literal escape, so a single quote in
            ' the text is stored as one quote.
            sTempDescription = Replace(sTempDescription, "'", "''")
            sTempQueryString = sTempQueryString & "Description = '" & sTempDescription & "', "
        End If

        If sTempReunionDate <> sReunionDate Then
            ' The date is not escaped because it is built only from digits and slashes. When it is
            ' empty, the column is set to an empty string.
            sTempQueryString = sTempQueryString & "ReunionDate = '" & sTempReunionDate & "', "
        End If

        If sTempStartTime <> sStartTime Then
            sTempStartTime = Replace(sTempStartTime, "'", "''")
            sTempQueryString = sTempQueryString & "StartTime = '" & sTempStartTime & "', "
        End If

        If sTempFacility <> sFacility Then
            sTempFacility = Replace(sTempFacility, "'", "''")
            sTempQueryString = sTempQueryString & "Facility = '" & sTempFacility & "', "
        End If

        If sTempFacilityAddress <> sFacilityAddress Then
            sTempFacilityAddress = Replace(sTempFacilityAddress, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityAddress = '" & sTempFacilityAddress & "', "
        End If

        If sTempFacilityCity <> sFacilityCity Then
            sTempFacilityCity = Replace(sTempFacilityCity, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityCity = '" & sTempFacilityCity & "', "
        End If

        If sTempFacilityState <> sFacilityState Then
            sTempFacilityState = Replace(sTempFacilityState, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityState = '" & sTempFacilityState & "', "
        End If

        If sTempFacilityZip <> sFacilityZip Then
            sTempFacilityZip = Replace(sTempFacilityZip, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityZip = '" & sTempFacilityZip & "', "
        End If

        If sTempFacilityPhone <> sFacilityPhone Then
            sTempFacilityPhone = Replace(sTempFacilityPhone, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityPhone = '" & sTempFacilityPhone & "', "
        End If

        If sTempFacilityCountry <> sFacilityCountry Then
            sTempFacilityCountry = Replace(sTempFacilityCountry, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityCountry = '" & sTempFacilityCountry & "', "
        End If

        If sTempFacilityContact <> sFacilityContact Then
            sTempFacilityContact = Replace(sTempFacilityContact, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityContact = '" & sTempFacilityContact & "', "
        End If

        If sTempContactEmail <> sContactEmail Then
            sTempContactEmail = Replace(sTempContactEmail, "'", "''")
            sTempQueryString = sTempQueryString & "ContactEmail = '" & sTempContactEmail & "', "
        End If

        If iTempCapacity <> iFacilityCapacity Then
            ' Numeric columns are appended without quotes, using the converted number rather than
            ' the box text.
            sTempQueryString = sTempQueryString & "FacilityCapacity = " & iTempCapacity & ", "
        End If

        If sTempNotes <> sNotes Then
            sTempNotes = Replace(sTempNotes, "'", "''")
            sTempQueryString = sTempQueryString & "Notes = '" & sTempNotes & "', "
        End If

        If dTempCharge <> dChargePerAttendee Then
            sTempQueryString = sTempQueryString & "ChargePerAttendee = " & dTempCharge & ", "
        End If

        ' take out the last ", "

        If sTempQueryString = "Update Reunions Set " Then
            ' Nothing in the reunion differed, so no UPDATE runs. The flag still becomes True
            ' further down once the activity part succeeds.
            bRecordSaved = False

            Cursor.Current = Cursors.Default
        Else
            iTempLength = Len(sTempQueryString)
            ' Drops the trailing comma and space and leaves one space before the WHERE. For
            ' example, "... Notes = 'x', " of length n keeps its first n-2 characters plus " ",
            ' and with iReunionID at 12 "Where ReunionID = 12" follows.
            sTempQueryString = Mid(sTempQueryString, 1, iTempLength - 2) & " "

            sTempQueryString = sTempQueryString & "Where ReunionID = " & iReunionID

            ' The shared connection is opened on demand if it was closed, and this routine leaves
            ' it open.
            If gconDatabaseCNX.State = ConnectionState.Closed Then
                gconDatabaseCNX.Open()
            End If

            ' The affected-row count is ignored, so an id with no matching row updates nothing and
            ' raises no error.
            Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sTempQueryString, gconDatabaseCNX)
            cmdToExecute.ExecuteNonQuery()
        End If

        ' if an existing Activity is selected then change those details as well.

        If iActivityID > 0 Then
            ' SaveActivityChanges reloads the list itself when it writes a row. When it finds no
            ' activity change it returns without reloading. When it fails it has shown the error,
            ' and nothing is reported as saved.
            SaveActivityChanges()
            If bActivityRecordSaved = False Then Exit Sub
        Else
            ' With no activity loaded, the list is reloaded here so that a changed description or
            ' date shows in it.
            Call LoadListView()
        End If

        Cursor.Current = Cursors.Default

        ' The confirmation appears even when no column differed.
        ShowMessage("Your changes have been saved.", False)

        bRecordSaved = True

        Exit Sub

moduleError:

        ' The handler reports the error and falls through to End Sub. The list is not reloaded and
        ' bRecordSaved keeps its earlier value.
        ShowMessage(Me.Name & " - SaveChanges:  " & Err.Number & " " & Err.Description, True)


    End Sub
    ''' <summary>
    ''' Builds and runs an UPDATE for the loaded activity, setting only changed columns as
    ''' SaveChanges does, limited to rows matching both ReunionActivityID and ReunionID. It sets
    ''' bActivityRecordSaved True once nothing is left unsaved and reloads the list after a write.
    ''' </summary>
    Private Sub SaveActivityChanges()
        ' Any error, including capacity or charge text that will not convert, jumps to moduleError
        ' and skips both the flag and the list reload.
        On Error GoTo moduleError

        Cursor.Current = Cursors.WaitCursor

        ' Save any changes or additions made to the Activity fields

        Dim iTempLength As Integer = 0

        Dim sTempDescription As String = ""
        Dim iTempCapacity As Integer = 0
        Dim sTempLocation As String = ""
        Dim sTempContact As String = ""
        Dim dTempCharge As Double = 0
        Dim sTempEmail As String = ""
        Dim sTempActivityDate As String = ""
        Dim sTempPhone As String = ""
        Dim sTempStart As String = ""
        Dim sTempAddress As String = ""
        Dim sTempCity As String = ""
        Dim sTempState As String = ""
        Dim sTempZip As String = ""
        Dim sTempCountry As String = ""

        Dim sTempQueryString As String = ""

        ' Update field values from Form Entry
        sTempDescription = Trim("" & txtActivityDescription.Text)

        ' Same blank-picker rule as the reunion date: the single-space custom format fails IsDate
        ' and gives an empty string.
        If IsDate(dteActivityDate.Text) = True Then
            iMonthDatePart = DatePart("m", dteActivityDate.Text)
            iDayDatePart = DatePart("d", dteActivityDate.Text)
            iYearDatePart = DatePart("yyyy", dteActivityDate.Text)
            sTempActivityDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
        Else
            sTempActivityDate = ""
        End If

        sTempStart = Trim("" & txtActivityStart.Text)
        sTempLocation = Trim("" & txtActivityLocation.Text)
        sTempAddress = Trim("" & txtActivityAddress.Text)
        sTempCity = Trim("" & txtActivityCity.Text)
        sTempState = Trim("" & txtActivityState.Text)
        sTempZip = Trim("" & txtActivityZip.Text)

        sTempCountry = Trim("" & txtActivityCountry.Text)
        sTempPhone = Trim("" & txtActivityPhone.Text)
        sTempContact = Trim("" & txtActivityContact.Text)
        sTempEmail = Trim("" & txtActivityEmail.Text)
        ' Capacity and charge use the "0" & text conversion, so an empty box means 0.
        iTempCapacity = 0 & txtActivityCapacity.Text

        dTempCharge = 0 & txtActivityCharge.Text

        sTempQueryString = ""
        iTempLength = 0
        sTempQueryString = "Update ReunionActivities Set "

        ' check each field for possible changes

        If sTempDescription <> sActivityDescription Then
            sTempDescription = Replace(sTempDescription, "'", "''")
            sTempQueryString = sTempQueryString & "Description = '" & sTempDescription & "', "
        End If

        If sTempActivityDate <> sActivityDate Then
            ' ActivityDate is compared and written in the slash-joined form that FillActivity
            ' stores.
            sTempQueryString = sTempQueryString & "ActivityDate = '" & sTempActivityDate & "', "
        End If

        If sTempStart <> sActivityStart Then
            sTempStart = Replace(sTempStart, "'", "''")
            sTempQueryString = sTempQueryString & "StartTime = '" & sTempStart & "', "
        End If

        If sTempLocation <> sActivityLocation Then
            sTempLocation = Replace(sTempLocation, "'", "''")
            ' Activity columns reuse the Facility names of the Reunions table. The location, phone
            ' and contact boxes map to Facility, FacilityPhone and FacilityContact.
            sTempQueryString = sTempQueryString & "Facility = '" & sTempLocation & "', "
        End If

        If sTempAddress <> sActivityAddress Then
            sTempAddress = Replace(sTempAddress, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityAddress = '" & sTempAddress & "', "
        End If

        If sTempCity <> sActivityCity Then
            sTempCity = Replace(sTempCity, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityCity = '" & sTempCity & "', "
        End If

        If sTempState <> sActivityState Then
            sTempState = Replace(sTempState, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityState = '" & sTempState & "', "
        End If

        If sTempZip <> sActivityZip Then
            sTempZip = Replace(sTempZip, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityZip = '" & sTempZip & "', "
        End If

        If sTempPhone <> sActivityPhone Then
            sTempPhone = Replace(sTempPhone, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityPhone = '" & sTempPhone & "', "
        End If

        If sTempCountry <> sActivityCountry Then
            sTempCountry = Replace(sTempCountry, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityCountry = '" & sTempCountry & "', "
        End If

        If sTempContact <> sActivityContact Then
            sTempContact = Replace(sTempContact, "'", "''")
            sTempQueryString = sTempQueryString & "FacilityContact = '" & sTempContact & "', "
        End If

        If sTempEmail <> sActivityEmail Then
            sTempEmail = Replace(sTempEmail, "'", "''")
            sTempQueryString = sTempQueryString & "ContactEmail = '" & sTempEmail & "', "
        End If

        If iTempCapacity <> iActivityCapacity Then
            sTempQueryString = sTempQueryString & "FacilityCapacity = " & iTempCapacity & ", "
        End If

        If dTempCharge <> dActivityCharge Then
            sTempQueryString = sTempQueryString & "ChargePerAttendee = " & dTempCharge & ", "
        End If


        ' take out the last ", "

        If sTempQueryString = "Update ReunionActivities Set " Then
            bActivityRecordSaved = True

            Cursor.Current = Cursors.Default

            ' Returns without reloading the list when nothing differs from the loaded values; with
            ' nothing left to save, bActivityRecordSaved is True. A failed save leaves it False.
            Exit Sub
        End If

        iTempLength = Len(sTempQueryString)
        ' Same trailing ", " trim as in SaveChanges, leaving one space before the WHERE.
        sTempQueryString = Mid(sTempQueryString, 1, iTempLength - 2) & " "

        ' Both ids come from class fields set by FillRecord and FillActivity, so a reunion must be
        ' loaded before one of its activities can be saved.
        sTempQueryString = sTempQueryString & "WHERE (ReunionActivityID = " & iActivityID & ") "
        ' Only for the current Reunion ID
        sTempQueryString = sTempQueryString & "AND (ReunionID = " & iReunionID & ") "

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sTempQueryString, gconDatabaseCNX)
        cmdToExecute.ExecuteNonQuery()

        Cursor.Current = Cursors.Default

        ' Set only after ExecuteNonQuery returns, so a database error leaves the flag as it was.
        bActivityRecordSaved = True

        ' The reload shows a changed activity description or date. Because it rebuilds every row,
        ' any list selection is gone afterwards.
        Call LoadListView()

        Exit Sub

moduleError:

        ' Reported like the other handlers. The flag and the list stay as they were.
        ShowMessage(Me.Name & " - SaveActivityChanges:  " & Err.Number & " " & Err.Description, True)


    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch: one row per reunion in ReunionDate order, each followed by
    ''' its activities in ReunionActivityID order. Each row carries ReunionID and ActivityID columns
    ''' that ReunionsListView_Click reads back to decide what to load.
    ''' </summary>
    Private Sub LoadListView()
        ' used to list all Reunions in the system
        ' along with the Activities of each Reunion.
        On Error GoTo moduleError

        Cursor.Current = Cursors.WaitCursor

        Dim sTempDescription As String = ""
        Dim sTempDate As String = ""

        Dim sTempReunionID As String = ""
        Dim sTempActivityID As String = ""
        Dim iTempReunionID As Integer = 0

        ' Clear removes columns as well as items, so the columns are added again on every reload.
        ReunionsListView.Clear()
        ReunionsListView.Columns.Clear()
        ReunionsListView.Scrollable = True

        ' Column order matters: ReunionsListView_Click reads sub-item 2 as ReunionID and sub-item
        ' 3 as ActivityID.
        ReunionsListView.Columns.Add("Reunion Description")
        ReunionsListView.Columns.Add("Reunion Date")
        ReunionsListView.Columns.Add("ReunionID")
        ReunionsListView.Columns.Add("ActivityID")

        Dim itemX As New ListViewItem
        ' Reused for every row. Indices 0 to 3 fill the four columns and are overwritten before
        ' each new item is built.
        Dim sTempData(4) As String

        ' check how many Reunions are on file

        sQueryString = "Select ReunionID, Description, ReunionDate "
        sQueryString = sQueryString + "FROM Reunions "
        ' Reunions come out in date order, and the inner query places each reunion's activities
        ' directly beneath it.
        sQueryString = sQueryString + "Order by ReunionDate"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        ' This reader stays open while the inner activity queries run, so those queries use
        ' gconDatabaseCNX2. A SqlConnection without multiple active result sets allows only one
        ' open reader at a time.
        Dim sdrReunion As SqlClient.SqlDataReader = cmdToExecute.ExecuteReader()

        Using sdrReunion

            If sdrReunion.HasRows Then

                While sdrReunion.Read()

                    ' The "0" & value form turns a database null into 0 and any id into its
                    ' number: 12 gives "012", which converts to 12.
                    iTempReunionID = 0 & sdrReunion("ReunionID")
                    sTempReunionID = iTempReunionID

                    ' Trim("" & value) turns a null column into an empty string before trimming.
                    sTempDescription = Trim("" & sdrReunion("Description"))

                    ' A null or unparsable date shows as a blank cell. Any other date shows as
                    ' month/day/year without leading zeros.
                    If IsDate(sdrReunion("ReunionDate")) = True Then
                        iMonthDatePart = DatePart("m", sdrReunion("ReunionDate"))
                        iDayDatePart = DatePart("d", sdrReunion("ReunionDate"))
                        iYearDatePart = DatePart("yyyy", sdrReunion("ReunionDate"))
                        sTempDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                    Else
                        sTempDate = ""

                    End If

                    sTempData(0) = sTempDescription
                    sTempData(1) = sTempDate
                    sTempData(2) = sTempReunionID
                    ' Reunion rows leave ActivityID empty. The click handler converts that to 0
                    ' and opens the reunion tab.
                    sTempData(3) = ""

                    itemX = New ListViewItem(sTempData)

                    ReunionsListView.Items.Add(itemX)

                    ' now see if there are any Activities that are tied to this specific Reunion ID.

                    sQueryString = "SELECT ReunionActivityID, ReunionID, Description, ActivityDate "
                    sQueryString = sQueryString + "FROM ReunionActivities "
                    ' iTempReunionID still holds the outer row's id here. The shared sQueryString
                    ' can be overwritten because the outer command has already run.
                    sQueryString = sQueryString + "WHERE ReunionID = " & iTempReunionID & " "
                    sQueryString = sQueryString + "ORDER BY ReunionActivityID"

                    If gconDatabaseCNX2.State = ConnectionState.Closed Then
                        gconDatabaseCNX2.Open()
                    End If

                    Dim cmdToExecute1 As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
                    Dim sdrActivity As SqlClient.SqlDataReader = cmdToExecute1.ExecuteReader()

                    Using sdrActivity

                        If sdrActivity.HasRows Then

                            While sdrActivity.Read()

                                ' Replaced with the activity row's own ReunionID, which the WHERE
                                ' clause makes equal to the outer one.
                                iTempReunionID = 0 & sdrActivity("ReunionID")
                                sTempReunionID = iTempReunionID

                                ' Kept as the column's text for the ActivityID cell; the click
                                ' handler converts it back to a number.
                                sTempActivityID = Trim("" & sdrActivity("ReunionActivityID"))

                                sTempDescription = Trim("" & sdrActivity("Description"))

                                If IsDate(sdrActivity("ActivityDate")) = True Then
                                    iMonthDatePart = DatePart("m", sdrActivity("ActivityDate"))
                                    iDayDatePart = DatePart("d", sdrActivity("ActivityDate"))
                                    iYearDatePart = DatePart("yyyy", sdrActivity("ActivityDate"))
                                    sTempDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                                Else
                                    sTempDate = ""

                                End If

                                ' Five leading spaces indent activities under their reunion. The
                                ' click handler trims them off when it reads the row text.
                                sTempData(0) = "     " & sTempDescription
                                sTempData(1) = sTempDate
                                sTempData(2) = sTempReunionID
                                sTempData(3) = sTempActivityID

                                itemX = New ListViewItem(sTempData)

                                ReunionsListView.Items.Add(itemX)

                            End While

                        End If
                    End Using
                End While
            End If
        End Using

        ReunionsListView.Refresh()

        ' Only the description and date columns are sized to their content; the two ID columns
        ' keep their default width.
        ReunionsListView.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        ReunionsListView.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)

        Cursor.Current = Cursors.Default

        Exit Sub

moduleError:

        ' An error partway through leaves whatever rows were added before it.
        ShowMessage(Me.Name & " - LoadListView:  " & Err.Number & " " & Err.Description, True)


    End Sub

    ''' <summary>
    ''' Loads the clicked row: FillRecord for its reunion, then FillActivity when the row carries an
    ''' activity id, and switches to the matching tab. FillRecord starts with ClearForm, so clicking
    ''' another row first offers to save edits to the current one and rebuilds the list.
    ''' </summary>
    Private Sub ReunionsListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReunionsListView.Click
        On Error GoTo moduleError

        Dim sListItem As String = ""
        Dim iTempReunionID As Integer = 0
        Dim sTempReunionID As String = ""
        Dim iTempActivityID As Integer = 0

        Dim sTempActivityID As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' search for Reunion details based on item clicked in the listview

        Dim ListViewItemPosition As Point = ReunionsListView.PointToClient(Cursor.Position)
        ' The hit test uses the cursor position converted to list coordinates. A click on empty
        ' space below the rows finds no item, and nothing loads.
        Dim ItemClicked As ListViewItem = ReunionsListView.GetItemAt(ListViewItemPosition.X, ListViewItemPosition.Y)

        If Not IsNothing(ItemClicked) Then
            ' Trimming removes an activity row's indent. A row whose description is blank gives an
            ' empty string and is ignored, just like empty space.
            sListItem = Trim("" & ItemClicked.Text)
        End If

        If sListItem <> "" Then

            ' get the ID from the last two columns - ReunionID and ActivityID

            sTempReunionID = ReunionsListView.SelectedItems(0).SubItems(2).Text
            ' The IDs are read from the first selected item. The empty ActivityID cell of a
            ' reunion row becomes 0 through the "0" & prefix.
            iTempReunionID = 0 & sTempReunionID

            sTempActivityID = ReunionsListView.SelectedItems(0).SubItems(3).Text
            iTempActivityID = 0 & sTempActivityID

            ' FillRecord must run first. It sets iReunionID, which FillActivity's query filters
            ' on, and its ClearForm would otherwise wipe an activity already loaded.
            Call FillRecord(iTempReunionID)

            ' open the Activity tab only if there is an Activity ID value showing
            If iTempActivityID > 0 Then
                Call FillActivity(iTempActivityID)
                tabReunions.SelectedTab = TabPage2
            Else
                tabReunions.SelectedTab = TabPage1
            End If

        End If

        Cursor.Current = Cursors.Default

        Exit Sub

moduleError:

        ShowMessage(Me.Name & " - ReunionsListView_Click:  " & Err.Number & " " & Err.Description, True)
    End Sub
    ''' <summary>
    ''' Resets the whole screen to its no-reunion state. It prompts about unsaved edits while a
    ''' reunion is loaded, then blanks every reunion control and baseline field, disables Save and
    ''' Delete, hides the add-new group, clears the activity tab and reloads the list.
    ''' </summary>
    Private Sub ClearForm()
        On Error GoTo moduleError

        Cursor.Current = Cursors.WaitCursor
        ' VerifyChanges must run before the controls are blanked, because it compares their text
        ' with the baseline fields. With iReunionID at 0 nothing is loaded, so the prompt is
        ' skipped.
        If iReunionID <> 0 Then
            Call VerifyChanges()
        End If

        lblReunionID.Text = ""

        txtDescription.Text = ""
        ' A single-space custom format makes the picker look empty. It still holds a value, but
        ' its Text is a space, which the IsDate checks treat as no date, until ValueChanged
        ' switches it back to Short.
        dteReunionDate.CustomFormat = " "
        dteReunionDate.Format = DateTimePickerFormat.Custom
        txtStartTime.Text = ""
        txtReunionLocation.Text = ""
        txtFacilityAddress.Text = ""
        txtFacilityCity.Text = ""
        txtFacilityState.Text = ""
        txtFacilityZip.Text = ""
        txtFacilityCountry.Text = ""
        txtContactPhone.Text = ""
        txtLocationContact.Text = ""
        txtContactEmail.Text = ""
        txtFacilityCapacity.Text = ""
        txtNotes.Text = ""
        txtCharge.Text = ""

        sNotes = ""

        iReunionID = 0
        sDescription = ""
        sReunionDate = ""
        sStartTime = ""
        sFacility = ""
        sFacilityAddress = ""
        sFacilityCity = ""
        sFacilityState = ""
        sFacilityZip = ""
        sFacilityCountry = ""
        sFacilityPhone = ""
        sFacilityContact = ""
        sContactEmail = ""
        iFacilityCapacity = 0
        dChargePerAttendee = 0

        ' Save and Delete stay disabled until FillRecord loads a reunion.
        cmdSave.Enabled = False
        cmdDelete.Enabled = False

        bRecordSaved = False

        ' clear the Add New Description, if need be
        txtAddDescription.Text = ""

        grpAddNew.Visible = False

        tabReunions.SelectedTab = TabPage1

        ' The activity tab is cleared only after the prompt above, because a SaveChanges run from
        ' VerifyChanges still needs iActivityID and the activity controls.
        Call ClearActivity()

        ' refresh the listview
        Call LoadListView()

        Cursor.Current = Cursors.Default

        Exit Sub
moduleError:
        ShowMessage(Me.Name & " - ClearForm:  " & Err.Number & " " & Err.Description, True)
    End Sub

    Private Sub dteActivityDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteActivityDate.ValueChanged
        ' Picking a date replaces the blank custom format set by ClearActivity with the short
        ' format, so the choice becomes visible and IsDate accepts the text.
        dteActivityDate.Format = DateTimePickerFormat.Short
    End Sub

    Private Sub dteReunionDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteReunionDate.ValueChanged
        ' Same switch for the reunion date picker, whose blank format ClearForm sets.
        dteReunionDate.Format = DateTimePickerFormat.Short
    End Sub

    ''' <summary>
    ''' Zeroing iActivityID here tells SaveChanges, VerifyChanges and the activity buttons that no
    ''' activity is loaded. iReunionID and the reunion controls are left untouched.
    ''' </summary>
    Private Sub ClearActivity()
        On Error GoTo moduleError

        ' routine to clear out just on the Activity section of the Activity form

        txtActivityDescription.Text = ""
        lblActivityID.Text = ""
        txtActivityCapacity.Text = ""
        txtActivityLocation.Text = ""
        txtActivityContact.Text = ""
        txtActivityCharge.Text = ""
        txtActivityEmail.Text = ""
        ' Same blank-picker setting as the reunion date in ClearForm.
        dteActivityDate.CustomFormat = " "
        dteActivityDate.Format = DateTimePickerFormat.Custom
        txtActivityPhone.Text = ""
        txtActivityStart.Text = ""
        txtActivityAddress.Text = ""
        txtActivityCity.Text = ""
        txtActivityState.Text = ""
        txtActivityZip.Text = ""
        txtActivityCountry.Text = ""

        ' clear out all variables
        sActivityDescription = ""
        iActivityID = 0
        iActivityCapacity = 0
        sActivityLocation = ""
        sActivityContact = ""
        dActivityCharge = 0
        sActivityEmail = ""
        sActivityDate = ""
        sActivityPhone = ""
        sActivityStart = ""
        sActivityAddress = ""
        sActivityCity = ""
        sActivityState = ""
        sActivityZip = ""
        sActivityCountry = ""

        ' Reset so that the next activity save result starts from False.
        bActivityRecordSaved = False

        Cursor.Current = Cursors.Default

        Exit Sub
moduleError:
        ShowMessage(Me.Name & " - ClearActivity:  " & Err.Number & " " & Err.Description, True)
    End Sub
    ''' <summary>
    ''' Loads one reunion by id into both the controls and the baseline fields. ClearForm runs
    ''' first, with its unsaved-change prompt, and zeroes iReunionID, so the id is assigned only
    ''' after that reset.
    ''' </summary>
    Private Sub FillRecord(ByVal iTempID As Integer)

        Cursor.Current = Cursors.WaitCursor

        ' clear form first
        Call ClearForm()

        ' Set after ClearForm, so errors inside ClearForm are reported by ClearForm's own handler.
        On Error GoTo moduleError

        iReunionID = iTempID

        sQueryString = "SELECT ReunionID, Description, ReunionDate, StartTime, Facility, FacilityAddress, FacilityCity, "
        sQueryString = sQueryString + "FacilityState, FacilityZip, FacilityCountry, FacilityPhone, FacilityContact, ContactEmail, "
        sQueryString = sQueryString + "FacilityCapacity, Notes, ChargePerAttendee "
        sQueryString = sQueryString + "FROM Reunions "
        sQueryString = sQueryString + "WHERE ReunionID = " & iReunionID

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Dim sdrReunion As SqlClient.SqlDataReader = cmdToExecute.ExecuteReader()

        Using sdrReunion

            If sdrReunion.HasRows Then

                ' Each row read overwrites the fields, so if several rows matched, the last one
                ' read would remain.
                While sdrReunion.Read()

                    sDescription = Trim("" & sdrReunion("Description"))

                    ' The raw text is replaced just below: a valid date becomes month/day/year,
                    ' and anything else becomes empty.
                    sReunionDate = Trim("" & sdrReunion("ReunionDate"))
                    If IsDate(sdrReunion("ReunionDate")) = True Then
                        iMonthDatePart = DatePart("m", sdrReunion("ReunionDate"))
                        iDayDatePart = DatePart("d", sdrReunion("ReunionDate"))
                        iYearDatePart = DatePart("yyyy", sdrReunion("ReunionDate"))
                        sReunionDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                        ' Format is switched to Short before Text is set, so the picker shows the
                        ' loaded date instead of the blank custom format. A null date leaves the
                        ' picker blank.
                        dteReunionDate.Format = DateTimePickerFormat.Short
                        dteReunionDate.Text = sReunionDate
                    Else
                        sReunionDate = ""
                    End If

                    ' Numeric columns use the "0" & prefix, so a null becomes 0.
                    dChargePerAttendee = 0 & sdrReunion("ChargePerAttendee")

                    sStartTime = Trim("" & sdrReunion("StartTime"))
                    sFacility = Trim("" & sdrReunion("Facility"))
                    sFacilityAddress = Trim("" & sdrReunion("FacilityAddress"))
                    sFacilityCity = Trim("" & sdrReunion("FacilityCity"))
                    sFacilityState = Trim("" & sdrReunion("FacilityState"))
                    sFacilityZip = Trim("" & sdrReunion("FacilityZip"))
                    sFacilityCountry = Trim("" & sdrReunion("FacilityCountry"))
                    sFacilityPhone = Trim("" & sdrReunion("FacilityPhone"))
                    sFacilityContact = Trim("" & sdrReunion("FacilityContact"))
                    sContactEmail = Trim("" & sdrReunion("ContactEmail"))
                    iFacilityCapacity = 0 & sdrReunion("FacilityCapacity")

                    sNotes = Trim("" & sdrReunion("Notes"))

                    ' populate the fields
                    lblReunionID.Text = iReunionID
                    txtDescription.Text = sDescription
                    txtStartTime.Text = sStartTime
                    txtReunionLocation.Text = sFacility
                    txtFacilityAddress.Text = sFacilityAddress
                    txtFacilityCity.Text = sFacilityCity
                    txtFacilityState.Text = sFacilityState
                    txtFacilityZip.Text = sFacilityZip
                    txtFacilityCountry.Text = sFacilityCountry
                    txtContactPhone.Text = sFacilityPhone
                    txtLocationContact.Text = sFacilityContact
                    txtContactEmail.Text = sContactEmail
                    ' Numbers are shown through implicit conversion, so a stored charge of 12.50
                    ' appears as 12.5, which still compares equal on save.
                    txtFacilityCapacity.Text = iFacilityCapacity
                    txtCharge.Text = dChargePerAttendee
                    txtNotes.Text = sNotes

                    ' loop until no more records

                End While

            End If
        End Using

        ' The buttons are enabled even when no row matched. iReunionID then still holds the
        ' requested id and the fields are blank.
        cmdSave.Enabled = True
        cmdDelete.Enabled = True

        Cursor.Current = Cursors.Default

        Exit Sub
moduleError:
        ShowMessage(Me.Name & " - FillRecord:  " & Err.Number & " " & Err.Description, True)
    End Sub
    ''' <summary>
    ''' Loads one activity into the activity tab and its baseline fields. The row must match both
    ''' ReunionActivityID and the current iReunionID, so FillRecord must already have loaded the
    ''' reunion.
    ''' </summary>
    Private Sub FillActivity(ByVal ilActivityID As Integer)
        On Error GoTo moduleError

        Cursor.Current = Cursors.WaitCursor

        ' Assigned before the query. Even when no row matches, iActivityID stays above 0 and the
        ' save routines treat the blank tab as the loaded activity.
        iActivityID = ilActivityID

        sQueryString = "SELECT ReunionActivityID, ReunionID, Description, ActivityDate, StartTime, Facility, FacilityAddress, "
        sQueryString = sQueryString + "FacilityCity, FacilityState, FacilityZip, FacilityCountry, FacilityPhone, FacilityContact, "
        sQueryString = sQueryString + "ContactEmail, FacilityCapacity, Notes, ChargePerAttendee "
        sQueryString = sQueryString + "FROM ReunionActivities "
        sQueryString = sQueryString + "WHERE (ReunionActivityID = " & iActivityID & ") "
        ' With iReunionID at 0 no row matches, and the tab stays blank.
        sQueryString = sQueryString + "AND (ReunionID = " & iReunionID & ") "

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Dim sdrActivity As SqlClient.SqlDataReader = cmdToExecute.ExecuteReader()

        Using sdrActivity

            If sdrActivity.HasRows Then

                While sdrActivity.Read()

                    sActivityDescription = Trim("" & sdrActivity("Description"))

                    ' The raw text is replaced below by the slash-joined date or an empty string.
                    sActivityDate = Trim("" & sdrActivity("ActivityDate"))
                    If IsDate(sdrActivity("ActivityDate")) = True Then
                        iMonthDatePart = DatePart("m", sdrActivity("ActivityDate"))
                        iDayDatePart = DatePart("d", sdrActivity("ActivityDate"))
                        iYearDatePart = DatePart("yyyy", sdrActivity("ActivityDate"))
                        sActivityDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
                        ' As in FillRecord, switching to Short first makes the picker show the
                        ' loaded date.
                        dteActivityDate.Format = DateTimePickerFormat.Short
                        dteActivityDate.Text = sActivityDate
                    Else
                        sActivityDate = ""
                    End If

                    iActivityCapacity = 0 & sdrActivity("FacilityCapacity")
                    sActivityLocation = Trim("" & sdrActivity("Facility"))
                    sActivityContact = Trim("" & sdrActivity("FacilityContact"))
                    dActivityCharge = 0 & sdrActivity("ChargePerAttendee")
                    sActivityEmail = Trim("" & sdrActivity("ContactEmail"))
                    sActivityPhone = Trim("" & sdrActivity("FacilityPhone"))
                    sActivityStart = Trim("" & sdrActivity("StartTime"))
                    sActivityAddress = Trim("" & sdrActivity("FacilityAddress"))
                    sActivityCity = Trim("" & sdrActivity("FacilityCity"))
                    sActivityState = Trim("" & sdrActivity("FacilityState"))
                    sActivityZip = Trim("" & sdrActivity("FacilityZip"))
                    sActivityCountry = Trim("" & sdrActivity("FacilityCountry"))

                    ' populate the fields

                    txtActivityDescription.Text = sActivityDescription
                    lblActivityID.Text = iActivityID
                    txtActivityCapacity.Text = iActivityCapacity
                    txtActivityLocation.Text = sActivityLocation
                    txtActivityContact.Text = sActivityContact
                    txtActivityCharge.Text = dActivityCharge
                    txtActivityEmail.Text = sActivityEmail
                    txtActivityPhone.Text = sActivityPhone
                    txtActivityStart.Text = sActivityStart
                    txtActivityAddress.Text = sActivityAddress
                    txtActivityCity.Text = sActivityCity
                    txtActivityState.Text = sActivityState
                    txtActivityZip.Text = sActivityZip
                    txtActivityCountry.Text = sActivityCountry

                End While

            End If
        End Using

        Cursor.Current = Cursors.Default

        Exit Sub
moduleError:
        ShowMessage(Me.Name & " - FillActivity:  " & Err.Number & " " & Err.Description, True)
    End Sub
    ''' <summary>
    ''' Compares every reunion control with the baseline fields, plus the activity controls when an
    ''' activity is loaded. It uses the same trimming and conversion rules as the save routines and
    ''' offers to save through SaveChanges if anything differs. Only ClearForm calls it, and only
    ''' while a reunion is loaded.
    ''' </summary>
    Private Sub VerifyChanges()
        ' ask user to save changes, if they are leaving without first saving.
        If bRecordSaved = True Then
            ' A save made just before this ClearForm makes the comparison unnecessary.
            Exit Sub
        End If

        Dim sTempDescription As String = ""
        Dim sTempReunionDate As String = ""
        Dim sTempStartTime As String = ""
        Dim sTempFacility As String = ""
        Dim sTempFacilityAddress As String = ""
        Dim sTempFacilityCity As String = ""
        Dim sTempFacilityState As String = ""
        Dim sTempFacilityZip As String = ""
        Dim sTempFacilityCountry As String = ""
        Dim sTempFacilityPhone As String = ""
        Dim sTempFacilityContact As String = ""
        Dim sTempContactEmail As String = ""

        Dim iTempCapacity As Integer = 0
        Dim bTempChangesNeeded As Boolean = False
        Dim sTempNotes As String = ""
        Dim bTempChangesNeededActivity As Boolean = False
        Dim sTempActivityDescription As String = ""
        Dim sTempActivityDate As String = ""
        Dim sTempActivityLocation As String = ""
        Dim sTempActivityContact As String = ""
        Dim sTempActivityEmail As String = ""
        Dim sTempActivityPhone As String = ""
        Dim sTempActivityStart As String = ""
        Dim sTempActivityAddress As String = ""
        Dim sTempActivityCity As String = ""
        Dim sTempActivityState As String = ""
        Dim sTempActivityZip As String = ""
        Dim sTempActivityCountry As String = ""
        Dim iTempActivityCapacity As Integer = 0
        Dim dTempActivityCharge As Double = 0
        Dim dTempCharge As Double = 0

        ' Any conversion failure in the capacity or charge text jumps to moduleError, and then no
        ' prompt appears.
        On Error GoTo moduleError

        Cursor.Current = Cursors.WaitCursor

        ' Update field values from Form Entry
        sTempDescription = Trim("" & txtDescription.Text)

        ' Same blank-picker and month/day/year rules as SaveChanges, so an untouched date compares
        ' equal.
        If IsDate(dteReunionDate.Text) = True Then
            iMonthDatePart = DatePart("m", dteReunionDate.Text)
            iDayDatePart = DatePart("d", dteReunionDate.Text)
            iYearDatePart = DatePart("yyyy", dteReunionDate.Text)
            sTempReunionDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
        Else
            sTempReunionDate = ""
        End If
        ' The charge is read before the other boxes but compared last; the order does not affect
        ' the result.
        dTempCharge = 0 & txtCharge.Text
        sTempStartTime = Trim("" & txtStartTime.Text)
        sTempFacility = Trim("" & txtReunionLocation.Text)
        sTempFacilityAddress = Trim("" & txtFacilityAddress.Text)
        sTempFacilityCity = Trim("" & txtFacilityCity.Text)
        sTempFacilityState = Trim("" & txtFacilityState.Text)
        sTempFacilityZip = Trim("" & txtFacilityZip.Text)
        sTempFacilityCountry = Trim("" & txtFacilityCountry.Text)
        sTempFacilityPhone = Trim("" & txtContactPhone.Text)
        sTempFacilityContact = Trim("" & txtLocationContact.Text)
        sTempContactEmail = Trim("" & txtContactEmail.Text)

        iTempCapacity = 0 & txtFacilityCapacity.Text

        sTempNotes = Trim("" & txtNotes.Text)

        ' The flags are only ever set True, so one differing field is enough to trigger the
        ' prompt.
        If sTempDescription <> sDescription Then
            bTempChangesNeeded = True
        End If

        If sTempReunionDate <> sReunionDate Then
            bTempChangesNeeded = True
        End If

        If sTempStartTime <> sStartTime Then
            bTempChangesNeeded = True
        End If

        If sTempFacility <> sFacility Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityAddress <> sFacilityAddress Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityCity <> sFacilityCity Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityState <> sFacilityState Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityZip <> sFacilityZip Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityCountry <> sFacilityCountry Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityPhone <> sFacilityPhone Then
            bTempChangesNeeded = True
        End If

        If sTempFacilityContact <> sFacilityContact Then
            bTempChangesNeeded = True
        End If

        If sTempContactEmail <> sContactEmail Then
            bTempChangesNeeded = True
        End If

        If iTempCapacity <> iFacilityCapacity Then
            bTempChangesNeeded = True
        End If

        If sTempNotes <> sNotes Then
            bTempChangesNeeded = True
        End If

        If dTempCharge <> dChargePerAttendee Then
            bTempChangesNeeded = True
        End If

        ' The activity tab is checked only when an activity is loaded, just as SaveChanges saves
        ' it only in that case.
        If iActivityID > 0 Then

            sTempActivityDescription = Trim("" & txtActivityDescription.Text)

            If IsDate(dteActivityDate.Text) = True Then
                iMonthDatePart = DatePart("m", dteActivityDate.Text)
                iDayDatePart = DatePart("d", dteActivityDate.Text)
                iYearDatePart = DatePart("yyyy", dteActivityDate.Text)
                sTempActivityDate = iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart
            Else
                sTempActivityDate = ""
            End If

            sTempActivityStart = Trim("" & txtActivityStart.Text)
            sTempActivityLocation = Trim("" & txtActivityLocation.Text)
            sTempActivityAddress = Trim("" & txtActivityAddress.Text)
            sTempActivityCity = Trim("" & txtActivityCity.Text)
            sTempActivityState = Trim("" & txtActivityState.Text)
            sTempActivityZip = Trim("" & txtActivityZip.Text)
            sTempActivityCountry = Trim("" & txtActivityCountry.Text)
            sTempActivityPhone = Trim("" & txtActivityPhone.Text)
            sTempActivityContact = Trim("" & txtActivityContact.Text)
            sTempActivityEmail = Trim("" & txtActivityEmail.Text)
            iTempActivityCapacity = 0 & txtActivityCapacity.Text

            dTempActivityCharge = 0 & txtActivityCharge.Text


            If sTempActivityDescription <> sActivityDescription Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityDate <> sActivityDate Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityStart <> sActivityStart Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityLocation <> sActivityLocation Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityAddress <> sActivityAddress Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityCity <> sActivityCity Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityState <> sActivityState Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityZip <> sActivityZip Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityPhone <> sActivityPhone Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityCountry <> sActivityCountry Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityContact <> sActivityContact Then
                bTempChangesNeededActivity = True
            End If

            If sTempActivityEmail <> sActivityEmail Then
                bTempChangesNeededActivity = True
            End If

            If iTempActivityCapacity <> iActivityCapacity Then
                bTempChangesNeededActivity = True
            End If

            If dTempActivityCharge <> dActivityCharge Then
                bTempChangesNeededActivity = True
            End If

        End If

        ' if any change detected, then ask user if changes are to be saved before proceeding.

        If bTempChangesNeeded = True Or bTempChangesNeededActivity = True Then
            ' The question does not say which tab changed. Yes saves the reunion and, through
            ' SaveChanges, the loaded activity too.
            iResponse = MsgBox("Do you wish to save your changes?", MsgBoxStyle.YesNo, "NorreLio Management System")

            ' Answering No discards the edits, because the calling ClearForm blanks the form next.
            If iResponse = MsgBoxResult.Yes Then
                Call SaveChanges()
            End If

        End If

        Cursor.Current = Cursors.Default

        Exit Sub
moduleError:
        ' On an error nothing is saved, and ClearForm goes on to blank the form.
        ShowMessage(Me.Name & " - VerifyChanges:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Resets the screen, with the usual unsaved-change prompt, and then shows the add-new group.
    ''' ClearForm hides that group, so it must be shown afterwards.
    ''' </summary>
    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click

        Call ClearForm()

        grpAddNew.Visible = True

    End Sub

    ''' <summary>
    ''' Deletes the displayed reunion after confirmation, then resets the form. The id comes from
    ''' the label that FillRecord filled, and a blank description box also cancels the delete.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim iResponse As Integer = 0

        ' Delete the Reunion from all relevant tables

        iReunionID = 0 & lblReunionID.Text
        ' Overwrites the baseline description with the box text, which the confirmation message
        ' then shows.
        sDescription = Trim("" & txtDescription.Text)

        ' A blank label becomes 0 through the "0" & prefix, so nothing is deleted when no reunion
        ' is loaded.
        If iReunionID = 0 Or sDescription = "" Then
            Exit Sub
        End If

        ' check to see if the user really wants to delete this Reunion

        iResponse = MsgBox("Are you sure you want to delete the record for " & sDescription & "?", MsgBoxStyle.YesNo, "NorreLio Management System")

        If iResponse = vbYes Then
            'delete Reunion from database
            sQueryString = "Delete from Reunions "
            sQueryString += "Where ReunionID = " & iReunionID
            ' Each delete is a separate ProcessSQLString call keyed only by ReunionID, covering
            ' the reunion, its activities and both attendee tables.
            Call ProcessSQLString(sQueryString)

            ' delete from the Reunions table
            sQueryString = "Delete from Reunions "
            sQueryString += "Where ReunionID = " & iReunionID
            Call ProcessSQLString(sQueryString)

            ' delete from the ReunionActivities table
            sQueryString = "Delete from ReunionActivities "
            sQueryString += "Where ReunionID = " & iReunionID
            Call ProcessSQLString(sQueryString)

            ' delete from the ReunionAttendees table
            sQueryString = "Delete from ReunionAttendees "
            sQueryString += "Where ReunionID = " & iReunionID
            Call ProcessSQLString(sQueryString)

            ' delete from the ReunionActivityAttendees table
            sQueryString = "Delete from ReunionActivityAttendees "
            sQueryString += "Where ReunionID = " & iReunionID
            Call ProcessSQLString(sQueryString)

            ' reset the form
            Call ClearForm()

        End If

    End Sub

    ''' <summary>
    ''' Inserts an activity for the loaded reunion with a placeholder description, finds the id it
    ''' received, and loads it into the activity tab. cmdActivity_Click calls it only after checking
    ''' that a reunion is loaded.
    ''' </summary>
    Public Sub AddNewActivity()
        On Error GoTo moduleError

        ' Add a new record to the file
        Dim sTempDescription As String = ""
        Dim iTempReunionActivityID As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        ' straight add a record
        sTempDescription = "Enter Description Here"

        ' Only ReunionID and Description are supplied; the other columns take whatever the table
        ' gives them by default.
        sQueryString = "Insert into ReunionActivities (ReunionID, Description) "
        ' The placeholder has no apostrophe, so it is concatenated without escaping.
        sQueryString += "Values (" & iReunionID & ", " & "'" & sTempDescription & "')"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        cmdToExecute.ExecuteNonQuery()

        ' now need to get the ReunionActivityID based on the sTempDescription value that's saved
        sQueryString = "Select ReunionActivityID from ReunionActivities "
        ' The lookup matches the placeholder text across all reunions and takes the highest
        ' ReunionActivityID. It relies on the newest insert having the largest id.
        sQueryString = sQueryString + "Where Description = '" & sTempDescription & "'"
        sQueryString = sQueryString + "Order by ReunionActivityID DESC "

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If

        Dim cmdToExecute1 As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        Dim sdrActivity As SqlClient.SqlDataReader = cmdToExecute1.ExecuteReader()

        Using sdrActivity

            If sdrActivity.HasRows Then

                While sdrActivity.Read()

                    iTempReunionActivityID = 0 & sdrActivity("ReunionActivityID")

                    ' In descending order the first positive id is the largest, so the loop stops
                    ' there.
                    If iTempReunionActivityID > 0 Then
                        Exit While
                    End If

                End While

            End If
        End Using

        ' If no id was found it stays 0 and FillActivity loads nothing. The list is not reloaded
        ' here, so the new activity shows in it only after a later reload.
        Call FillActivity(iTempReunionActivityID)

        Cursor.Current = Cursors.Default

        Exit Sub

moduleError:
        ShowMessage(Me.Name & " - AddNewRecord: " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Creates a reunion from the add-new description box, looks up the id it received, and loads
    ''' it with FillRecord. FillRecord's ClearForm also hides and empties the add-new group.
    ''' </summary>
    Private Sub AddNewRecord()
        ' Add a new record to the file
        On Error GoTo moduleError

        Dim sTempDescription As String = ""
        Dim iTempReunionID As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        ' straight add a record
        sTempDescription = Replace(Trim("" & txtAddDescription.Text), "'", "''")

        ' Checked after trimming, so a box holding only spaces counts as empty.
        If sTempDescription = "" Then
            ShowMessage("Please enter the new Reunion's Description.", False)
            Exit Sub
        End If

        sQueryString = "Insert into Reunions (Description) "
        ' Apostrophes were doubled above, and the same escaped text is used in the lookup below,
        ' so both statements match the stored value.
        sQueryString = sQueryString + "Values ('" & sTempDescription & "')"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        cmdToExecute.ExecuteNonQuery()

        ' now need to get the ReunionID based on the sTempDescription value that's saved
        sQueryString = "Select ReunionID from Reunions "
        sQueryString = sQueryString + "Where Description = '" & sTempDescription & "'"
        ' Takes the highest ReunionID among rows with this description. Two reunions with the same
        ' description resolve to the newer one only if ids increase with each insert.
        sQueryString = sQueryString + "Order by ReunionID DESC "

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmdToExecute1 As SqlClient.SqlCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Dim sdrReunion As SqlClient.SqlDataReader = cmdToExecute1.ExecuteReader()

        Using sdrReunion

            If sdrReunion.HasRows Then

                While sdrReunion.Read()

                    iTempReunionID = 0 & sdrReunion("ReunionID")

                    If iTempReunionID > 0 Then
                        Exit While
                    End If

                End While

            End If
        End Using

        ' A failed lookup passes 0, and FillRecord then shows an empty form with Save and Delete
        ' enabled.
        Call FillRecord(iTempReunionID)

        Cursor.Current = Cursors.Default

        Exit Sub

moduleError:
        ShowMessage(Me.Name & " - AddNewRecord: " & Err.Number & " " & Err.Description, True)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' reset the screen back to a "Find"
        ' includes clearing and hiding the AddNew panel

        Call ClearForm()

    End Sub
    Private Sub cmdCreate_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Call AddNewRecord()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' SaveChanges sets bRecordSaved, so the ClearForm that follows does not ask again. If
        ' SaveChanges stops in its error handler, or its activity save fails, the flag is not set,
        ' and ClearForm may still ask.
        Call SaveChanges()
        ' ClearForm then empties the screen and reloads the list; the saved reunion is not
        ' reloaded into the form.
        Call ClearForm()
    End Sub

    ''' <summary>
    ''' Lets through digits, the decimal point and Backspace; any other typed character is swallowed
    ''' by setting Handled. A second point can still be typed, and text such as 1.2.3 then fails to
    ''' convert in the save routine and goes to its error handler.
    ''' </summary>
    Private Sub txtCharge_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCharge.KeyPress
        Dim okchars As String = "0123456789."

        If e.KeyChar <> Convert.ToChar(Keys.Back) Then

            If okchars.IndexOf(e.KeyChar) = -1 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter for the activity charge box.
    ''' </summary>
    Private Sub txtActivityCharge_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtActivityCharge.KeyPress
        Dim okchars As String = "0123456789."

        If e.KeyChar <> Convert.ToChar(Keys.Back) Then

            If okchars.IndexOf(e.KeyChar) = -1 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digits and Backspace only, since the capacity is converted to an Integer.
    ''' </summary>
    Private Sub txtFacilityCapacity_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFacilityCapacity.KeyPress
        Dim okchars As String = "0123456789"

        If e.KeyChar <> Convert.ToChar(Keys.Back) Then

            If okchars.IndexOf(e.KeyChar) = -1 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same filter for the activity capacity box.
    ''' </summary>
    Private Sub txtActivityCapacity_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtActivityCapacity.KeyPress
        Dim okchars As String = "0123456789"

        If e.KeyChar <> Convert.ToChar(Keys.Back) Then

            If okchars.IndexOf(e.KeyChar) = -1 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the save, ClearActivity resets iActivityID to 0, so later change checks ignore the
    ''' activity tab. The confirmation appears whether or not any activity field changed. A failed
    ''' save has shown its error and leaves the tab with the user's edits.
    ''' </summary>
    Private Sub cmdSaveActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveActivity.Click

        ' Save Changes of the selected activity

        Call SaveActivityChanges()
        If bActivityRecordSaved = False Then Exit Sub

        ' clear the activity form
        Call ClearActivity()

        ' open the first page
        tabReunions.SelectedTab = TabPage1
        ShowMessage("Your Activity changes have been saved.", False)

    End Sub

    Private Sub cmdActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivity.Click
        ' This button adds a new activity to an existing reunion.
        ' You have to pull up the details of the reunion first

        If iReunionID = 0 Then
            ' iReunionID stays 0 until FillRecord runs, so no placeholder activity is inserted
            ' without a reunion.
            ShowMessage("Please select a reunion first.", False)
            Exit Sub
        End If

        ' if there is an Activity record currently being displayed, save any changes first

        If iActivityID > 0 Then
            ' The loaded activity is saved without asking before the new one is added. If the save
            ' fails, its edits stay on the tab and no activity is added.
            Call SaveActivityChanges()
            If bActivityRecordSaved = False Then Exit Sub
            ' Clearing before the add resets the baseline fields, so FillActivity starts from
            ' blank values for the new row.
            Call ClearActivity()
        End If

        ' then add the new activity

        Call AddNewActivity()


    End Sub

    ''' <summary>
    ''' Deletes the loaded activity at once, without the confirmation that cmdDelete_Click asks for.
    ''' With no activity loaded, the click does nothing.
    ''' </summary>
    Private Sub cmdDeleteActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteActivity.Click

        If iActivityID > 0 Then
            Call DeleteActivity()
            Call ClearActivity()
        End If

    End Sub
    ''' <summary>
    ''' Removes the loaded activity row and its attendee rows, both limited to the current reunion,
    ''' then resets the tab, reloads the list and returns to the reunion tab. Both ids must still be
    ''' set, so ClearActivity, which zeroes iActivityID, runs only after the two statements.
    ''' </summary>
    Private Sub DeleteActivity()

        ' delete from the ReunionActivities table
        sQueryString = "Delete from ReunionActivities "
        sQueryString = sQueryString + "WHERE (ReunionActivityID = " & iActivityID & ") "
        ' Only for the current Reunion ID
        sQueryString = sQueryString + "AND (ReunionID = " & iReunionID & ") "
        Call ProcessSQLString(sQueryString)

        ' delete from the ReunionActivityAttendees table
        sQueryString = "Delete from ReunionActivityAttendees "
        sQueryString = sQueryString + "WHERE (ReunionActivityID = " & iActivityID & ") "
        ' Only for the current Reunion ID
        sQueryString = sQueryString + "AND (ReunionID = " & iReunionID & ") "
        Call ProcessSQLString(sQueryString)

        ' reset the form
        Call ClearActivity()

        ' refresh the listview
        Call LoadListView()

        tabReunions.SelectedTab = TabPage1

    End Sub
End Class
