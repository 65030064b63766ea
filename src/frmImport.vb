Imports System.IO

Public Class frmImport
    Dim sTableName As String = ""
    Dim sFieldName As String = ""
    Dim sFieldType As String = ""
    Dim sFieldLength As String = ""
    Dim sPrimaryKey As String = ""
    Dim sRequired As String = ""
    Dim sNotes As String = ""
    ''' <summary>
    ''' Holds the trimmed path read back from lblImportSpreadsheet when Load is clicked, and is
    ''' handed to ImportRecords.
    ''' </summary>
    Dim sSpreadsheetToImport As String = ""

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the caption from the shared gsFormHeader and docks the form at the top-left corner.
    ''' ClearForm then leaves Load disabled until a workbook has been chosen and previewed.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gsFormHeader & ":  Import Spreadsheet Data"
        Me.Top = 0
        Me.Left = 0
        Call ClearForm()
    End Sub

    ''' <summary>
    ''' Blanks the path label and all twelve column labels, and disables cmdLoad. Only a successful
    ''' LoadLabels turns cmdLoad back on, so an import cannot start without a previewed file.
    ''' </summary>
    Private Sub ClearForm()
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo PROC_ERR

        lblImportSpreadsheet.Text = ""
        lblSource1.Text = ""
        lblSource2.Text = ""
        lblSource3.Text = ""
        lblSource4.Text = ""
        lblSource5.Text = ""
        lblSource6.Text = ""
        lblSource7.Text = ""
        lblSource8.Text = ""
        lblSource9.Text = ""
        lblSource10.Text = ""
        lblSource11.Text = ""
        lblSource12.Text = ""

        cmdLoad.Enabled = False

        Cursor.Current = Cursors.Default

        Exit Sub

PROC_ERR:
        ShowMessage(Me.Name & " - ClearForm:  " & Err.Number & " " & Err.Description, True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Imports from the path shown in the label rather than calling the dialog again, so it uses
    ''' whatever file cmdFindAttachment last previewed.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo PROC_ERR

        ' Concatenating with "" turns a Nothing label text into an empty string before Trim, so
        ' the emptiness test below works.
        sSpreadsheetToImport = Trim("" & lblImportSpreadsheet.Text)
        If sSpreadsheetToImport = "" Then
            ShowMessage("Please select a spreadsheet to import", False)
            Exit Sub
        End If


        Call ImportRecords(sSpreadsheetToImport)

        Cursor.Current = Cursors.Default

        Exit Sub

PROC_ERR:
        ShowMessage(Me.Name & " - cmdLoad_Click:  " & Err.Number & " " & Err.Description, True)
        Exit Sub
    End Sub

    Private Sub cmdFindAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindAttachment.Click
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo PROC_ERR

        ' OpenFile returns an empty string when the dialog is cancelled, which is reported here
        ' instead of previewing.
        Dim sImportFileName As String = OpenFile()

        If sImportFileName = "" Then
            ShowMessage("Please select a file!", False)
        Else
            lblImportSpreadsheet.Text = sImportFileName

            ' The label is set first so that cmdLoad_Click can read the path back later, even if
            ' the preview then fails.
            Call LoadLabels(sImportFileName)
        End If

        Cursor.Current = Cursors.Default

        Exit Sub

