''' <summary>
''' Runs an email campaign to classmates stored in a SQL Server Seniors table, sending a composed
''' letter to one contact at a time or to a run of them. GatherData runs the filter chosen by the
''' radio buttons and shows the first match. It keeps every matched ID in cClassmates, keyed by its
''' 1-based position, while lblRecordCount holds the position now on screen; MoveNext and
''' cmdSendAll_Click step through the map by reading that label and advancing it. SendTheEmail
''' builds the body from the labels that FillRecord fills, so a record must be on screen before any
''' send. Every query shares the global connection gconDatabaseCNX and the global sQueryString, and
''' opens the connection only when it is closed.
''' </summary>
Public Class frmEmail
    ''' <summary>
    ''' Maps each result position, as a string ("1", "2", ...), to that row's IDNumber as a string,
    ''' in the order of the search's ORDER BY; GatherData refills it for each search and MoveNext
    ''' reads it.
    ''' </summary>
    Dim cClassmates As New Generic.Dictionary(Of String, String)
    ''' <summary>
    ''' Position of the last row read by the most recent search that returned rows; MoveNext and
    ''' cmdSendAll_Click use it as the upper bound when stepping.
    ''' </summary>
    Dim iTotalRecords As Integer = 0
    ''' <summary>
    ''' True only while the form loads, so ClearForm blanks the attachment label then but keeps a
    ''' chosen attachment on every later clear.
    ''' </summary>
    Dim bFormLoad As Boolean = False
    ''' <summary>
    ''' Chooses whether the list view shows and sorts by current names or by names in school;
    ''' cmdShowCurrent_Click flips it.
    ''' </summary>
    Dim bShowCurrentNames As Boolean = False
  Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Text = gsFormHeader & ":  Email Campaign Manager"
        ' Set before ClearForm so the attachment label is cleared only on this first call.
        bFormLoad = True
        Call ClearForm()
        ' For one fixed combination of user, computer and database names, the subject, paragraphs
        ' and closing are prefilled; otherwise only the closing is set, to the user's name.
        If gsUserName = "Pat Sample" And gsComputerName = "SAMPLEPC" And _
        gsDatabaseName = "Reunions" Then
            Call StandardVerbiage()
        Else
            Me.txtClosing.Text = gsUserName
        End If
        Call LoadListView()
        Me.Top = 0
        Me.Left = 0
        ' The reunion combo is filled after the list view and left disabled until the
        ' reunion-attendee filter is chosen.
        Call FillComboBox()
        bFormLoad = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Blanks the contact labels and disables Next, Send and Send All, so no send can use a stale
    ''' record until FillRecord fills the form again. Because lblRecordCount is emptied, any later
    ''' CInt(0 &amp; lblRecordCount.Text) reads it as position 0.
    ''' </summary>
    Private Sub ClearForm()
        On Error GoTo ErrorHandler
        If bFormLoad Then
            Me.lblAttachment.Text = ""
        End If
        Me.lblRecordCount.Text = ""
        Me.lblIDNumber.Text = ""
        Me.lblEmail.Text = ""
        Me.lblEmailAddressee.Text = ""
        Me.lblSalutation.Text = ""
        Me.lblCity.Text = ""
        Me.lblEmail.Text = ""
        Me.lblZip.Text = ""
        Me.lblPhoneNumber.Text = ""
        Me.lblState.Text = ""
        Me.lblStreetAddress.Text = ""
        Me.lblCountry.Text = ""
        Me.lblCurrentLastName.Text = ""
        Me.cmdNext.Enabled = False
        Me.cmdSend.Enabled = False
        Me.cmdSendAll.Enabled = False
        Me.lblRecordCount.Visible = False
        Me.lblIDNumber.Visible = False
        Me.lblSuccessfulCount.Text = ""
        Me.Refresh()
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ' Errors are reported through ShowMessage and are not raised to the caller, so callers
        ' carry on after a failure here.
        Call ShowMessage(Me.Name & " - ClearForm: " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' The name filter box can be used only while the name-match filter is chosen. Leaving that
    ''' filter empties the box, so an old pattern does not stay behind.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If Me.RadioButton5.Checked = True Then
            Me.txtNameLike.Enabled = True
        Else
            Me.txtNameLike.Text = ""
            Me.txtNameLike.Enabled = False
        End If
    End Sub

    Private Sub cmdMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMerge.Click
        Call GatherData()
    End Sub
    ''' <summary>
    ''' Runs the search chosen by the radio buttons, shows the first match and records every match's
    ''' ID by position for later stepping. The five Seniors filters share one column list. The
    ''' reunion filter swaps in a join on ReunionAttendees and an extra NumberAttending column,
    ''' which iTotalFields = 18 marks. Example: rows with IDs 12, 7 and 30 leave cClassmates as
    ''' {"1":"12","2":"7","3":"30"}, iTotalRecords at 3 and record 1 on screen.
    ''' </summary>
    Private Sub GatherData()
        Cursor.Current = Cursors.WaitCursor
        Dim sNameLike As String
        Dim bDeceased, bDoNotContact, bAddressVerified As Boolean
        Dim bEmailVerified, bPhoneVerified, bReunionCommittee As Boolean
        Dim iIDNumber, i, iTotalNumberAttending, iTotalFields As Integer
        Dim sStreetAddress, sCity, sState, sZip, sCountry As String
        Dim sEmailAddress, sLastName, sFirstName As String
        Dim sPhoneNumber, sCurrentLastName, sCurrentName As String
        Dim sSelection As String
        Dim iListLength, iReunionID As Integer
        Dim cmdSelect As SqlClient.SqlCommand
        sNameLike = ""
        sLastName = ""
        sFirstName = ""
        sCurrentLastName = ""
        sCurrentName = ""
        sStreetAddress = ""
        sCity = ""
        sState = ""
        sZip = ""
        sCountry = ""
        sEmailAddress = ""
        sPhoneNumber = ""
        iIDNumber = 0
        bDeceased = False
        bDoNotContact = False
        bReunionCommittee = False
        bAddressVerified = False
        bEmailVerified = False
        bPhoneVerified = False
        iTotalNumberAttending = 0
        iTotalFields = 0
        i = 0
        sSelection = ""
        iReunionID = 0
        iListLength = 0
        On Error GoTo ErrorHandler
        ' Clearing the form and the map first means a search with no rows leaves nothing shown and
        ' the send buttons disabled.
        Call ClearForm()
        Call cClassmates.Clear()
        ' Only the name-match filter uses this value. It is passed as @NameLike and wrapped in %
        ' on the server side, so it matches anywhere in CurrentName.
        sNameLike = Trim("" & Me.txtNameLike.Text)
        i = 0
        sQueryString = "SELECT IDNumber, Deceased, DoNotContact, ReunionCommittee, LastName, "
        sQueryString = sQueryString & "FirstName, CurrentLastName, CurrentName, AddressLine1, "
        sQueryString = sQueryString & "City, State, Zip, AddressVerified, EmailAddress, "
        sQueryString = sQueryString & "EmailVerified, PhoneNumber, PhoneVerified, Country "
        iTotalFields = 17
        ' The first four filters each require Deceased=0, DoNotContact=0, a CurrentName without
        ' the word Deceased and an email address containing @; the second to fourth filters each
        ' add one condition.
        If Me.RadioButton1.Checked Then
            sQueryString = sQueryString & "FROM Seniors "
            sQueryString = sQueryString & "WHERE ((Deceased=0) AND (DoNotContact=0) "
            sQueryString = sQueryString & "AND (CurrentName Not Like '%Deceased%') AND (EmailAddress Like '%@%')) "
        End If
        If Me.RadioButton2.Checked Then
            sQueryString = sQueryString & "FROM Seniors "
            sQueryString = sQueryString & "WHERE ((Deceased=0) AND (DoNotContact=0) "
            sQueryString = sQueryString & "AND (CurrentName Not Like '%Deceased%') AND (EmailAddress Like '%@%') "
            sQueryString = sQueryString & "AND (ReunionCommittee=1)) "
        End If
        If Me.RadioButton3.Checked Then
            sQueryString = sQueryString & "FROM Seniors "
            sQueryString = sQueryString & "WHERE ((Deceased=0) AND (DoNotContact=0) "
            sQueryString = sQueryString & "AND (CurrentName Not Like '%Deceased%') AND (EmailAddress Like '%@%') "
            sQueryString = sQueryString & "AND (EmailVerified=1)) "
        End If
        If Me.RadioButton4.Checked Then
            sQueryString = sQueryString & "FROM Seniors "
            sQueryString = sQueryString & "WHERE ((Deceased=0) AND (DoNotContact=0) "
            sQueryString = sQueryString & "AND (CurrentName Not Like '%Deceased%') AND (EmailAddress Like '%@%') "
            sQueryString = sQueryString & "AND ((EmailVerified=0) or (EmailVerified is null))) "
        End If
        If Me.RadioButton5.Checked Then
            sQueryString = sQueryString & "FROM Seniors "
            sQueryString = sQueryString & "WHERE ((Deceased=0) AND (DoNotContact=0) "
            sQueryString = sQueryString & "AND (EmailAddress Like '%@%') "
            sQueryString = sQueryString & "AND (CurrentName Like '%' + @NameLike + '%')) "
        End If
        If Me.RadioButton6.Checked Then
            ' The reunion ID is taken as the last five characters of the combo text, which is the
            ' zero-padded ID that FillComboBox appends; a text ending in "00042" gives iReunionID
            ' 42. With the blank first item chosen, Len is 0 and Mid gets a start of -4, which
            ' raises an error that ends in the error handler.
            sSelection = Trim("" & Me.cmbReunions.Text)
            iListLength = Len(sSelection)
            sSelection = Mid(sSelection, iListLength - 4, 5)
            iReunionID = CInt(0 & sSelection)
            sQueryString = "SELECT Seniors.IDNumber, ReunionAttendees.NumberAttending, Seniors.Deceased, Seniors.DoNotContact, Seniors.ReunionCommittee, "
            sQueryString = sQueryString & "Seniors.LastName, Seniors.FirstName, Seniors.CurrentLastName, Seniors.CurrentName, Seniors.AddressLine1, Seniors.City, "
            sQueryString = sQueryString & "Seniors.State, Seniors.Zip, Seniors.AddressVerified, Seniors.EmailAddress, Seniors.EmailVerified, Seniors.PhoneNumber, "
            sQueryString = sQueryString & "Seniors.PhoneVerified, Seniors.Country "
            sQueryString = sQueryString & "FROM Seniors INNER JOIN ReunionAttendees ON Seniors.IDNumber = ReunionAttendees.IDNumber "
            sQueryString = sQueryString & "WHERE (((ReunionAttendees.NumberAttending)>0) AND (ReunionAttendees.ReunionID = " & iReunionID & ") AND ((Seniors.[Deceased])=0) "
            sQueryString = sQueryString & "AND ((Seniors.[DoNotContact])=0) AND ((Seniors.[CurrentName]) Not Like '%Deceased%') "
            sQueryString = sQueryString & "AND ((Seniors.[EmailAddress]) Like '%@%')) "
            iTotalFields = 18
        End If
        ' Appended to whichever query was built, so positions in cClassmates follow last name,
        ' then first name.
        sQueryString = sQueryString & "ORDER BY LastName, FirstName"
        On Error GoTo ErrorHandler
        ' The shared connection is opened only when it is closed and is not closed here, so it
        ' stays open for the form's other queries.
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        cmdSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        ' Only the name-match query text contains @NameLike, so the parameter is added for that
        ' filter alone.
        If Me.RadioButton5.Checked Then cmdSelect.Parameters.AddWithValue("@NameLike", sNameLike)
        Using srSeniorsInfo As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
            ' Each row advances i, so positions run from 1 to the row count in query order.
            If srSeniorsInfo.HasRows Then
                Do While srSeniorsInfo.Read
                    i = i + 1
                    iIDNumber = CInt(0 & srSeniorsInfo("IDNumber"))
                    sLastName = Trim("" & srSeniorsInfo("LastName"))
                    sFirstName = Trim("" & srSeniorsInfo("FirstName"))
                    sCurrentLastName = Trim("" & srSeniorsInfo("CurrentLastName"))
                    sCurrentName = Trim("" & srSeniorsInfo("CurrentName"))
                    sStreetAddress = Trim("" & srSeniorsInfo("AddressLine1"))
                    sCity = Trim("" & srSeniorsInfo("City"))
                    sState = Trim("" & srSeniorsInfo("State"))
                    sZip = Trim("" & srSeniorsInfo("Zip"))
                    sCountry = Trim("" & srSeniorsInfo("Country"))
                    sEmailAddress = Trim("" & srSeniorsInfo("EmailAddress"))
                    sPhoneNumber = Trim("" & srSeniorsInfo("PhoneNumber"))
                    bDeceased = srSeniorsInfo("Deceased")
                    bDoNotContact = srSeniorsInfo("DoNotContact")
                    bReunionCommittee = srSeniorsInfo("ReunionCommittee")
                    bAddressVerified = srSeniorsInfo("AddressVerified")
                    ' A NULL EmailVerified, which the unverified filter gathers, reads as False.
                    bEmailVerified = Not IsDBNull(srSeniorsInfo("EmailVerified")) AndAlso srSeniorsInfo("EmailVerified")
                    bPhoneVerified = srSeniorsInfo("PhoneVerified")
                    ' NumberAttending exists only in the reunion query, so it is read only when
                    ' iTotalFields is 18.
                    If iTotalFields = 18 Then iTotalNumberAttending = CInt(0 & srSeniorsInfo("NumberAttending"))
                    ' Only the first row is displayed; the rest are reached through MoveNext using
                    ' the map built below.
                    If i = 1 Then Call FillRecord(i, iIDNumber, sEmailAddress, sFirstName, sCurrentLastName, sCity, sZip, sCountry, sPhoneNumber, sState, sStreetAddress)
                    ' Keyed by position; i cannot repeat within one search because the map was
                    ' cleared above, so Add does not meet a duplicate key.
                    Call cClassmates.Add(CStr(i), CStr(iIDNumber))
                    ' Updated for each row, so after the loop it equals the number of rows read.
                    iTotalRecords = i
                Loop
            End If
        End Using
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - cmdMerge:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Fills the subject, the three paragraphs and the closing with fixed reunion-committee
    ''' wording. The user can still edit the boxes, because SendTheEmail reads them only at send
    ''' time.
    ''' </summary>
    Private Sub StandardVerbiage()
        Dim sSubject As String = ""
        Dim sParagraph1, sParagraph2, sParagraph3, sClosing As String
        sParagraph1 = ""
        sParagraph2 = ""
        sParagraph3 = ""
        sClosing = ""
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo ErrorHandler
        sSubject = "Inquiry from Lakeview High Class of 72 Reunion Committee"
        Me.txtSubject.Text = sSubject
        sParagraph1 = "We realized at the reunion check-in that we do not have accurate contact information for most of our "
        sParagraph1 = sParagraph1 & "classmates.  Please check the information we have for you below, and reply to this email "
        sParagraph1 = sParagraph1 & "with the corrections so that we can correct our database and we can keep you advised "
        sParagraph1 = sParagraph1 & "of upcoming class activities.  There has been a lot of talk about having informal gatherings "
        sParagraph1 = sParagraph1 & "before our next reunion in 2017.  We'll keep you posted as plans are made."
        Me.txtParagraph1.Text = sParagraph1
        sParagraph2 = "As we have no valid contact information for the majority of our classmates, please look through your "
        sParagraph2 = sParagraph2 & "contacts, and email any Lakeview High Class of 72 contact info you have to us.  We would appreciate the "
        sParagraph2 = sParagraph2 & "chance to expand our notifications to a greater percentage of our classmates when we have "
        sParagraph2 = sParagraph2 & "events planned.  Thanks for your help with this effort."
        Me.txtParagraph2.Text = sParagraph2
        sParagraph3 = "Contact information supplied to the Reunion Committee will not be distributed (or sold) in any way.  It "
        sParagraph3 = sParagraph3 & "will be treated as strictly confidential and will not be supplied to anyone outside of the "
        sParagraph3 = sParagraph3 & "Reunion Committee under any circumstances.  We know that you value your privacy, and so do we.  "
        sParagraph3 = sParagraph3 & "Should you not desire to be contacted at any time in the future by the Reunion Committee, "
        sParagraph3 = sParagraph3 & "please email us and we will do our best to honor your wishes."
        Me.txtParagraph3.Text = sParagraph3
        sClosing = "Pat Sample" & vbNewLine
        sClosing = sClosing & "For the Lakeview High Class of 1972 Reunion Committee."
        Me.txtClosing.Text = sClosing
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - StandardVerbiage:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Shows one search result. lblRecordCount gets the 1-based position that MoveNext and
    ''' cmdSendAll_Click read back, and the other labels get the fields SendTheEmail puts into the
    ''' message. lblEmailAddressee, the recipient, and lblEmail, shown in the contact block, both
    ''' take the same address. Enabling Next, Send and Send All here undoes ClearForm.
    ''' </summary>
    Private Sub FillRecord(ByVal iRecordCount As Integer, ByVal iIDNumber As Integer, _
    ByVal sEmailAddress As String, ByVal sFirstName As String, ByVal sCurrentLastName As String, _
    ByVal sCity As String, ByVal sZip As String, ByVal sCountry As String, _
        ByVal sPhoneNumber As String, ByVal sState As String, ByVal sAddressLine1 As String)
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        Me.lblRecordCount.Text = iRecordCount
        Me.lblIDNumber.Text = iIDNumber
        Me.lblEmailAddressee.Text = sEmailAddress
        ' A first name of Ann gives the salutation "Dear Ann,", which SendTheEmail places at the
        ' top of the body.
        Me.lblSalutation.Text = "Dear " & sFirstName & ","
        Me.lblCity.Text = sCity
        Me.lblEmail.Text = sEmailAddress
        Me.lblZip.Text = sZip
        Me.lblCountry.Text = sCountry
        Me.lblPhoneNumber.Text = sPhoneNumber
        Me.lblState.Text = sState
        Me.lblStreetAddress.Text = sAddressLine1
        Me.lblCountry.Text = sCountry
        Me.lblCurrentLastName.Text = sCurrentLastName
        Me.cmdNext.Enabled = True
        Me.cmdSend.Enabled = True
        Me.cmdSendAll.Enabled = True
        Me.Refresh()
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - FillRecord:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Sending is allowed only when the global iMenuOptions is 15 or 30; otherwise the user is told
    ''' to enter a product key. bEmailSent is cleared before the send and checked after it, so the
    ''' confirmation appears only when SendTheEmail returns with the flag set.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        If iMenuOptions = 15 Or iMenuOptions = 30 Then
            bEmailSent = False
            Call SendTheEmail()
            If bEmailSent Then
                Call ShowMessage("Your email has been sent.", False)
                bEmailSent = False
            End If
        Else
            Call ShowMessage("Input your Product Key (Under the 'About' Menu Item on the top header) to enable system email.", False)
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Call MoveNext()
    End Sub

    ''' <summary>
    ''' Sends to the record on screen and to each later one up to iTotalRecords, calling MoveNext
    ''' after each send so that the labels hold the next contact. Example: with record 2 of 5 shown,
    ''' i runs from 2 to 5 and four sends are tried. The last MoveNext finds position 6 past the
    ''' end, shows the end-of-records message and disables Next. Only sends that leave bEmailSent
    ''' True are counted.
    ''' </summary>
    Private Sub cmdSendAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendAll.Click
        Dim i, iCurrentRecord, iSent As Integer
        i = 0
        iCurrentRecord = 0
        iSent = 0
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo ErrorHandler
        If iMenuOptions = 15 Or iMenuOptions = 30 Then
            ' The loop counter sets only the number of passes; which contact is sent comes from
            ' the labels that MoveNext refills.
            iCurrentRecord = CInt(0 & Me.lblRecordCount.Text)
            For i = iCurrentRecord To iTotalRecords
                bEmailSent = False
                Call SendTheEmail()
                If bEmailSent Then
                    iSent = iSent + 1
                    Me.lblSuccessfulCount.Text = iSent & " Emails Successfully Sent"
                    Me.lblSuccessfulCount.Refresh()
                End If
                ' Cleared again so that a flag set in this pass cannot carry into the next one.
                bEmailSent = False
                Call MoveNext()
            Next
            Cursor.Current = Cursors.Default
            ' The running label is cleared, and the final total is shown once in a message.
            Me.lblSuccessfulCount.Text = ""
            Call ShowMessage(iSent & " Emails Successfully Sent", False)
        Else
            Call ShowMessage("Input your Product Key (Under the 'About' Menu Item on the top header) to enable system email.", False)
        End If
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - cmdSendAll:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Reads lblRecordCount, adds 1, looks that position up in cClassmates and reloads the contact
    ''' from Seniors by ID. Example: a label of "2" gives i = 3, cClassmates("3") supplies the ID,
    ''' and FillRecord sets the label to 3. An empty label gives CInt("0") + 1 = 1.
    ''' </summary>
    Private Sub MoveNext()
        Dim i, iIDNumber As Integer
        i = 0
        iIDNumber = 0
        Dim sEmailAddress, sLastName, sFirstName, sCurrentLastName As String
        Dim sStreetAddress, sCity, sState, sZip, sCountry As String
        Dim sCurrentName As String = ""
        Dim sPhoneNumber As String = ""
        sStreetAddress = ""
        sCity = ""
        sEmailAddress = ""
        sFirstName = ""
        sLastName = ""
        sState = ""
        sZip = ""
        sCountry = ""
        Dim cmdSelect As SqlClient.SqlCommand
        sCurrentName = ""
        sCurrentLastName = ""
        sPhoneNumber = ""
        i = CInt(0 & Me.lblRecordCount.Text) + 1
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        ' Past the end, the form is left as it is and only Next is disabled, so the last contact
        ' can still be sent on its own.
        If i > iTotalRecords Then
            Cursor.Current = Cursors.Default
            Call ShowMessage("You have reached the end of records for this search.", False)
            Me.cmdNext.Enabled = False
            Exit Sub
        End If
        ' Cleared only after the bound check, so reaching the end does not blank the current
        ' record.
        Call ClearForm()
        ' A position that is not in the map throws KeyNotFoundException, which the On Error
        ' handler reports.
        iIDNumber = CInt(cClassmates(CStr(i)))
        sQueryString = "SELECT IDNumber, Deceased, DoNotContact, ReunionCommittee, LastName, "
        sQueryString = sQueryString & "FirstName, CurrentLastName, CurrentName, AddressLine1, "
        sQueryString = sQueryString & "City, State, Zip, Country, AddressVerified, EmailAddress, "
        sQueryString = sQueryString & "EmailVerified, PhoneNumber, PhoneVerified "
        sQueryString = sQueryString & "From Seniors "
        ' The ID comes from the map converted to an Integer, so the query text holds a plain
        ' number.
        sQueryString = sQueryString & "Where IDNumber = " & iIDNumber
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        cmdSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using srContactInfo As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
            If srContactInfo.HasRows Then
                Do While srContactInfo.Read
                    iIDNumber = CInt(0 & srContactInfo("IDNumber"))
                    sLastName = Trim("" & srContactInfo("LastName"))
                    sFirstName = Trim("" & srContactInfo("FirstName"))
                    sCurrentLastName = Trim("" & srContactInfo("CurrentLastName"))
                    sCurrentName = Trim("" & srContactInfo("CurrentName"))
                    sStreetAddress = Trim("" & srContactInfo("AddressLine1"))
                    sCity = Trim("" & srContactInfo("City"))
                    sState = Trim("" & srContactInfo("State"))
                    sZip = Trim("" & srContactInfo("Zip"))
                    sCountry = Trim("" & srContactInfo("Country"))
                    sEmailAddress = Trim("" & srContactInfo("EmailAddress"))
                    sPhoneNumber = Trim("" & srContactInfo("PhoneNumber"))
                    ' Passes the search position i, not a row counter, so the label keeps the
                    ' position for the next step.
                    Call FillRecord(i, iIDNumber, sEmailAddress, sFirstName, sCurrentLastName, sCity, sZip, sCountry, sPhoneNumber, sState, sStreetAddress)
                Loop
            End If
        End Using
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - MoveNext:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Builds a plain-text message from the form and hands it to one of two senders, chosen by the
    ''' global bSMTPEmail. The body is the salutation, then paragraph 1, paragraph 2, the contact
    ''' block and paragraph 3 where each box is checked, then the closing; each section is followed
    ''' by a blank line. The recipient is lblEmailAddressee, the sender is gsUserName, CC stays
    ''' empty, and the attachment path is whatever lblAttachment holds, which may be empty.
    ''' </summary>
    Private Sub SendTheEmail()
        Dim sFrom As String = ""
        Dim sTo As String = ""
        Dim sCC As String = ""
        Dim sSubject As String = ""
        Dim sMessage As String = ""
        Dim sAttachmentPath As String = ""
        sTo = ""
        sFrom = ""
        sCC = ""
        sSubject = ""
        sMessage = ""
        sAttachmentPath = ""
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        sTo = Trim("" & Me.lblEmailAddressee.Text)
        sFrom = gsUserName
        sSubject = Trim("" & Me.txtSubject.Text)
        sMessage = Trim("" & Me.lblSalutation.Text) & vbNewLine & vbNewLine
        If Me.chkParagraph1.Checked Then
            sMessage = sMessage & Trim("" & Me.txtParagraph1.Text) & vbNewLine & vbNewLine
        End If
        If Me.chkParagraph2.Checked Then
            sMessage = sMessage & Trim("" & Me.txtParagraph2.Text) & vbNewLine & vbNewLine
        End If
        If Me.chkContactInfo.Checked Then
            sMessage = sMessage & "Current Last Name:  " & Trim("" & Me.lblCurrentLastName.Text) & vbNewLine
            sMessage = sMessage & "Address:  " & Trim("" & Me.lblStreetAddress.Text) & vbNewLine
            sMessage = sMessage & "City:  " & Trim("" & Me.lblCity.Text) & "    State:  " & Trim("" & Me.lblState.Text) & "    Zip:  " & Trim("" & Me.lblZip.Text) & vbNewLine
            sMessage = sMessage & "Country:  " & Trim("" & Me.lblCountry.Text) & vbNewLine
            sMessage = sMessage & "Preferred Email:  " & Trim("" & Me.lblEmail.Text) & vbNewLine
            sMessage = sMessage & "Preferred Phone:  " & Trim("" & Me.lblPhoneNumber.Text) & vbNewLine & vbNewLine
        End If
        If Me.chkParagraph3.Checked Then
            sMessage = sMessage & Trim("" & Me.txtParagraph3.Text) & vbNewLine & vbNewLine
        End If
        sMessage = sMessage & Trim("" & Me.txtClosing.Text) & vbNewLine & vbNewLine
        sAttachmentPath = Trim("" & Me.lblAttachment.Text)
        ' When bSMTPEmail is False, SendMail gets the from and CC values. Otherwise SendSMTPGMail
        ' uses the global Gmail account name and password and takes no from or CC argument.
        If bSMTPEmail = False Then
            Call SendMail(sTo, sFrom, sCC, sSubject, sMessage, sAttachmentPath)
        Else
            Call SendSMTPGMail(gsGmailUserName, gsGmailPassword, sTo, sSubject, sMessage, sAttachmentPath)
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ' Clearing the flag on error keeps callers from counting a failed send.
        bEmailSent = False
        Call ShowMessage(Me.Name & " - SendTheEmail:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Finds the item under the mouse by converting the screen cursor position to list coordinates,
    ''' because Click supplies no location. Column 1 holds the zero-padded ID, so "00042" becomes 42
    ''' through CInt("0" &amp; text). A click on empty space yields Nothing, so sNextName stays
    ''' empty and nothing loads.
    ''' </summary>
    Private Sub SeniorsListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SeniorsListView.Click
        Dim pointMouseloc As System.Drawing.Point
        Dim objNextItem As System.Windows.Forms.ListViewItem
        Dim sNextName As String = ""
        Dim sIDNumber As String = ""
        Dim iIDNumber As Integer = 0
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        pointMouseloc = SeniorsListView.PointToClient(Cursor.Position)
        objNextItem = SeniorsListView.GetItemAt(pointMouseloc.X, _
            pointMouseloc.Y)
        If Not IsNothing(objNextItem) Then sNextName = _
            Trim("" & objNextItem.Text)
        If sNextName <> "" Then
            sIDNumber = objNextItem.SubItems(1).Text
            iIDNumber = CInt(0 & sIDNumber)
            ' Calls the one-argument FillRecord overload, which looks the contact up directly and
            ' leaves the search map untouched.
            Call FillRecord(iIDNumber)
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - SeniorsListView_Click:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Loads one contact by ID and fills the same labels as the search overload. It blanks
    ''' lblRecordCount and disables Next and Send All, because this contact has no position in
    ''' cClassmates; only Send stays on. Select * must return FullName and Notes, which this method
    ''' reads. If no row matches, the form stays cleared with every send button disabled.
    ''' </summary>
    Private Sub FillRecord(ByVal iIDNumber As Integer)
        Dim bDeceased As Boolean = False
        Dim bDoNotContact As Boolean = False
        Dim bAddressVerified As Boolean = False
        Dim bEmailVerified, bPhoneVerified, bReunionCommittee As Boolean
        bPhoneVerified = False
        bReunionCommittee = False
        bAddressVerified = False
        bDeceased = False
        bEmailVerified = False
        bDoNotContact = False
        Dim sStreetAddress, sCity, sState, sZip, sCountry As String
        sStreetAddress = ""
        sCity = ""
        sState = ""
        sZip = ""
        sCountry = ""
        Dim sFullName, sEmailAddress, sLastName, sFirstName, _
            sCurrentLastName As String
        sFullName = ""
        sEmailAddress = ""
        sLastName = ""
        sFirstName = ""
        sCurrentLastName = ""
        Dim cmdSelect As SqlClient.SqlCommand
        Dim sCurrentName, sNotes, sPhoneNumber As String
        sCurrentName = ""
        sNotes = ""
        sPhoneNumber = ""
        Cursor.Current = Cursors.WaitCursor
        Call ClearForm()
        On Error GoTo ErrorHandler
        sQueryString = "Select * from Seniors Where IDNumber = " & iIDNumber
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        cmdSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using srClassmate As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
            If srClassmate.HasRows Then
                Do While srClassmate.Read
                    sLastName = Trim("" & srClassmate("LastName"))
                    sFirstName = Trim("" & srClassmate("FirstName"))
                    sCurrentLastName = Trim("" & srClassmate("CurrentLastName"))
                    sCurrentName = Trim("" & srClassmate("CurrentName"))
                    sFullName = Trim("" & srClassmate("FullName"))
                    sStreetAddress = Trim("" & srClassmate("AddressLine1"))
                    sCity = Trim("" & srClassmate("City"))
                    sState = Trim("" & srClassmate("State"))
                    sZip = Trim("" & srClassmate("Zip"))
                    sCountry = Trim("" & srClassmate("Country"))
                    sEmailAddress = Trim("" & srClassmate("EmailAddress"))
                    sPhoneNumber = Trim("" & srClassmate("PhoneNumber"))
                    bDeceased = srClassmate("Deceased")
                    bDoNotContact = srClassmate("DoNotContact")
                    bReunionCommittee = srClassmate("ReunionCommittee")
                    bAddressVerified = srClassmate("AddressVerified")
                    bEmailVerified = Not IsDBNull(srClassmate("EmailVerified")) AndAlso srClassmate("EmailVerified")
                    bPhoneVerified = srClassmate("PhoneVerified")
                    sNotes = Trim("" & srClassmate("Notes"))
                    Me.lblIDNumber.Text = iIDNumber
                    Me.lblRecordCount.Text = ""
                    Me.lblIDNumber.Text = iIDNumber
                    Me.lblEmailAddressee.Text = sEmailAddress
                    Me.lblSalutation.Text = "Dear " & sFirstName & ","
                    Me.lblCity.Text = sCity
                    Me.lblEmail.Text = sEmailAddress
                    Me.lblZip.Text = sZip
                    Me.lblCountry.Text = sCountry
                    Me.lblPhoneNumber.Text = sPhoneNumber
                    Me.lblState.Text = sState
                    Me.lblStreetAddress.Text = sStreetAddress
                    Me.lblCurrentLastName.Text = sCurrentLastName
                    Me.cmdNext.Enabled = False
                    Me.cmdSend.Enabled = True
                    Me.cmdSendAll.Enabled = False
                    Me.Refresh()
                Loop
            End If
        End Using
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - FillRecord:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the two-column list of every contact with a usable email address, using the same
    ''' base filter as the first radio button. With bShowCurrentNames set, CurrentName is aliased as
    ''' FullName, so the read loop uses one column name in both modes, and sorting switches to
    ''' CurrentLastName. IDs are left-padded to five digits: "00000" &amp; "42" is "0000042", length
    ''' 7, and Mid from position 3 for 5 characters gives "00042".
    ''' </summary>
    Private Sub LoadListView()
        Me.SeniorsListView.Clear()
        Me.SeniorsListView.Columns.Clear()
        Me.SeniorsListView.Scrollable = True
        Dim iListLength As Integer
        Dim sFullName, sListIDNumber As String
        sFullName = ""
        sListIDNumber = ""
        Dim objNextItem As New System.Windows.Forms.ListViewItem
        ' Indexes 0 and 1 are overwritten for each row with the name and the padded ID.
        Dim aSeniorItems(2) As String
        iListLength = 0
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo ErrorHandler
        If bShowCurrentNames Then
            sQueryString = "Select CurrentName as FullName, IDNumber "
            Me.SeniorsListView.Columns.Add("Current Name")
            Me.SeniorsListView.Columns.Add("IDNumber")
        Else
            sQueryString = "Select FullName, IDNumber "
            Me.SeniorsListView.Columns.Add("Name in School")
            Me.SeniorsListView.Columns.Add("IDNumber")
        End If
        sQueryString = sQueryString & "FROM Seniors "
        sQueryString = sQueryString & "WHERE ((Deceased=0) AND (DoNotContact=0) "
        sQueryString = sQueryString & "AND (CurrentName Not Like '%Deceased%') AND (EmailAddress Like '%@%')) "
        If bShowCurrentNames Then
            sQueryString = sQueryString & "Order by CurrentLastName, FirstName"
        Else
            sQueryString = sQueryString & "Order by LastName, FirstName"
        End If
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdSelect As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using srSeniors As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
            If srSeniors.HasRows Then
                Do While srSeniors.Read
                    sListIDNumber = "00000" & Trim("" & srSeniors("IDNumber"))
                    iListLength = Len(sListIDNumber)
                    sListIDNumber = Mid(sListIDNumber, iListLength - 4, 5)
                    sFullName = Trim("" & srSeniors("FullName"))
                    aSeniorItems(0) = sFullName
                    aSeniorItems(1) = sListIDNumber
                    ' A new ListViewItem is built for each row from the reused array.
                    objNextItem = New ListViewItem(aSeniorItems)
                    Me.SeniorsListView.Items.Add(objNextItem)
                Loop
            End If
            Me.SeniorsListView.Refresh()
            ' Column 0 is sized to the longest name after all rows are added; the ID column keeps
            ' its default width.
            Me.SeniorsListView.AutoResizeColumn(0, _
                         ColumnHeaderAutoResizeStyle.ColumnContent)
        End Using
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - LoadListView:  " & Err.Number & " " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Lists each reunion as its description, then its date as #month/day/year# (or nothing when
    ''' the value is not a date), then the zero-padded five-digit ReunionID at the very end.
    ''' GatherData reads the ID back by taking the last five characters, so that suffix must stay
    ''' last. A blank first item is added before the rows, and the combo ends disabled until the
    ''' reunion filter is chosen.
    ''' </summary>
    Sub FillComboBox()
        Dim sReunionDate As String
        sReunionDate = ""
        Dim cmdSelect As SqlClient.SqlCommand
        Dim sDescription As String
        sDescription = ""
        Dim iListLength As Integer
        Dim sListReunionID As String = ""
        iListLength = 0
        On Error GoTo ErrorHandler
        Me.cmbReunions.Items.Add("")
        sQueryString = "Select ReunionID, Description, ReunionDate "
        sQueryString = sQueryString & "FROM Reunions "
        sQueryString = sQueryString & "Order by ReunionDate"
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        cmdSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using srReunions As SqlClient.SqlDataReader = cmdSelect.ExecuteReader
            If srReunions.HasRows Then
                Do While srReunions.Read
                    sListReunionID = "00000" & Trim("" & srReunions("ReunionID"))
                    iListLength = Len(sListReunionID)
                    sListReunionID = Mid(sListReunionID, iListLength - 4, 5)
                    sDescription = Trim("" & srReunions("Description"))
                    If IsDate(srReunions("ReunionDate")) Then
                        ' DatePart results go to the globals iMonthDatePart, iDayDatePart and
                        ' iYearDatePart, without leading zeros, before they are joined into the
                        ' text.
                        iMonthDatePart = DatePart("m", srReunions("ReunionDate"))
                        iDayDatePart = DatePart("d", srReunions("ReunionDate"))
                        iYearDatePart = DatePart("yyyy", srReunions("ReunionDate"))
                        sReunionDate = "#" & iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart & "#"
                    Else
                        sReunionDate = ""
                    End If
                    Me.cmbReunions.Items.Add(sDescription & "    " & sReunionDate & "     " & sListReunionID)
                Loop
            End If
        End Using
        Me.cmbReunions.Enabled = False
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Call ShowMessage(Me.Name & " - FillComboBox:  " & Err.Number & " " & Err.Description, True)
    End Sub
    ''' <summary>
    ''' The reunion list can be used only while the reunion-attendee filter is chosen.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If Me.RadioButton6.Checked = True Then
            Me.cmbReunions.Enabled = True
        Else
            Me.cmbReunions.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is closed any way other than OK.
    ''' </summary>
    Public Function OpenFile() As String
        Dim openDialogResult As String = ""
        Dim myDialog As New OpenFileDialog()
        myDialog.InitialDirectory = "C:\"
        If (myDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            openDialogResult = myDialog.FileName
        End If
        OpenFile = openDialogResult
    End Function

    ''' <summary>
    ''' A cancelled dialog leaves lblAttachment unchanged, so an earlier attachment stays in use.
    ''' </summary>
    Private Sub cmdFindAttachment_Click(sender As Object, e As EventArgs) Handles cmdFindAttachment.Click
        Dim thisFile As String = ""
        thisFile = OpenFile()
        If thisFile = "" Then
            Call ShowMessage("Please select a file!", False)
            Exit Sub
        End If
        Me.lblAttachment.Text = thisFile
    End Sub

    ''' <summary>
    ''' Switches between the two name modes and reloads the list; the button text names the mode
    ''' that the next click will switch to.
    ''' </summary>
    Private Sub cmdShowCurrent_Click(sender As Object, e As EventArgs) Handles cmdShowCurrent.Click
        If bShowCurrentNames = True Then
            bShowCurrentNames = False
            Me.cmdShowCurrent.Text = "Show Current Names"
        Else
            bShowCurrentNames = True
            Me.cmdShowCurrent.Text = "Show Names in School"
        End If
        Call LoadListView()
    End Sub

  Private Sub txtParagraph3_TextChanged(sender As Object, e As EventArgs) Handles txtParagraph3.TextChanged

  End Sub
End Class
