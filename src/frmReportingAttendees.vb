' Exports the attendees of one chosen reunion to an Excel workbook through a form. On load the
' reunion list is filled from the database; picking an entry sets iReunionID and the cost label
' and enables the create button. The folder button fills the output path and stores it as the
' default location. CreateSpreadsheet then calls BuildSQL, which reads iReunionID and the radio
' buttons into sReportString. It runs that query and writes one worksheet row per record before
' saving, closing Excel and releasing its COM objects.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmReportingAttendees
    Inherits System.Windows.Forms.Form
    Dim iIDNumber As Integer = 0
    ''' <summary>
    ''' Set only by parsing the last five characters of the selected combo entry; BuildSQL puts it
    ''' straight into the WHERE clause.
    ''' </summary>
    Dim iReunionID As Integer = 0
    Dim sAttendees As String = ""
    Dim sCity As String = ""
    Dim sState As String = ""
    ''' <summary>
    ''' Filled by BuildSQL and read by CreateSpreadsheet, which blanks it after a run so the next
    ''' click rebuilds the query from the current choices.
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
    Dim bFormLoad As Boolean = False
    ''' <summary>
    ''' Set when a reunion is selected and shown only in the cost label; the export query does not
    ''' use it.
    ''' </summary>
    Dim dCostPerPerson As Double = 0.0
    ''' <summary>
    ''' Folder picked in this session, without the file name; used only in the final message, which
    ''' falls back to the full path when no folder has been picked.
    ''' </summary>
    Dim sReportLocation As String = ""


#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Resets the reunion details and disables the create button, so an export needs a reunion
    ''' selection first.
    ''' </summary>
    Private Sub ClearForm()
        txtPath.Text = ""
        lblReunionID.Text = ""
        lblReunionDate.Text = ""
        lblReunionDescription.Text = ""
        iReunionID = 0
        sReunionDescription = ""
        lblCostPerPerson.Text = ""
        dCostPerPerson = 0.0
        cmdCreateSpreadsheet.Enabled = False
    End Sub

    Private Sub cmdCreateSpreadsheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateSpreadsheet.Click
        CreateSpreadsheet()
    End Sub
    'Release a COM object.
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
    ''' Returns silently when the path box is empty, which is the state left by a cancelled folder
    ''' dialog.
    ''' </summary>
    Private Sub CreateSpreadsheet()

        Dim sPath As String = ""

        Dim iRow As Integer = 0
        Dim iCell As Integer = 0
        Dim missValue As Object = System.Reflection.Missing.Value
        Dim sAmount As String = ""

        On Error GoTo ErrorRoutine

        sPath = Trim("" & txtPath.Text)
        If sPath = "" Then
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'Build sql string
        BuildSQL()

        If sReportString = "" Then
            ShowMessage("Please select your report criteria.", False)
            Exit Sub
        End If

        ' The shared connection is opened only if closed and is left open afterwards.
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()

        Dim cmd As SqlCommand
        cmd = New SqlCommand(sReportString, gconDatabaseCNX)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlRange As Microsoft.Office.Interop.Excel.Range
        ' Excel is started only when the query returns rows; otherwise the message shows the query
        ' text.
        Using dr As SqlDataReader = cmd.ExecuteReader()
            If dr.HasRows = True Then
                iRow = 0
                xlApp = New Microsoft.Office.Interop.Excel.Application
                ' Passing Missing for the template argument creates a default new workbook, whose
                ' first sheet is looked up by the name Sheet1.
                xlWorkBook = xlApp.Workbooks.Add(missValue)
                xlWorkSheet = xlWorkBook.Sheets("Sheet1")

                ' Row 1 holds the 17 headers, columns A to Q; data rows begin at 2 because iRow is
                ' increased before each record is written.
                iRow = 1
                iCell = 1
                xlWorkSheet.Cells(iRow, iCell) = "Reunion"
                iCell = 2
                xlWorkSheet.Cells(iRow, iCell) = "Full Name"
                iCell = 3
                xlWorkSheet.Cells(iRow, iCell) = "Current Name"
                iCell = 4
                xlWorkSheet.Cells(iRow, iCell) = "Last Name"
                iCell = 5
                xlWorkSheet.Cells(iRow, iCell) = "First Name"
                iCell = 6
                xlWorkSheet.Cells(iRow, iCell) = "Email Address"
                iCell = 7
                xlWorkSheet.Cells(iRow, iCell) = "Phone Number"
                iCell = 8
                xlWorkSheet.Cells(iRow, iCell) = "Attendees"
                iCell = 9
                xlWorkSheet.Cells(iRow, iCell) = "No. Attending"
                iCell = 10
                xlWorkSheet.Cells(iRow, iCell) = "Amount Due"
                iCell = 11
                xlWorkSheet.Cells(iRow, iCell) = "Amount Paid"
                iCell = 12
                xlWorkSheet.Cells(iRow, iCell) = "Balance Due"
                iCell = 13
                xlWorkSheet.Cells(iRow, iCell) = "Checked In"
                iCell = 14
                xlWorkSheet.Cells(iRow, iCell) = "Notes"
                iCell = 15
                xlWorkSheet.Cells(iRow, iCell) = "City"
                iCell = 16
                xlWorkSheet.Cells(iRow, iCell) = "State"
                iCell = 17
                xlWorkSheet.Cells(iRow, iCell) = "Country"
                xlWorkSheet.Range("A1", "Q1").Font.Bold = True

                Do While dr.Read()
                    iRow = iRow + 1
                    iCell = 1
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("Description"))
                    iCell = 2
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("FullName"))
                    iCell = 3
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("CurrentName"))
                    iCell = 4
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("LastName"))
                    iCell = 5
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("FirstName"))
                    iCell = 6
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("EmailAddress"))
                    iCell = 7
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("PhoneNumber"))
                    iCell = 8
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("Attendees"))
                    iCell = 9
                    ' Prefixing 0 turns a null count into "0" and, under Option Strict Off,
                    ' converts to an integer: 3 becomes "03", then 3.
                    xlWorkSheet.Cells(iRow, iCell) = CInt(0 & dr("NumberAttending"))
                    iCell = 10
                    ' Empty or null amounts are written as "0" so the money columns J to L have no
                    ' blank cells.
                    sAmount = Trim("" & dr("AmountDue"))
                    If sAmount = "" Then
                        sAmount = "0"
                    End If
                    xlWorkSheet.Cells(iRow, iCell) = sAmount
                    iCell = 11
                    sAmount = Trim("" & dr("AmountPaid"))
                    If sAmount = "" Then
                        sAmount = "0"
                    End If
                    xlWorkSheet.Cells(iRow, iCell) = sAmount
                    iCell = 12
                    sAmount = Trim("" & dr("BalanceDue"))
                    If sAmount = "" Then
                        sAmount = "0"
                    End If
                    xlWorkSheet.Cells(iRow, iCell) = sAmount
                    iCell = 13
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("CheckedIn"))
                    iCell = 14
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("Notes"))
                    iCell = 15
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("City"))
                    iCell = 16
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("State"))
                    iCell = 17
                    xlWorkSheet.Cells(iRow, iCell) = Trim("" & dr("Country"))
                Loop

                ' Columns J, K and L are Amount Due, Amount Paid and Balance Due; formatting the
                ' whole columns also covers every data row.
                xlRange = xlWorkSheet.Range("J1", "L1")
                xlRange.EntireColumn.NumberFormat = "$0.00"
                xlRange = xlWorkSheet.Range("A1", "Q1")
                xlRange.EntireColumn.AutoFit()

                ' A failure here or earlier jumps to ErrorRoutine, so reaching the next lines
                ' means the file was saved.
                xlWorkSheet.SaveAs(sPath)
                xlWorkBook.Close()
                xlApp.Quit()

                releaseObject(xlApp)
                releaseObject(xlWorkBook)
                releaseObject(xlWorkSheet)

                ShowMessage("Your new spreadsheet can be found at: " & If(sReportLocation = "", sPath, sReportLocation), False)
            Else 'No records in data reader
                ShowMessage("No records returned for query:  " & sReportString, False)
            End If
        End Using

        sReportString = ""
        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

