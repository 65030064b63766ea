' Import Spreadsheet Data (frmImport).
Imports ClosedXML.Excel
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class ImportTests

    ''' <summary>Writes Sheet1 with a heading row and the given rows to a new .xlsx.</summary>
    Private Shared Function WriteSheet(ByVal ParamArray aRows()() As String) As String
        ' The name is stamped with the time, so a file left by an earlier run is never
        ' overwritten.
        Dim sPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "Import" & DateTime.Now.ToString("HHmmssfff") & ".xlsx")
        Using book As New XLWorkbook()
            Dim sheet As IXLWorksheet = book.Worksheets.Add("Sheet1")
            ' The twelve headings go in row 1, and the form shows them as lblSource1 to
            ' lblSource12.
            Dim aHeadings() As String = {"Last", "First", "Married", "Email", "Phone", "Deceased", "Street", "City", "State", "Zip", "Country", "Notes"}
            For c As Integer = 0 To 11
                sheet.Cell(1, c + 1).Value = aHeadings(c)
                For r As Integer = 0 To aRows.Length - 1
                    ' A row shorter than twelve values leaves its last cells empty. {"", ""} thus
                    ' makes a row with no name.
                    If c < aRows(r).Length Then sheet.Cell(r + 2, c + 1).Value = aRows(r)(c)
                Next
            Next
            book.SaveAs(sPath)
        End Using
        Return sPath
    End Function

    Private Shared Sub OpenImport()
        MyProject.Forms.frmMDI.ImportSpreadsheetDataToolStripMenuItem.PerformClick()
        Pump()
    End Sub

    Public Shared Sub ImportShowsHeadingsLoadsRowsUntilNoNameAndDeletesTestData()
        NewDatabase("Import")
        ' Row 1 has apostrophes to exercise quoting, a married name, Deceased "Yes" and a zip with
        ' a leading zero. Row 3 has no name, so the import stops there and "After, Gap" is never
        ' read, which gives 2 records.
        Dim sPath As String = WriteSheet(
            {"O'Brien", "Pat", "Smith", "pat@example.org", "555-0101", "Yes", "1 Main St", "Springfield", "IL", "01234", "USA", "Class 'clown'"},
            {"Jones", "Ann", "", "", "", "No"},
            {"", ""},
            {"After", "Gap"})
        OpenImport()
        With MyProject.Forms.frmImport
            Check(Not .cmdLoad.Enabled, "Load waits for a file")
            FileAnswers.Enqueue(sPath)
            .cmdFindAttachment.PerformClick()
            Pump()
            Check(.lblImportSpreadsheet.Text = sPath AndAlso .lblSource1.Text = "Last" AndAlso .lblSource6.Text = "Deceased" AndAlso .lblSource12.Text = "Notes", "row-1 headings shown")
            Check(.cmdLoad.Enabled, "Load enabled")
            .cmdLoad.PerformClick()
            Pump()
        End With
        Check(Messages.Last() = "2 records have been imported.", "count reported")
        ' A count of 2 rather than 3 shows that the row after the gap was not imported.
        Check(Scalar("SELECT COUNT(*) FROM Seniors") = 2, "stops at the first row with no name")
        ' CurrentName joins first, last and married name: "Pat O'Brien Smith". The zip keeps its
        ' leading zero as "01234".
        Check(Scalar("SELECT CurrentName FROM Seniors WHERE LastName = @p0 AND Deceased = 1 AND Zip = '01234' AND Notes = @p1", "O'Brien", "Class 'clown'") = "Pat O'Brien Smith", "flags, quotes and married name")
        ' With an empty married name, CurrentLastName takes the last name. Deceased "No" is stored
        ' as 0.
        Check(Scalar("SELECT CurrentName FROM Seniors WHERE LastName = 'Jones' AND CurrentLastName = 'Jones' AND Deceased = 0") = "Ann Jones", "unmarried row")

        ' The reunion rows give the delete checks something to remove.
        InsertIntoTable("INSERT INTO Reunions (Description) Values ('Tenth')")
        InsertIntoTable("INSERT INTO ReunionAttendees (IDNumber, ReunionID, Attendees) Values (1, 1, 'Pat')")
        Messages.Clear()
        MyProject.Forms.frmImport.cmdDelete.PerformClick()
        Pump()
        ' With neither box ticked, Delete removes nothing and shows no message.
        Check(Messages.Count = 0 AndAlso Scalar("SELECT COUNT(*) FROM Seniors") = 2, "no box checked deletes nothing")
        ' The reunion box alone empties Reunions and ReunionAttendees but must keep the
        ' classmates.
        MyProject.Forms.frmImport.chkReunion.Checked = True
        MyProject.Forms.frmImport.cmdDelete.PerformClick()
        Pump()
        Check(Messages.SequenceEqual({"Your test data has been deleted."}), "deleted message")
        Check(Scalar("SELECT COUNT(*) FROM Reunions") = 0 AndAlso Scalar("SELECT COUNT(*) FROM ReunionAttendees") = 0, "reunion tables emptied")
        Check(Scalar("SELECT COUNT(*) FROM Seniors") = 2, "classmates kept")
        MyProject.Forms.frmImport.chkReunion.Checked = False
        ' The classmate box alone empties Seniors.
        MyProject.Forms.frmImport.chkClassmate.Checked = True
        MyProject.Forms.frmImport.cmdDelete.PerformClick()
        Pump()
        Check(Scalar("SELECT COUNT(*) FROM Seniors") = 0, "classmates emptied")
    End Sub

    Public Shared Sub CancelledFileChoiceAsksForAFile()
        NewDatabase("ImportNone")
        OpenImport()
        ' No path is queued, so the file dialog acts as cancelled.
        MyProject.Forms.frmImport.cmdFindAttachment.PerformClick()
        Pump()
        Check(Messages.SequenceEqual({"Please select a file!"}), "asks for a file")
        ' After a cancel, Load must stay disabled and no headings may be shown.
        Check(Not MyProject.Forms.frmImport.cmdLoad.Enabled AndAlso MyProject.Forms.frmImport.lblSource1.Text = "", "nothing loaded")
    End Sub

End Class
