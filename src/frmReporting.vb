''' <summary>
''' A reporting form that exports classmate records to a new Excel workbook. The user picks a report
''' type from one radio group and a sort order from another, and for the two reunion reports also
''' picks a reunion from the combo list. BuildSQL turns those choices into the SELECT text held in
''' sReportString. CreateSpreadsheet then runs that text over the shared gconDatabaseCNX connection,
''' writes one row per record through Excel COM interop and saves the workbook to the path in
''' txtPath. iReunionID is shared state: the combo handler sets it, the non-reunion radio handlers
''' reset it to 0, and both the query builder and the export read it to decide the reunion join and
''' columns 15 and 16.
''' </summary>
Public Class frmReporting
    Dim iIDNumber As Integer = 0
    ''' <summary>
    ''' Selected reunion key parsed from the combo text; 0 means none chosen, which blocks options
    ''' 10 and 11 and leaves the two reunion columns out of the sheet.
    ''' </summary>
    Dim iReunionID As Integer = 0
    Dim sAttendees As String = ""
    ''' <summary>
    ''' SQL text built by BuildSQL and consumed by CreateSpreadsheet; an empty value is the signal
    ''' that no usable report was built.
    ''' </summary>
    Dim sReportString As String = ""
    Dim iNumberAttending As Integer = 0
    Dim dAmountDue As Double = 0.0
    Dim dAmountPaid As Double = 0.0
    Dim dBalanceDue As Double = 0.0
    Dim sPaymentMethod As String = ""
    Dim bCheckedIn As Boolean = False
    Dim sNotes As String = ""
    Dim sFullName As String = ""
    Dim bRecordSaved As Boolean = False
    Dim sReunionDescription As String = ""
    ''' <summary>
    ''' True only while Load runs, so ClearForm disables the reunion list and the radio Click
    ''' handlers ignore events raised during setup.
    ''' </summary>
    Dim bFormLoad As Boolean = False
    Dim dCostPerPerson As Double = 0.0

    ''' <summary>
    ''' Folder picked in the destination dialog; when set, the success message shows this folder
    ''' instead of the full file path.
    ''' </summary>
    Dim sReportLocation As String = ""


    Private Sub frmReporting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = gsFormHeader & ":  Generate ClassMate Reports"
        bFormLoad = True
        ' ClearForm blanks txtPath, so the default location must be assigned after this call or it
        ' would be wiped.
        ClearForm()
        Me.Top = 0
        Me.Left = 0
        ' FillComboBox runs here once, so the list holds a blank entry followed by the reunions.
        FillComboBox()

        txtPath.Text = gsDefaultSpreadsheetLocation

        bFormLoad = False
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the selected reunion and the path box; the list is disabled only during Load, so
    ''' later calls leave its enabled state as it is.
    ''' </summary>
    Private Sub ClearForm()
        ' disable the combo box until loading is completed
        If bFormLoad Then
            cmbReunions.Enabled = False
        End If

        ' clear the path text box
        txtPath.Text = ""

        iReunionID = 0
        sReunionDescription = ""
    End Sub


    Private Sub cmdCreateSpreadsheet_Click(sender As Object, e As EventArgs) Handles cmdCreateSpreadsheet.Click

        CreateSpreadsheet()

    End Sub
    ''' <summary>
    ''' Releases the runtime wrapper's reference to an Excel object and then forces a garbage
    ''' collection. Any exception from the release, such as when the argument is Nothing, is
    ''' ignored.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the query, reads it, and only when rows come back starts Excel, fills a header row
    ''' and one row per record, saves to the typed path, then quits and releases Excel. Errors go to
    ''' the handler at the end, which also closes whatever Excel objects exist.
    ''' </summary>
    Private Sub CreateSpreadsheet()
        Dim sPath As String = ""
        Dim lRowCount As Integer = 0
        Dim lColCount As Integer = 0

        Dim optionalValue As Object = Reflection.Missing.Value
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlrange As Microsoft.Office.Interop.Excel.Range
        Dim cmdTemp As SqlClient.SqlCommand
        Dim xlApp As Microsoft.Office.Interop.Excel.Application

        On Error GoTo ErrorHandler

        ' Prefixing "" keeps Trim working on a Nothing value; an empty path ends the export with
        ' no message.
        sPath = Trim("" + txtPath.Text)

        If sPath = "" Then
            Exit Sub
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        BuildSQL()

        ' BuildSQL leaves the string empty when option 10 or 11 has no reunion selected, so no
        ' query is run in that case.
        If sReportString = "" Then
            ShowMessage("Please select your report criteria.", False)
            Exit Sub
        End If

        ' The shared connection is opened on demand here and left open afterwards.
        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        cmdTemp = New SqlClient.SqlCommand(sReportString, gconDatabaseCNX)

        Using results As SqlClient.SqlDataReader = cmdTemp.ExecuteReader()
            ' Excel is started only when the query returns at least one row; an empty result just
            ' reports the query text.
            If results.HasRows Then

                lRowCount = 0

                ' The late-bound CreateObject starts a new Excel instance, and making it visible
                ' lets the user watch the sheet fill.
                xlApp = Microsoft.VisualBasic.CreateObject("Excel.Application")
                xlApp.Visible = True

                xlWorkBook = xlApp.Workbooks.Add(optionalValue)
                ' Missing.Value asks for a default new workbook, and the sheet is looked up by its
                ' default name "Sheet1".
                xlWorkSheet = CType(xlWorkBook.Sheets("Sheet1"), Microsoft.Office.Interop.Excel.Worksheet)

                lRowCount = 1
                lColCount = 1

                xlWorkSheet.Cells(lRowCount, lColCount) = "Full Name"
                lColCount = 2
                xlWorkSheet.Cells(lRowCount, lColCount) = "Current Name"
                lColCount = 3
                xlWorkSheet.Cells(lRowCount, lColCount) = "Last Name"
                lColCount = 4
                xlWorkSheet.Cells(lRowCount, lColCount) = "First Name"
                lColCount = 5
                xlWorkSheet.Cells(lRowCount, lColCount) = "Email Address"
                lColCount = 6
                xlWorkSheet.Cells(lRowCount, lColCount) = "Phone Number"
                lColCount = 7
                xlWorkSheet.Cells(lRowCount, lColCount) = "Street Address"
                lColCount = 8
                xlWorkSheet.Cells(lRowCount, lColCount) = "City"
                lColCount = 9
                xlWorkSheet.Cells(lRowCount, lColCount) = "State"
                lColCount = 10
                xlWorkSheet.Cells(lRowCount, lColCount) = "Zip"
                lColCount = 11
                xlWorkSheet.Cells(lRowCount, lColCount) = "Country"
                lColCount = 12
                xlWorkSheet.Cells(lRowCount, lColCount) = "Notes"
                lColCount = 13
                xlWorkSheet.Cells(lRowCount, lColCount) = "Do Not Contact"
                lColCount = 14
                xlWorkSheet.Cells(lRowCount, lColCount) = "Deceased"
                ' Columns 15 and 16 are written only when a reunion is chosen, because only the
                ' option 10 and 11 queries return the Attendees and ReunionNotes columns; the
                ' radio handlers keep iReunionID at 0 for the other options.
                If iReunionID > 0 Then
                    lColCount = 15
                    xlWorkSheet.Cells(lRowCount, lColCount) = "Attendees"
                    lColCount = 16
                    xlWorkSheet.Cells(lRowCount, lColCount) = "Reunion Notes"
                End If

                ' A1:P1 spans all sixteen possible headings, so it also covers the two reunion
                ' columns when they are present.
                xlWorkSheet.Range("A1", "P1").Font.Bold = True

                ' here is where we load the data to the cells
                While (results.Read())
                    ' Data starts at row 2 under the headings, one row per reader record.
                    lRowCount = lRowCount + 1
                    lColCount = 1
                    ' Each value is concatenated onto "" before trimming, so a NULL column is
                    ' written as empty text.
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("FullName"))
                    lColCount = 2
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("CurrentName"))
                    lColCount = 3
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("LastName"))
                    lColCount = 4
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("FirstName"))
                    lColCount = 5
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("EmailAddress"))
                    lColCount = 6
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("PhoneNumber"))
                    lColCount = 7
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("AddressLine1"))
                    lColCount = 8
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("City"))
                    lColCount = 9
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("State"))
                    lColCount = 10
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("Zip"))
                    lColCount = 11
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("Country"))
                    lColCount = 12
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("Notes"))
                    lColCount = 13
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("DoNotContact"))
                    lColCount = 14
                    xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("Deceased"))

                    ' if a reunion was select then we will have the second part of the results()
                    If iReunionID > 0 Then
                        lColCount = 15
                        xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("Attendees"))
                        lColCount = 16
                        xlWorkSheet.Cells(lRowCount, lColCount) = Trim("" & results("ReunionNotes"))
                    End If

                End While

                ' AutoFit on the entire columns A to P sizes each one to its widest cell.
                xlrange = xlWorkSheet.Range("A1", "P1")
                xlrange.EntireColumn.AutoFit()

                ' SaveAs writes to the full path from txtPath; the handler below treats Excel
                ' error 1004 as the target file being open elsewhere.
                xlWorkSheet.SaveAs(sPath)
                xlWorkBook.Close()

                xlApp.Quit()

                ' Excel is released only after Quit. The error handler does the same for an error
                ' after Excel starts.
                releaseObject(xlApp)
                releaseObject(xlWorkBook)
                releaseObject(xlWorkSheet)

                ' The message shows the chosen folder when one was picked in the dialog, otherwise
                ' the full typed path.
                ShowMessage("Your new spreadsheet can be found at: " & If(sReportLocation = "", sPath, sReportLocation), False)
            Else
                ShowMessage("No records returned for query:  " & sReportString, False)
            End If

            ' re-initialize the report string
            sReportString = ""

            Cursor.Current = System.Windows.Forms.Cursors.Default

        End Using

        ' Stops the normal path from falling through into the error handler.
        Exit Sub

        ErrorHandler:
        If Err.Number = 1004 Then
            ShowMessage(Me.Name & " - CreateSpreadsheet:  Please close your existing spreadsheet and retry.", False)
        Else
            ShowMessage(Me.Name & " - CreateSpreadsheet:  " & Err.Number & " " & Err.Description, True)
        End If
        ' The Excel locals start as Nothing, so these checks close only what was created before
        ' the error.
        If xlWorkBook IsNot Nothing Then xlWorkBook.Close()
        If xlApp IsNot Nothing Then xlApp.Quit()
        releaseObject(xlApp)
        releaseObject(xlWorkBook)
        releaseObject(xlWorkSheet)

    End Sub

    ''' <summary>
    ''' Composes the report SQL in three steps: a base column list from Seniors, a WHERE clause (or
    ''' a whole replacement query for options 10 and 11) chosen by the report radio buttons, then an
    ''' ORDER BY chosen by the sort radio buttons.
    ''' </summary>
    Private Sub BuildSQL()
        sReportString = "SELECT IDNumber, DoNotContact, ReunionCommittee, " +
        "AddressVerified, EmailVerified, PhoneVerified, Deceased, "
        sReportString = sReportString + "LastName, FirstName, FullName, CurrentLastName, CurrentName, AddressLine1, City, State, "
        sReportString = sReportString + "Zip, Country, EmailAddress, PhoneNumber, Notes "
        sReportString = sReportString + "FROM Seniors "


        ' Option 6 adds no filter and exports every classmate; if none of the report options is
        ' checked, the same unfiltered query is used.
        If RadioButton6.Checked = True Then
            ' do nothing
        ElseIf RadioButton7.Checked = True Then
            ' Option 7 keeps living, contactable classmates whose phone number is neither NULL nor
            ' empty.
            sReportString += "WHERE (((Deceased)=0) AND ((DoNotContact)=0) AND ((CurrentName) Not Like '%Deceased%') " +
                        "AND ((PhoneNumber) Is Not Null And Not (PhoneNumber)='')) "

        ElseIf RadioButton8.Checked = True Then
            ' Option 8 keeps living, contactable classmates whose email contains an "@" sign.
            sReportString += "WHERE ((Deceased=0) AND (DoNotContact=0) " +
            "AND (CurrentName Not Like '%Deceased%') AND (EmailAddress Like '%@%')) "
        ElseIf RadioButton9.Checked = True Then
            ' Option 9 keeps living, contactable classmates who have neither a phone number nor an
            ' email address.
            sReportString += "WHERE ((Deceased=0) AND (DoNotContact=0) " +
                            "AND (Seniors.PhoneNumber Is Null Or Seniors.PhoneNumber = '') " +
                            "AND (Seniors.EmailAddress Is Null Or Seniors.EmailAddress = '')) "
        ElseIf RadioButton12.Checked = True Then
            ' Option 12 lists classmates flagged deceased or whose current name contains
            ' "Deceased".
            sReportString += "WHERE ((Deceased = 1) or (Seniors.CurrentName Like '%Deceased%')) "
        ElseIf RadioButton10.Checked = True Then
            ' do something - attendees
            If iReunionID = 0 Then
                ' Exiting with an empty string also skips the ORDER BY step, so CreateSpreadsheet
                ' sees the empty value and stops before querying.
                ShowMessage("Please select a reunion to report on.", False)
                sReportString = ""
                Exit Sub
            End If

            ' Option 10 replaces the base query; tables are prefixed because both have IDNumber
            ' and Notes, and the reunion notes are aliased ReunionNotes so the reader can tell
            ' them from the classmate notes.
            sReportString = "SELECT Seniors.IDNumber, Seniors.DoNotContact, Seniors.ReunionCommittee, Seniors.AddressVerified, Seniors.EmailVerified, "
            sReportString += "Seniors.PhoneVerified, Seniors.Deceased, Seniors.LastName, Seniors.FirstName, Seniors.FullName, Seniors.CurrentLastName, "
            sReportString += "Seniors.CurrentName, Seniors.AddressLine1, Seniors.City, Seniors.State, Seniors.Zip, Seniors.Country, Seniors.EmailAddress, "
            sReportString += "Seniors.PhoneNumber, Seniors.Notes, ReunionAttendees.Attendees, "
            sReportString += "ReunionAttendees.NumberAttending, ReunionAttendees.AmountDue, ReunionAttendees.BalanceDue, ReunionAttendees.AmountPaid, "
            sReportString += "ReunionAttendees.CheckedIn, ReunionAttendees.Notes as ReunionNotes "
            ' The inner joins limit rows to classmates who have a ReunionAttendees row for this
            ' reunion; the filter below keeps those with attendee names, a positive head count or
            ' a payment.
            sReportString += "FROM (Seniors INNER JOIN ReunionAttendees ON Seniors.IDNumber = ReunionAttendees.IDNumber) "
            sReportString += "INNER JOIN Reunions ON ReunionAttendees.ReunionID = Reunions.ReunionID "
            sReportString += "WHERE ((Reunions.ReunionID = " & iReunionID & ") AND "
            sReportString += "(((ReunionAttendees.Attendees Is Not Null) And Not (ReunionAttendees.Attendees = '')) "
            sReportString += "OR (ReunionAttendees.NumberAttending > 0) "
            sReportString += "OR (ReunionAttendees.AmountPaid > 0)))"

        ElseIf RadioButton11.Checked = True Then
            If iReunionID = 0 Then
                ShowMessage("Please select a reunion to report on.", False)
                sReportString = ""
                Exit Sub
            End If

            ' Option 11 uses the same column list as option 10, so the export reads the same
            ' column names for both.
            sReportString = "SELECT Seniors.IDNumber, Seniors.DoNotContact, Seniors.ReunionCommittee, Seniors.AddressVerified, Seniors.EmailVerified, "
            sReportString += "Seniors.PhoneVerified, Seniors.Deceased, Seniors.LastName, Seniors.FirstName, Seniors.FullName, Seniors.CurrentLastName, "
            sReportString += "Seniors.CurrentName, Seniors.AddressLine1, Seniors.City, Seniors.State, Seniors.Zip, Seniors.Country, Seniors.EmailAddress, "
            sReportString += "Seniors.PhoneNumber, Seniors.Notes, ReunionAttendees.Attendees, "
            sReportString += "ReunionAttendees.NumberAttending, ReunionAttendees.AmountDue, ReunionAttendees.BalanceDue, ReunionAttendees.AmountPaid, "
            sReportString += "ReunionAttendees.CheckedIn, ReunionAttendees.Notes as ReunionNotes "
            sReportString += "FROM Seniors "
            ' The LEFT JOIN gives null attendee columns to classmates with no ReunionAttendees
            ' row for the chosen reunion. The final OR keeps those classmates when they are living
            ' and contactable. iReunionID is an Integer, so only digits can reach this text.
            sReportString += "LEFT JOIN ReunionAttendees ON Seniors.IDNumber = ReunionAttendees.IDNumber AND ReunionAttendees.ReunionID = " & iReunionID & " "
            ' This first group keeps living, contactable classmates whose attendee row exists but
            ' is empty; for example a row with Attendees '', NumberAttending 0 and AmountPaid 0 is
            ' listed, while one with AmountPaid 50 is not.
            sReportString += "WHERE (((Seniors.Deceased)=0) AND ((Seniors.DoNotContact)=0) "
            sReportString += "AND ((Seniors.CurrentName) Not Like '%Deceased%') "
            sReportString += "AND ((ReunionAttendees.Attendees) Is Null Or (ReunionAttendees.Attendees)='') "
            sReportString += "AND ((ReunionAttendees.NumberAttending) Is Null Or (ReunionAttendees.NumberAttending)=0) "
            sReportString += "AND ((ReunionAttendees.AmountPaid) Is Null Or (ReunionAttendees.AmountPaid)=0)) "
            sReportString += "OR ((ReunionAttendees.IDNumber Is Null) and (Seniors.Deceased = 0) AND (Seniors.DoNotContact = 0) AND (Seniors.CurrentName Not Like '%Deceased%')) "
        End If


        ' The Seniors prefix works for both the single-table query and the joined queries, since
        ' Seniors is in every FROM clause.
        If RadioButton1.Checked = True Then
            sReportString += "ORDER BY Seniors.LastName, Seniors.FirstName"
        ElseIf RadioButton2.Checked = True Then
            sReportString += "ORDER BY Seniors.CurrentLastName, Seniors.FirstName"
        ElseIf RadioButton3.Checked = True Then
            sReportString += "ORDER BY Seniors.State, Seniors.LastName, Seniors.FirstName"
        ElseIf RadioButton4.Checked = True Then
            sReportString += "ORDER BY Seniors.State, Seniors.City, Seniors.LastName, Seniors.FirstName"
        ElseIf RadioButton5.Checked = True Then
            sReportString += "ORDER BY Seniors.Country, Seniors.City, Seniors.LastName, Seniors.FirstName"
        Else
            ' With no sort option checked, the output falls back to last name, then first name.
            sReportString += "ORDER BY Seniors.LastName, Seniors.FirstName"
        End If


    End Sub

    ''' <summary>
    ''' Lets the user pick a destination folder, proposes a default file name in it, and stores the
    ''' full path as the default spreadsheet location.
    ''' </summary>
    Private Sub cmdDestFolder_Click(sender As Object, e As EventArgs) Handles cmdDestFolder.Click
        ' this will allow the user to set the folder where the file will live.

        Dim dlgFolder As New FolderBrowserDialog
        Dim sPath As String = ""

        Dim cmd As SqlClient.SqlCommand

        ' Clearing first means a cancelled dialog leaves an empty path, which makes
        ' CreateSpreadsheet return without exporting.
        txtPath.Text = ""

        ' set up the properties
        dlgFolder.ShowNewFolderButton = True


        If dlgFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Kept for the export's success message.
            sReportLocation = dlgFolder.SelectedPath
            txtPath.Text = sReportLocation & "\" & "ClassmateReport.xlsx"

            sPath = Trim("" & txtPath.Text)

            ' and update the database
            sQueryString = "UPDATE SystemConfiguration SET "
            sQueryString += "DefaultSpreadsheetLocation = @DefaultSpreadsheetLocation "
            ' The configuration is kept in the row with RecordID 1, and only that row is updated.
            sQueryString += "WHERE RecordID = 1"

            ' This update uses the separate gconDatabaseCNX4 connection, opened only when it is
            ' closed.
            If gconDatabaseCNX4.State = ConnectionState.Closed Then
                gconDatabaseCNX4.Open()
            End If

            cmd = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX4)
            ' The path goes in as a parameter, so quotes or other characters in it do not alter
            ' the statement text.
            cmd.Parameters.AddWithValue("@DefaultSpreadsheetLocation", sPath)

            cmd.ExecuteNonQuery()

            ShowMessage("Please replace 'ClassmateReport.xlsx' with any file name you wish.", False)
        End If
    End Sub

    ''' <summary>
    ''' Adds a blank entry and then one entry per reunion, ordered by date, each shaped as
    ''' description, a "#month/day/year#" date and a five-digit ID, so the selection handler can
    ''' read the ID from the last five characters. Each call appends and does not clear the list
    ''' first.
    ''' </summary>
    Public Sub FillComboBox()
        Dim i As Integer = 0
        Dim cmdTemp As SqlClient.SqlCommand
        Dim sReunionDescription As String = ""
        Dim sDateFormatted As String = ""

        Dim sReunionID As String = ""

        On Error GoTo ErrorHandler

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' always start with a blank
        cmbReunions.Items.Add("")

        ' Ordering by ReunionDate makes the list chronological.
        sQueryString = "Select ReunionID, Description, ReunionDate "
        sQueryString += "FROM Reunions "
        sQueryString += "Order by ReunionDate"


        ' The reader uses the shared connection, which is opened on demand and left open.
        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()

        End If

        cmdTemp = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)

        Using results As SqlClient.SqlDataReader = cmdTemp.ExecuteReader()
            If results.HasRows Then

                While (results.Read())

                    ' The ID is left-padded to five digits: ID 42 gives "0000042", length 7, and
                    ' Mid from position 3 for five characters gives "00042"; an ID longer than
                    ' five digits keeps only its last five.
                    sReunionID = "00000" + Trim("" & results("ReunionID"))
                    i = Len(sReunionID)
                    sReunionID = Mid(sReunionID, i - 4, 5)


                    sReunionDescription = Trim("" & results("Description"))

                    ' A NULL or non-date value leaves the date part empty, but the ID still ends
                    ' the entry text.
                    If IsDate(results("ReunionDate")) Then

                        iMonthDatePart = DatePart("m", results("ReunionDate"))
                        iDayDatePart = DatePart("d", results("ReunionDate"))
                        iYearDatePart = DatePart("yyyy", results("ReunionDate"))

                        ' The date is wrapped in "#" signs from the separate month, day and year
                        ' parts held in iMonthDatePart, iDayDatePart and iYearDatePart.
                        sDateFormatted = "#" & iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart & "#"

                    Else
                        sDateFormatted = ""
                    End If

                    ' add the item to the combo box
                    cmbReunions.Items.Add(sReunionDescription & "    " & sDateFormatted & "     " & sReunionID)
                End While
            End If
        End Using

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub
ErrorHandler:
        ' Any error while loading the list is reported with its number and description; the
        ' entries added before the error stay in the list.
        ShowMessage(Me.Name & " - FillComboBox:  " & Err.Number & " " & Err.Description, True)
    End Sub
    Private Sub cmbReunions_SelectedValueChanged(sender As Object, e As EventArgs)

        Dim sString As String = ""
        Dim i As Integer = 0
        Dim sReunionDescription As String = ""
        Dim sDateFormatted As String = ""
        Dim j As Integer = 0

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' get the selected text
        sString = Trim("" & cmbReunions.Text)

        If sString = "" Then
            Exit Sub
        End If

        ' now parse out the ID
        ' the format for these are:  description, date, ID
        i = Len(sString)

        j = InStr(sString, "#")
        If j > 0 Then
            sReunionDescription = Trim("" & Mid(sString, 1, j - 1))
            sDateFormatted = Trim("" & Mid(sString, j, 12))
            sDateFormatted = Replace(sDateFormatted, "#", "")
        End If


        sString = Mid(sString, i - 4, 5)

        ' set the gloval value
        iReunionID = 0 & sString


        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub RadioButton6_Click(sender As Object, e As EventArgs) Handles RadioButton6.Click
        If bFormLoad = False Then
            cmbReunions.Text = ""
            ' Options 6 to 9 and 12 disable the reunion list and reset iReunionID to 0, which keeps
            ' columns 15 and 16 out of their exports.
            cmbReunions.Enabled = False
            iReunionID = 0
        End If
    End Sub


    Private Sub RadioButton7_Click(sender As Object, e As EventArgs) Handles RadioButton7.Click
        If bFormLoad = False Then
            cmbReunions.Text = ""
            cmbReunions.Enabled = False
            iReunionID = 0
        End If
    End Sub

    Private Sub RadioButton8_Click(sender As Object, e As EventArgs) Handles RadioButton8.Click
        If bFormLoad = False Then
            cmbReunions.Text = ""
            cmbReunions.Enabled = False
            iReunionID = 0
        End If
    End Sub

    ''' <summary>
    ''' One handler serves options 9 and 12, since both clear and disable the reunion list the same
    ''' way.
    ''' </summary>
    Private Sub RadioButton9_Click(sender As Object, e As EventArgs) Handles RadioButton9.Click, RadioButton12.Click
        If bFormLoad = False Then
            cmbReunions.Text = ""
            cmbReunions.Enabled = False
            iReunionID = 0
        End If
    End Sub

    ''' <summary>
    ''' Enabling the list keeps any iReunionID already chosen, so BuildSQL decides whether a reunion
    ''' is missing.
    ''' </summary>
    Private Sub RadioButton10_Click(sender As Object, e As EventArgs) Handles RadioButton10.Click
        If bFormLoad = False Then
            cmbReunions.Enabled = True
        End If
    End Sub

    Private Sub cmbReunions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbReunions.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reads the reunion ID from the last five characters of the chosen entry. For "Picnic
    ''' #month/day/year#     00042", the tail "00042" is joined to "0" as "000042", and converting
    ''' that to Integer gives 42.
    ''' </summary>
    Private Sub cmbReunions_SelectedValueChanged1(sender As Object, e As EventArgs) Handles cmbReunions.SelectedValueChanged
        ' here we want to determine the reunion ID from the text. 

        Dim sString As String = ""
        Dim i As Integer = 0
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        sString = Trim("" & cmbReunions.Text)

        ' The blank first entry exits here, leaving iReunionID at its previous value.
        If sString = "" Then
            Exit Sub
        End If

        i = Len(sString)

        sString = Mid(sString, i - 4, 5)
        ' A tail that is not numeric leaves iReunionID unchanged instead of raising a conversion
        ' error.
        If IsNumeric(sString) Then
            iReunionID = 0 & sString
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Like option 10, this enables the list without resetting iReunionID.
    ''' </summary>
    Private Sub RadioButton11_Click(sender As Object, e As EventArgs) Handles RadioButton11.Click
        If bFormLoad = False Then
            cmbReunions.Enabled = True
        End If
    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged

    End Sub
End Class