ErrorRoutine:
        ' Error 1004 is shown as a request to close an open copy of the spreadsheet; any other
        ' error shows its number and description.
        If Err.Number = 1004 Then
            ShowMessage(Me.Name & " - CreateSpreadsheet:  Please close your existing spreadsheet and retry.", False)
        Else
            ShowMessage(Me.Name & " - CreateSpreadsheet:  " & Err.Number & " " & Err.Description, True)
        End If
        ' Excel is closed and released as above, when the error came after it started.
        If xlWorkBook IsNot Nothing Then xlWorkBook.Close()
        If xlApp IsNot Nothing Then xlApp.Quit()
        releaseObject(xlApp)
        releaseObject(xlWorkBook)
        releaseObject(xlWorkSheet)
    End Sub

    ''' <summary>
    ''' The WHERE clause keeps attendee rows of the current reunion that have attendee names, a
    ''' positive count or a positive payment; the radio buttons then add one status filter and pick
    ''' the sort order.
    ''' </summary>
    Private Sub BuildSQL()
        sReportString = "SELECT Reunions.ReunionID, Reunions.Description, Seniors.FullName, Seniors.CurrentName, Seniors.LastName, "
        sReportString = sReportString & "Seniors.FirstName, Seniors.EmailAddress, Seniors.PhoneNumber, ReunionAttendees.Attendees, "
        sReportString = sReportString & "ReunionAttendees.NumberAttending, ReunionAttendees.AmountDue, ReunionAttendees.BalanceDue, ReunionAttendees.AmountPaid, "
        sReportString = sReportString & "ReunionAttendees.CheckedIn, ReunionAttendees.Notes, Seniors.City, Seniors.State, Seniors.Country "
        sReportString = sReportString & "FROM (Seniors INNER JOIN ReunionAttendees ON Seniors.IDNumber = ReunionAttendees.IDNumber) "
        sReportString = sReportString & "INNER JOIN Reunions ON ReunionAttendees.ReunionID = Reunions.ReunionID "


        ' The first "(" after WHERE stays open until the ") " added after the status filters, so
        ' each filter is ANDed inside the same group.
        sReportString = sReportString & "WHERE ((Reunions.ReunionID = " & iReunionID & ") AND "
        sReportString = sReportString & "(((ReunionAttendees.Attendees Is Not Null) And Not (ReunionAttendees.Attendees = '')) "
        sReportString = sReportString & "OR (ReunionAttendees.NumberAttending > 0) "
        sReportString = sReportString & "OR (ReunionAttendees.AmountPaid > 0))"

        ' Only the first checked button among 6 to 9 adds a filter; RadioButton6 adds none.
        If RadioButton6.Checked = True Then 'Show All
            'Nothing to add to sql string.

            'Show Paid only
        ElseIf RadioButton7.Checked = True Then 'Paid In Full
            ' Paid in full needs both a zero balance and payment equal to the amount due.
            sReportString = sReportString & "AND ((ReunionAttendees.BalanceDue = 0) and (ReunionAttendees.AmountPaid = ReunionAttendees.AmountDue))"

            'Balance Due
        ElseIf RadioButton8.Checked = True Then 'Balance due
            ' Includes rows that still owe money and rows that overpaid.
            sReportString = sReportString & "AND ((ReunionAttendees.BalanceDue > 0) Or (ReunionAttendees.AmountPaid > ReunionAttendees.AmountDue))"

            'Needs Attention Only
        ElseIf RadioButton9.Checked = True Then 'Needs attention
            ' Catches records whose stored balance disagrees with due minus paid, or is negative;
            ' for example, due 100, paid 60 and balance 30 is listed because 100 - 60 = 40, not
            ' 30.
            sReportString = sReportString & "AND ((ReunionAttendees.AmountDue) - (ReunionAttendees.AmountPaid) <> (ReunionAttendees.BalanceDue) or (ReunionAttendees.BalanceDue < 0))"
        End If

        'ORder By clauses
        sReportString = sReportString & ") "
        ' The first checked button among 1 to 5 sets the order; if none is checked, last name then
        ' first name is used.
        If RadioButton1.Checked = True Then 'Last Name, First Name
            sReportString = sReportString & "ORDER BY Seniors.LastName, Seniors.FirstName"
        ElseIf RadioButton2.Checked = True Then 'Current Last Name, First Name
            sReportString = sReportString & "ORDER BY Seniors.CurrentLastName, Seniors.FirstName"
        ElseIf RadioButton3.Checked = True Then 'State, Last Name, First Name
            sReportString = sReportString & "ORDER BY Seniors.State, Seniors.LastName, Seniors.FirstName"
        ElseIf RadioButton4.Checked = True Then 'State, City, Last Name, First Name
            sReportString = sReportString & "ORDER BY Seniors.State, Seniors.City, Seniors.LastName, Seniors.FirstName"
        ElseIf RadioButton5.Checked = True Then 'Country, City, Last Name, First Name
            sReportString = sReportString & "ORDER BY Seniors.Country, Seniors.City, Seniors.LastName, Seniors.FirstName"
        Else 'Default
            sReportString = sReportString & "ORDER BY Seniors.LastName, Seniors.FirstName"
        End If

    End Sub

    ''' <summary>
    ''' The path box is blanked before the dialog, so cancelling leaves it empty and a later export
    ''' does nothing.
    ''' </summary>
    Private Sub cmdDestFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDestFolder.Click
        Dim dlgFolder As New FolderBrowserDialog
        Dim sPath As String = ""

        txtPath.Text = ""
        dlgFolder.ShowNewFolderButton = True
        If dlgFolder.ShowDialog() = DialogResult.OK Then

            sReportLocation = dlgFolder.SelectedPath
            ' A fixed file name is added to the chosen folder; the user may edit it in the box
            ' before exporting.
            txtPath.Text = sReportLocation & "\ReunionAttendeeReport.xlsx"
            sPath = Trim("" & txtPath.Text)
            sQueryString = "UPDATE SystemConfiguration SET "
            sQueryString = sQueryString & "DefaultReunionSpreadsheetLocation = @Location "
            ' The full path, file name included, is written to the configuration row with RecordID
            ' 1 as the default spreadsheet location.
            sQueryString = sQueryString & "WHERE RecordID = 1"

            If gconDatabaseCNX4.State = ConnectionState.Closed Then gconDatabaseCNX4.Open()
            Dim cmd As SqlCommand
            cmd = New SqlCommand(sQueryString, gconDatabaseCNX4)
            ' The path goes in as a parameter, so quotes or other characters in folder names
            ' cannot change the UPDATE statement.
            cmd.Parameters.AddWithValue("@Location", sPath)
            cmd.ExecuteNonQuery()

            ShowMessage("Please replace 'ReunionAttendeeReport.xlsx' with any file name you wish.", False)

        End If
    End Sub


    ''' <summary>
    ''' ClearForm must run before the default location is put into txtPath, because it blanks that
    ''' box.
    ''' </summary>
    Private Sub ReportingAttendees_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gsFormHeader & ":  Generate Reunion Attendee Reports"

        bFormLoad = True
        ClearForm()
        Me.Top = 0
        Me.Left = 0

        FillComboBox()
        txtPath.Text = gsDefaultReunionSpreadsheetLocation

        bFormLoad = False
    End Sub

    ''' <summary>
    ''' Each combo entry is "description, date between # signs, five-digit ID", separated by runs of
    ''' spaces; cmbReunions_SelectedValueChanged parses this layout back, so the two must be changed
    ''' together.
    ''' </summary>
    Public Sub FillComboBox()

        Dim cmd As SqlCommand
        Dim sDescription As String = ""
        Dim sDatePart As String = ""
        Dim sReunionID As String = ""
        Dim iLen As Integer = 0

        On Error GoTo ErrorRoutine

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        lblReunionDate.Text = ""
        lblReunionID.Text = ""
        ' A blank first entry lets the list start with nothing chosen; selecting it is ignored by
        ' the change handler.
        cmbReunions.Items.Add("")

        sQueryString = "Select ReunionID, Description, ReunionDate "
        sQueryString = sQueryString & "FROM Reunions "
        sQueryString = sQueryString & "Order by ReunionDate"
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        cmd = New SqlCommand(sQueryString, gconDatabaseCNX)
        Using dr As SqlDataReader = cmd.ExecuteReader

            If dr.HasRows = True Then
                Do While dr.Read()
                    ' Left-pads the ID to five digits: ID 42 gives "0000042", length 7, and Mid
                    ' from position 3 for 5 characters gives "00042".
                    sReunionID = "00000" & Trim("" & dr("ReunionID"))
                    iLen = Len(sReunionID)
                    sReunionID = Mid(sReunionID, iLen - 4, 5)
                    sDescription = Trim("" & dr("Description"))

                    ' Rows with no valid date get an empty date part, so the entry holds no # and
                    ' the change handler leaves the description and date labels blank.
                    If IsDate(dr("ReunionDate")) = True Then
                        iMonthDatePart = DatePart("m", dr("ReunionDate"))
                        iDayDatePart = DatePart("d", dr("ReunionDate"))
                        iYearDatePart = DatePart("yyyy", dr("ReunionDate"))
                        sDatePart = "#" & iMonthDatePart & "/" & iDayDatePart & "/" & iYearDatePart & "#"
                    Else
                        sDatePart = ""
                    End If

                    cmbReunions.Items.Add(sDescription & "    " & sDatePart & "     " & sReunionID)

                Loop
            End If
        End Using

        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub


