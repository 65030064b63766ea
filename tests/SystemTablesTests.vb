' System Tables (frmTables). Creating the system tables is tested in DatabaseTests.
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class SystemTablesTests

    Private Shared Function OpenTables() As frmTables
        NewDatabase("Tables")
        ' NewDatabase leaves frmTables open after creating the tables. Closing it lets the menu
        ' reopen the form fresh, with cmdCreate hidden.
        MyProject.Forms.frmTables.cmdExit.PerformClick()
        Pump()
        MyProject.Forms.frmMDI.SystemTablesToolStripMenuItem.PerformClick()
        Pump()
        Return MyProject.Forms.frmTables
    End Function

    Private Shared Function Dictionary() As String
        ' Each dictionary row becomes "name:type" from its first two columns, joined with commas.
        Return String.Join(",", MyProject.Forms.frmTables.lstDataDictionary.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & ":" & i.SubItems(1).Text))
    End Function

    Public Shared Sub ListsTablesAndShowsTheirDictionary()
        With OpenTables()
            ' A fresh database lists eight tables with DataDictionary first, and the create button
            ' is hidden because the tables exist.
            Check(.TablesListView.Items.Count = 8 AndAlso .TablesListView.Items(0).Text = "DataDictionary" AndAlso Not .cmdCreate.Visible, "user tables listed")
            ClickRow(.TablesListView, "Reunions")
            Check(.txtDataTable.Text = "Reunions" AndAlso .txtTableToEdit.Text = "Reunions", "table chosen")
            Check(Dictionary().StartsWith("ReunionID:int,") AndAlso Dictionary().Contains("Description:varchar"), "its dictionary")
            ' Typing a table name and pressing the view button shows its dictionary without a row
            ' click.
            .txtDataTable.Text = "Seniors"
            .cmdViewDictionary.PerformClick()
            Check(Dictionary().Contains("LastName:varchar") AndAlso Not Dictionary().Contains("ReunionID"), "typed table's dictionary")
        End With
    End Sub

    Public Shared Sub AddsAFieldAndReportsAMissingTable()
        With OpenTables()
            .TabControl1.SelectedTab = .TabPage2
            .txtTableToEdit.Text = "Seniors"
            .txtFieldToAdd.Text = "Nickname"
            .cmbFieldType.Text = "varchar"
            .txtFieldLength.Text = "30"
            .cmdAddField.PerformClick()
            Pump()
            Check(Messages.Last() = "The field has been added!", "added message")
            ' Seniors has no rows, so the count is 0. The query would fail if the column were
            ' missing, so it proves the column exists.
            Check(Scalar("SELECT COUNT(*) FROM Seniors WHERE Nickname IS NULL") = 0, "new column")
            ' Type, length and notes joined together read "varchar(30)User Added Field".
            Check(Scalar("SELECT FieldType + FieldLength + Notes FROM DataDictionary WHERE TableName = 'Seniors' AND FieldName = 'Nickname'") = "varchar(30)User Added Field", "dictionary row")
            .txtFieldToAdd.Text = "Guests"
            .cmbFieldType.Text = "int"
            .txtFieldLength.Text = ""
            .chkRequired.Checked = True
            .cmdAddField.PerformClick()
            Scalar("INSERT INTO Seniors (LastName, FirstName) VALUES ('Ames', 'Ann')")
            ' The row inserted without Guests gets 0 while Nickname stays NULL, which shows that
            ' only the required field is created NOT NULL with a default.
            Check(Scalar("SELECT COUNT(*) FROM Seniors WHERE Nickname IS NULL AND Guests = 0") = 1, "only the required field is NOT NULL, with its default")
            Messages.Clear()
            .txtTableToEdit.Text = "Nowhere"
            .cmdAddField.PerformClick()
            Pump()
            ' Adding a field to a table that does not exist reports the module and sub name and
            ' writes no dictionary row.
            Check(Messages(0).StartsWith("modNorreLio Application-Sub AddAField:") AndAlso Scalar("SELECT COUNT(*) FROM DataDictionary WHERE TableName = 'Nowhere'") = 0, "missing table reported")
        End With
    End Sub

    Public Shared Sub CreatesTheDataDictionary()
        With OpenTables()
            .cmdDictionary.PerformClick()
            Pump()
            Check(Messages.Last() = "Data Dictionary has been created", "created message")
            Check(Scalar("SELECT COUNT(*) FROM DataTables") = 8, "every table")
            ' Rebuilding the dictionary records .NET type names such as String and Int32, not SQL
            ' type names.
            Check(Scalar("SELECT COUNT(*) FROM DataDictionary WHERE TableName = 'Seniors' AND (FieldName = 'LastName' AND FieldType = 'String' OR FieldName = 'IDNumber' AND FieldType = 'Int32')") = 2, "rows from the columns")
            ' LastName is stored as 50/Yes and FullName as 75/No, read from the schema's lengths
            ' and nullability.
            Check(Scalar("SELECT FieldLength + '/' + Required FROM DataDictionary WHERE TableName = 'Seniors' AND FieldName = 'LastName'") = "50/Yes" AndAlso _
                  Scalar("SELECT FieldLength + '/' + Required FROM DataDictionary WHERE TableName = 'Seniors' AND FieldName = 'FullName'") = "75/No", "lengths and required from the schema")
            .txtDataTable.Text = "SystemConfiguration"
            .cmdViewDictionary.PerformClick()
            Check(Dictionary().Contains("GMailAddress:String"), "new dictionary shown")
            ' A table with a hyphen in its name makes the rebuild report exactly one failure.
            Scalar("CREATE TABLE [Team-Notes] (Note varchar(20) NULL)")
            Messages.Clear()
            .cmdDictionary.PerformClick()
            Pump()
            Check(Messages.Count = 1 AndAlso Messages(0).StartsWith("modNorreLio Application-Sub - CreateDataDictionary:"), "failed table reported")
            .txtDataTable.Text = "Reunions"
            .cmdViewDictionary.PerformClick()
            ' After that failure, viewing a dictionary still works and adds no message, so the
            ' connection was left usable.
            Check(Messages.Count = 1 AndAlso Dictionary().Contains("Description:String"), "connection free after the failure")
        End With
    End Sub

    Public Shared Sub FormatsPhoneNumbersAndZipCodes()
        With OpenTables()
            ' Each array holds a first name, a phone number and a zip, covering a spaced ten-digit
            ' phone, a seven-digit phone, a dashed phone, and nine-digit, five-digit and lettered
            ' zips.
            For Each a In {({"Ann", "555 123 4567", "123456789"}), ({"Bob", "5551234", "12345"}), ({"Cy", "555-123-4567", "A1B 2C3"})}
                Scalar("INSERT INTO Seniors (FirstName, LastName, PhoneNumber, Zip) VALUES (@p0, 'X', @p1, @p2)", a(0), a(1), a(2))
            Next
            .TabControl1.SelectedTab = .TabPage3
            .cmdPhone.PerformClick()
            .TabControl1.SelectedTab = .TabPage4
            .cmdZip.PerformClick()
            Pump()
            Check(.lblPhoneNumbers.Text = "Done" AndAlso .lblZipCodes.Text = "Done", "done")
            Dim sRows As String = ""
            ' IDs 1 to 3 are the three rows just inserted into the fresh database.
            For i As Integer = 1 To 3
                sRows &= Scalar("SELECT PhoneNumber + '/' + Zip FROM Seniors WHERE IDNumber = @p0", i) & ";"
            Next
            ' Only the spaced phone and the nine-digit zip change: "555 123 4567" becomes "(555)
            ' 123-4567" and "123456789" becomes "12345-6789". The other values stay as they were
            ' stored.
            Check(sRows = "(555) 123-4567/12345-6789;5551234/12345;555-123-4567/A1B 2C3;", "formatted " & sRows)
        End With
    End Sub

End Class
