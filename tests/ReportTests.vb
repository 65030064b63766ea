' Generate ClassMate Reports (frmReporting) and Generate Reunion Attendee Reports
' (frmReportingAttendees).
Imports ClosedXML.Excel
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class ReportTests

    Private Shared Function AddClassmate(ByVal sLast As String, ByVal sFirst As String, ByVal sState As String, ByVal sEmail As String, Optional ByVal iDeceased As Integer = 0) As Integer
        Scalar("INSERT INTO Seniors (LastName, FirstName, FullName, CurrentLastName, CurrentName, State, EmailAddress, Deceased) Values (@p0, @p1, @p2, @p0, @p2, @p3, @p4, @p5)",
               sLast, sFirst, sFirst & " " & sLast, sState, sEmail, iDeceased)
        Return Scalar("SELECT MAX(IDNumber) FROM Seniors")
    End Function

    Private Shared Function AddReunion(ByVal sDescription As String) As Integer
        ' The date and the charge of 50 are fixed here, and the attendee report test expects them
        ' back in its reunion labels as "7/4/2025" and "50".
        Scalar("INSERT INTO Reunions (Description, ReunionDate, ChargePerAttendee) Values (@p0, @p1, 50)", sDescription, New Date(2025, 7, 4))
        Return Scalar("SELECT MAX(ReunionID) FROM Reunions")
    End Function

    ''' <summary>
    ''' NumberAttending is 2 for any non-empty attendee text and 0 for an empty one, and CheckedIn
    ''' is always 0. Due, paid and balance are stored exactly as passed, with nothing derived, so a
    ''' test can store a balance that differs from due minus paid.
    ''' </summary>
    Private Shared Sub AddAttendee(ByVal iID As Integer, ByVal iReunion As Integer, ByVal sAttendees As String, ByVal dDue As Decimal, ByVal dPaid As Decimal, ByVal dBalance As Decimal, Optional ByVal sNotes As String = "")
        Scalar("INSERT INTO ReunionAttendees (IDNumber, ReunionID, Attendees, NumberAttending, AmountDue, AmountPaid, BalanceDue, CheckedIn, Notes) Values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 0, @p7)",
               iID, iReunion, sAttendees, If(sAttendees = "", 0, 2), dDue, dPaid, dBalance, sNotes)
    End Sub

    Private Shared Function NewFolder() As String
        ' The time down to milliseconds keeps folders from separate tests apart, and the folder is
        ' created at once so the report can be written into it.
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "Report" & DateTime.Now.ToString("HHmmssfff"))
        IO.Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    ''' <summary>The sheet's rows, each as the formatted text of its first 17 cells.</summary>
    Private Shared Function ReadSheet(ByVal sPath As String) As List(Of String())
        Dim lRows As New List(Of String())
        Using book As New XLWorkbook(sPath)
            Dim sheet As IXLWorksheet = book.Worksheet("Sheet1")
            ' Every row from the first through the last used one is read, so a heading-only sheet
            ' gives one row.
            For r As Integer = 1 To sheet.LastRowUsed().RowNumber()
                Dim iRow As Integer = r
                ' r is copied into iRow for the lambda. Formatted text is what the checks compare,
                ' such as "$100.00" or "False", and the fixed 17 columns give "" for cells past
                ' the last heading.
                lRows.Add(Enumerable.Range(1, 17).Select(Function(c) sheet.Cell(iRow, c).GetFormattedString()).ToArray())
            Next
        End Using
        Return lRows
    End Function

    Public Shared Sub ClassmateReportWritesMatchingRowsInOrderToChosenFolder()
        NewDatabase("Report")
        ' Cole has no email and is left out of the expected rows. Zoe Young is added first but
        ' expected last, so the order comes from the report's sort and not from insertion order.
        AddClassmate("Young", "Zoe", "TX", "zoe@example.org")
        AddClassmate("Adams", "Al", "TX", "al@example.org")
        AddClassmate("Brown", "Bo", "AK", "bo@example.org")
        AddClassmate("Cole", "Cy", "AK", "")
        MyProject.Forms.frmMDI.GenerateClassMateReportsToolStripMenuItem.PerformClick()
        Pump()
        Dim sFolder As String = NewFolder()
        With MyProject.Forms.frmReporting
            ' The queued folder is taken by the runner's timer when cmdDestFolder opens its folder
            ' dialog.
            FileAnswers.Enqueue(sFolder)
            .cmdDestFolder.PerformClick()
            Pump()
            ' Choosing a folder also stores it in SystemConfiguration record 1, with a backslash
            ' and "ClassmateReport.xlsx" appended.
            Check(Scalar("SELECT DefaultSpreadsheetLocation FROM SystemConfiguration WHERE RecordID = 1") = sFolder & "\ClassmateReport.xlsx", "folder saved as the default")
            ' The two criteria chosen here give only classmates with an email, ordered by state
            ' and then name, as the check on the first column shows.
            .RadioButton8.PerformClick()
            .RadioButton3.PerformClick()
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
        End With
        Check(Messages.Last() = "Your new spreadsheet can be found at: " & sFolder, "where it is")
        Dim lRows As List(Of String()) = ReadSheet(IO.Path.Combine(sFolder, "ClassmateReport.xlsx"))
        ' The report writes 14 headings, so the three trailing empty cells are the extra columns
        ' ReadSheet reads.
        Check(String.Join("|", lRows(0)) = "Full Name|Current Name|Last Name|First Name|Email Address|Phone Number|Street Address|City|State|Zip|Country|Notes|Do Not Contact|Deceased|||", "heading row")
        Check(String.Join(",", lRows.Skip(1).Select(Function(r) r(0))) = "Bo Brown,Al Adams,Zoe Young", "classmates with email by state, name")
        ' Column indexes 4, 8 and 13 hold the email, state and Deceased values, and Deceased is
        ' shown as "False".
        Check(lRows(1)(4) = "bo@example.org" AndAlso lRows(1)(8) = "AK" AndAlso lRows(1)(13) = "False", "row values")
    End Sub

    Public Shared Sub ReunionReportNeedsReunionAndAddsAttendeeColumnsNoRowsSaySo()
        NewDatabase("ReportReunion")
        Dim iAdams As Integer = AddClassmate("Adams", "Al", "TX", "al@example.org")
        ' Brown is the only classmate whose Deceased flag is set, and he has no attendee row.
        AddClassmate("Brown", "Bo", "AK", "bo@example.org", 1)
        Dim iReunion As Integer = AddReunion("Tenth")
        AddAttendee(iAdams, iReunion, "Al and Amy", 100, 100, 0, "Vegan")
        MyProject.Forms.frmMDI.GenerateClassMateReportsToolStripMenuItem.PerformClick()
        Pump()
        Dim sPath As String = IO.Path.Combine(NewFolder(), "Tenth.xlsx")
        With MyProject.Forms.frmReporting
            ' Setting the path directly skips the folder dialog.
            .txtPath.Text = sPath
            .RadioButton10.PerformClick()
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
            ' With RadioButton10 chosen and no reunion selected, the two prompts appear in this
            ' order and no file is written.
            Check(Messages.SequenceEqual({"Please select a reunion to report on.", "Please select your report criteria."}) AndAlso Not IO.File.Exists(sPath), "reunion needed")
            ' With index 1 chosen, the rows come from Tenth, the reunion added above.
            .cmbReunions.SelectedIndex = 1
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
            Dim lRows As List(Of String()) = ReadSheet(sPath)
            ' There are two rows, the headings and Al Adams. A reunion report adds Attendees and
            ' Reunion Notes as the 15th and 16th columns.
            Check(lRows.Count = 2 AndAlso lRows(0)(14) = "Attendees" AndAlso lRows(0)(15) = "Reunion Notes", "attendee headings")
            Check(lRows(1)(0) = "Al Adams" AndAlso lRows(1)(14) = "Al and Amy" AndAlso lRows(1)(15) = "Vegan", "attendee row")

            .RadioButton12.PerformClick()
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
            lRows = ReadSheet(sPath)
            ' The same path is overwritten. An empty 15th heading shows that the attendee columns
            ' from the previous reunion report are not carried into this one.
            Check(lRows.Count = 2 AndAlso lRows(1)(0) = "Bo Brown" AndAlso lRows(0)(14) = "", "deceased summary after a reunion report")

            ' Clearing here lets the check count only the message from the next report.
            Messages.Clear()
            .RadioButton7.PerformClick()
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
        End With
        ' No rows match RadioButton7's criteria, so the only message is the text "No records
        ' returned for query:", two spaces, and then the query.
        Check(Messages.Count = 1 AndAlso Messages(0).StartsWith("No records returned for query:  SELECT"), "no rows message")
    End Sub

    Public Shared Sub NotAttendingReportIsForTheChosenReunionAndLeavesOutDeceased()
        NewDatabase("ReportNotAttending")
        Dim iTenth As Integer = AddReunion("Tenth")
        AddAttendee(AddClassmate("Adams", "Al", "TX", ""), iTenth, "Al", 50, 50, 0)
        ' Brown attends only Twentieth, so for Tenth he counts as not attending.
        AddAttendee(AddClassmate("Brown", "Bo", "TX", ""), AddReunion("Twentieth"), "Bo", 50, 50, 0)
        AddClassmate("Cole", "Cy", "TX", "")
        ' Dunn's Deceased flag stays 0 and only CurrentName is marked, so leaving him out must
        ' come from the name text.
        Scalar("UPDATE Seniors SET CurrentName = 'Di Dunn (Deceased)' WHERE IDNumber = @p0", AddClassmate("Dunn", "Di", "TX", ""))
        MyProject.Forms.frmMDI.GenerateClassMateReportsToolStripMenuItem.PerformClick()
        Pump()
        Dim sPath As String = IO.Path.Combine(NewFolder(), "NotAttending.xlsx")
        With MyProject.Forms.frmReporting
            .txtPath.Text = sPath
            .RadioButton11.PerformClick()
            ' FindString picks the reunion by its description rather than by a fixed index.
            .cmbReunions.SelectedIndex = .cmbReunions.FindString("Tenth")
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
        End With
        Check(String.Join(",", ReadSheet(sPath).Skip(1).Select(Function(r) r(0))) = "Bo Brown,Cy Cole", "attending another reunion only is not attending this one; deceased by name left out")
    End Sub

    Public Shared Sub AttendeeReportFiltersPaymentsWithMoneyColumns()
        NewDatabase("Attendees")
        Dim iReunion As Integer = AddReunion("Tenth")
        Dim iOther As Integer = AddReunion("Twentieth")
        AddAttendee(AddClassmate("Adams", "Al", "TX", ""), iReunion, "Al", 100, 100, 0)          ' paid in full
        AddAttendee(AddClassmate("Brown", "Bo", "TX", ""), iReunion, "Bo and Bea", 100, 40, 60)  ' balance due
        AddAttendee(AddClassmate("Cole", "Cy", "TX", ""), iReunion, "Cy", 100, 60, 50)          ' balance wrong
        ' Dunn has an attendee row with no attendees and zero amounts, so NumberAttending is 0.
        AddAttendee(AddClassmate("Dunn", "Di", "TX", ""), iReunion, "", 0, 0, 0)                ' not attending
        AddAttendee(AddClassmate("Eddy", "Ed", "TX", ""), iOther, "Ed", 100, 0, 100)            ' other reunion
        ' The value 30 with SetMenuOptions enables the attendee report menu item, which is
        ' disabled while the value is 0.
        iMenuOptions = 30
        MyProject.Forms.frmMDI.SetMenuOptions()
        MyProject.Forms.frmMDI.GenerateReunionAttendeeReportsToolStripMenuItem.PerformClick()
        Pump()
        Dim sPath As String = IO.Path.Combine(NewFolder(), "Attendees.xlsx")
        With MyProject.Forms.frmReportingAttendees
            Check(Not .cmdCreateSpreadsheet.Enabled, "needs a reunion")
            .cmbReunions.SelectedIndex = 1
            Check(.lblReunionDescription.Text = "Tenth" AndAlso .lblReunionDate.Text = "7/4/2025" AndAlso .lblCostPerPerson.Text = "50" AndAlso .cmdCreateSpreadsheet.Enabled, "reunion chosen")
            .txtPath.Text = sPath
            ' Each pair is a payment filter and the names it must list from the second column,
            ' since the first holds the reunion. Eddy is in Twentieth and Dunn has no attendees,
            ' so neither appears. Adams owes 0. Brown and Cole have non-zero balances. Only Cole's
            ' stored 50 differs from 100 due minus 60 paid.
            For Each item In {(.RadioButton6, "Al Adams,Bo Brown,Cy Cole"), (.RadioButton7, "Al Adams"), (.RadioButton8, "Bo Brown,Cy Cole"), (.RadioButton9, "Cy Cole")}
                item.Item1.PerformClick()
                .cmdCreateSpreadsheet.PerformClick()
                Pump()
                Dim sNames As String = String.Join(",", ReadSheet(sPath).Skip(1).Select(Function(r) r(1)))
                ' The radio button's text labels the check, so a failure names the filter.
                Check(sNames = item.Item2, item.Item1.Text)
            Next
            ' The unfiltered report is run again so the file read below holds all three attendees.
            .RadioButton6.PerformClick()
            .cmdCreateSpreadsheet.PerformClick()
            Pump()
        End With
        Dim lAll As List(Of String()) = ReadSheet(sPath)
        Check(String.Join("|", lAll(0).Take(13)) = "Reunion|Full Name|Current Name|Last Name|First Name|Email Address|Phone Number|Attendees|No. Attending|Amount Due|Amount Paid|Balance Due|Checked In", "heading row")
        ' The row at index 2 is Bo Brown, the second attendee. The amounts come back formatted as
        ' currency, and the 2 comes from AddAttendee.
        Check(String.Join("|", lAll(2).Take(12)) = "Tenth|Bo Brown|Bo Brown|Brown|Bo|||Bo and Bea|2|$100.00|$40.00|$60.00", "amounts as money")
        Check(Messages.Last() = "Your new spreadsheet can be found at: " & sPath, "where it is")
    End Sub

End Class