PROC_ERR:
        ShowMessage(Me.Name & " - cmdFindAttachment_Click:  " & Err.Number & " " & Err.Description, True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the workbook through late-bound Excel automation and shows row 1, columns 1 to 12, in
    ''' the twelve labels as a preview of the headings. ImportRecords reads the data in the same
    ''' column order.
    ''' </summary>
    Public Sub LoadLabels(ByVal sSpreadsheetToImport As String)
        Dim iRow As Integer = 0
        Dim iColumn As Integer = 0

        ' These objects are created before On Error is set, so a failure to start Excel or open
        ' the file is raised to the caller, whose own handler reports it.
        Dim oXL As Object = CreateObject("Excel.Application")
        Dim oWB As Object = oXL.Workbooks.Open(sSpreadsheetToImport)
        Dim oSheet As Object = oWB.Worksheets(1)

        Cursor.Current = Cursors.WaitCursor
        On Error GoTo PROC_ERR

        ' The reference to the first worksheet is released and replaced by the sheet named
        ' "Sheet1". A workbook without a sheet of that name goes to PROC_ERR.
        releaseObject(oSheet)
        oSheet = oWB.Sheets("Sheet1")           'This is the name of the individual worksheet in your workbook 

        iRow = 1
        iColumn = 1

        lblSource1.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 2
        lblSource2.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 3
        lblSource3.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 4
        lblSource4.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 5
        lblSource5.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 6
        lblSource6.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 7
        lblSource7.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 8
        lblSource8.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 9
        lblSource9.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 10
        lblSource10.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 11
        lblSource11.Text = oSheet.Cells(iRow, iColumn).value
        iColumn = 12
        lblSource12.Text = oSheet.Cells(iRow, iColumn).value

        ' The workbook is closed and Excel quit before the COM references are released. Releasing
        ' alone would leave the Excel process running.
        oWB.Close()             '     This closes your workbook
        oXL.Quit()              '      This closes your instance of Excel

        ' Call this procedure for all Com objects used or Excel will still be in memory
        releaseObject(oXL)
        releaseObject(oWB)
        releaseObject(oSheet)

        ' cmdLoad is enabled only after all twelve headings were read without error.
        cmdLoad.Enabled = True

        Cursor.Current = Cursors.Default

        Exit Sub

' The error path repeats the close, quit and release steps so that a failed preview does not leave
' Excel open, and it leaves cmdLoad disabled.
PROC_ERR:
        ShowMessage(Me.Name & " - LoadLabels:  " & Err.Number & " " & Err.Description, True)
        oWB.Close()
        oXL.Quit()
        releaseObject(oXL)
        releaseObject(oWB)
        releaseObject(oSheet)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shows a file dialog limited to .xls and .xlsx files, starting in C:\. It returns the full
    ''' selected path, or an empty string for any result other than OK.
    ''' </summary>
    Public Function OpenFile() As String
        Dim sFilename As String = ""
        Dim diaOpen As New OpenFileDialog

        'Add filters for the files you want to display
        diaOpen.Filter = "Excel Worksheets|*.xls;*.xlsx"
        diaOpen.InitialDirectory = "C:\"

        'Check to make sure a file was selected
        If diaOpen.ShowDialog() = DialogResult.OK Then
            'Return to the filename to the calling procedure
            'Full path is returned
            sFilename = diaOpen.FileName
        End If
        Return sFilename
    End Function

    ''' <summary>
    ''' Reads Sheet1 row by row from row 2 and sends one INSERT into Seniors per row through
    ''' InsertIntoTable. It stops at the first row whose first two columns are both blank, or after
    ''' row 5001. Column order must match the headings that LoadLabels previews.
    ''' </summary>
    Public Sub ImportRecords(ByVal sSpreadsheetToImport As String)

        Dim iRow As Integer = 0
        Dim iColumn As Integer = 0
        Dim iRows As Integer = 0
        Dim iDeceased As Integer = 0
        Dim sFirstName As String = ""
        Dim sLastName As String = ""
        Dim sFullName As String = ""
        Dim sAddressLine1 As String = ""
        Dim sCity As String = ""
        Dim sState As String = ""
        Dim sZip As String = ""
        Dim sCountry As String = ""
        Dim sPhoneNumber As String = ""
        Dim sEmailAddress As String = ""
        Dim bNameChanged As Boolean = False

        Dim sCurrentLastName As String = ""
        Dim sCurrentFullName As String = ""
        Dim sNotes As String = ""
        Dim sDeceased As String = ""

        Dim oXL As Object = CreateObject("Excel.Application")
        Dim oWB As Object = oXL.Workbooks.Open(sSpreadsheetToImport)
        Dim oSheet As Object = oWB.Worksheets(1)

        Cursor.Current = Cursors.WaitCursor
        On Error GoTo PROC_ERR

        releaseObject(oSheet)
        oSheet = oWB.Sheets("Sheet1")           'This is the name of the individual worksheet in your workbook 
        ' Row 1 holds the headings, so data starts at row 2.
        iRow = 2
        Do
            iColumn = 1
            sLastName = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 2
            sFirstName = Trim("" & oSheet.Cells(iRow, iColumn).value)

            ' A row with only a last name or only a first name is still imported; only a row blank
            ' in both columns ends the import.
            If sLastName = "" And sFirstName = "" Then
                Exit Do
            End If

            iColumn = 3
            sCurrentLastName = Trim("" & oSheet.Cells(iRow, iColumn).value)

            ' Column 3 is the current last name. When it is blank it defaults to the last name,
            ' and bNameChanged is set only when it differs from column 1.
            If sCurrentLastName = "" Then
                sCurrentLastName = sLastName
                bNameChanged = False
            Else
                If sCurrentLastName = sLastName Then
                    bNameChanged = False
                Else
                    bNameChanged = True
                End If
            End If

            iColumn = 4
            sEmailAddress = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 5
            sPhoneNumber = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 6
            sDeceased = Trim("" & oSheet.Cells(iRow, iColumn).value)
            ' Only the exact texts "True", "Yes" or "1" mark the row as deceased. An Excel boolean
            ' TRUE becomes "True" when concatenated with "", so it counts. Anything else,
            ' including blank, gives 0.
            If sDeceased = "True" Or sDeceased = "Yes" Or sDeceased = "1" Then
                iDeceased = 1
            Else
                iDeceased = 0
            End If
            iColumn = 7
            sAddressLine1 = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 8
            sCity = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 9
            sState = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 10
            sZip = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 11
            sCountry = Trim("" & oSheet.Cells(iRow, iColumn).value)
            iColumn = 12
            sNotes = Trim("" & oSheet.Cells(iRow, iColumn).value)

            ' The labels show the raw values of the row being imported, before quote doubling.
            ' Me.Refresh below repaints them so the user can follow progress.
            lblSource1.Text = sLastName
            lblSource2.Text = sFirstName
            lblSource3.Text = sCurrentLastName
            lblSource4.Text = sEmailAddress
            lblSource5.Text = sPhoneNumber
            lblSource6.Text = sDeceased
            lblSource7.Text = sAddressLine1
            lblSource8.Text = sCity
            lblSource9.Text = sState
            lblSource10.Text = sZip
            lblSource11.Text = sCountry
            lblSource12.Text = sNotes

            ' Single quotes are doubled so that each value can sit inside a quoted SQL string
            ' literal. For example, O'Brien becomes O''Brien.
            sLastName = Replace(sLastName, "'", "''")
            sFirstName = Replace(sFirstName, "'", "''")
            sCurrentLastName = Replace(sCurrentLastName, "'", "''")
            sEmailAddress = Replace(sEmailAddress, "'", "''")
            sPhoneNumber = Replace(sPhoneNumber, "'", "''")
            sAddressLine1 = Replace(sAddressLine1, "'", "''")
            sCity = Replace(sCity, "'", "''")
            sState = Replace(sState, "'", "''")
            sZip = Replace(sZip, "'", "''")
            sCountry = Replace(sCountry, "'", "''")
            sNotes = Replace(sNotes, "'", "''")

            ' The full name is built from the already escaped parts, so it needs no further quote
            ' doubling.
            sFullName = sFirstName & " " & sLastName
            ' For a row with first name Mary, last name Smith and current last name Jones,
            ' CurrentName becomes "Mary Smith Jones". Without a name change it is just "Mary
            ' Smith".
            If bNameChanged = True Then
                sCurrentFullName = sFullName & " " & sCurrentLastName
                bNameChanged = False
            Else
                sCurrentFullName = sFullName
            End If

            ' The statement is built in the shared sQueryString. DoNotContact, ReunionCommittee
            ' and the three Verified flags are always inserted as 0, and Deceased takes iDeceased.
            sQueryString = "INSERT INTO Seniors (LastName, FirstName, FullName, CurrentLastName, CurrentName, AddressLine1, "
            sQueryString += "City, State, Zip, Country, EmailAddress, PhoneNumber, Notes, DoNotContact, "
            sQueryString += "ReunionCommittee, AddressVerified, EmailVerified, PhoneVerified, Deceased) "
            sQueryString += "Values ('" & sLastName & "', '" & sFirstName & "', '" & sFullName & "', "
            sQueryString += "'" & sCurrentLastName & "', '" & sCurrentFullName & "', '" & sAddressLine1 & "', "
            sQueryString += "'" & sCity & "', '" & sState & "', '" & sZip & "', '" & sCountry & "', '" & sEmailAddress & "', "
            sQueryString += "'" & sPhoneNumber & "', '" & sNotes & "', 0, 0, 0, 0, 0, " & iDeceased & ")"

            Call InsertIntoTable(sQueryString)
            Me.Refresh()
            ' The loop condition stops after row 5001 has been processed, so at most 5000 data
            ' rows are read.
            iRow += 1

        Loop Until iRow > 5001

        oWB.Close()             '     This closes your workbook
        oXL.Quit()              '      This closes your instance of Excel

        ' Call this procedure for all Com objects used or Excel will still be in memory
        releaseObject(oXL)
        releaseObject(oWB)
        releaseObject(oSheet)

        ' iRow stops on the first row with no name, or at 5002 when the 5000-row limit ends the loop.
        iRows = iRow - 2
        If iRow > 5001 Then ShowMessage("Only the first 5000 rows of a spreadsheet are imported.", False)

        ShowMessage(iRows & " records have been imported.", False)
        Cursor.Current = Cursors.Default
        Exit Sub

' Rows inserted before the error stay in the table. The user sees only the error, not a count, and
' Excel is shut down as on the normal path.
PROC_ERR:
        ShowMessage(Me.Name & " - ImportRecords:  " & Err.Number & " " & Err.Description, True)
        oWB.Close()
        oXL.Quit()
        releaseObject(oXL)
        releaseObject(oWB)
        releaseObject(oSheet)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Marshal.ReleaseComObject drops the runtime wrapper's reference to the Excel object, and any
    ''' exception is swallowed. Because obj is passed ByVal, setting it to Nothing clears only the
    ''' local copy. GC.Collect runs on every call, whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        ' Call this procedure for all Com objects used or Excel will still be in memory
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
    ''' Each checked box selects a group of tables to empty through ProcessSQLString. With both
    ''' boxes checked, ReunionAttendees and ReunionActivityAttendees are truncated twice. The
    ''' message appears only if at least one box was checked.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim bDataDeleted As Boolean = False

        If chkClassmate.Checked = True Then
            ' Clearing Seniors also empties both attendee tables.
            sQueryString = "Truncate Table Seniors"
            Call ProcessSQLString(sQueryString)
            sQueryString = "Truncate Table ReunionAttendees"
            Call ProcessSQLString(sQueryString)
            sQueryString = "Truncate Table ReunionActivityAttendees"
            Call ProcessSQLString(sQueryString)
            bDataDeleted = True
        End If
        If chkReunion.Checked = True Then
            sQueryString = "Truncate Table Reunions"
            Call ProcessSQLString(sQueryString)
            sQueryString = "Truncate Table ReunionActivities"
            Call ProcessSQLString(sQueryString)
            sQueryString = "Truncate Table ReunionAttendees"
            Call ProcessSQLString(sQueryString)
            sQueryString = "Truncate Table ReunionActivityAttendees"
            Call ProcessSQLString(sQueryString)
            bDataDeleted = True
        End If
        If bDataDeleted = True Then
            ShowMessage("Your test data has been deleted.", False)
        End If

    End Sub

End Class