' Errors show the number and description; the wait cursor is not reset on this path.
ErrorRoutine:
        ShowMessage(Me.Name & " - FillComboBox:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Reads back the layout built by FillComboBox, so the ID must be the last five characters of
    ''' the entry.
    ''' </summary>
    Private Sub cmbReunions_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReunions.SelectedValueChanged

        Dim sReunion As String = ""
        Dim iLen As Integer = 0
        Dim cmd As SqlCommand
        Dim sDescription As String = ""
        Dim sDate As String = ""
        Dim iPoundSignLocation As Integer = 0

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        sReunion = Trim("" & cmbReunions.Text)
        If sReunion = "" Then Exit Sub
        iLen = Len(sReunion)
        iPoundSignLocation = InStr(sReunion, "#")
        If iPoundSignLocation > 0 Then
            sDescription = Trim("" & Mid(sReunion, 1, iPoundSignLocation - 1))
            ' A 12-character slice from the first # covers the longest month/day form; shorter
            ' dates pull in trailing spaces that Trim drops before the # signs are removed.
            sDate = Trim("" & Mid(sReunion, iPoundSignLocation, 12))
            sDate = Replace(sDate, "#", "")
        End If

        sReunion = Mid(sReunion, iLen - 4, 5)
        ' Prefixing 0 and converting under Option Strict Off turns "00042" into 42.
        iReunionID = 0 & sReunion
        lblReunionID.Text = iReunionID

        lblReunionDescription.Text = sDescription
        lblReunionDate.Text = sDate

        'Fill in Cost Per Attendee
        sQueryString = "Select ChargePerAttendee "
        sQueryString = sQueryString & "FROM Reunions "
        ' The ID is a number parsed from the combo text, so only digits reach this query string.
        sQueryString = sQueryString & "Where ReunionID = " & iReunionID

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        cmd = New SqlCommand(sQueryString, gconDatabaseCNX)
        Using dr As SqlDataReader = cmd.ExecuteReader

            If dr.HasRows = True Then
                Do While dr.Read()
                    ' A null charge becomes "0" and so 0.0; if several rows came back, the last
                    ' one would win.
                    dCostPerPerson = 0 & dr("ChargePerAttendee")
                Loop
            End If
        End Using

        lblCostPerPerson.Text = dCostPerPerson
        ' The create button is enabled only after a non-blank reunion has been selected.
        cmdCreateSpreadsheet.Enabled = True

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
