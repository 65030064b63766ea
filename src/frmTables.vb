#Region "Imports"
Imports System.Data.SqlClient
#End Region

Public Class frmTables

    ' ----------------------------------------------------------------------------------------------------------------------------------- '
    Dim iTableID As Integer = 0
    Dim sTableID As String = ""
    Dim sTableName As String = ""
    Dim bDelete As Boolean = False
    ' ----------------------------------------------------------------------------------------------------------------------------------- '

#Region "Form Load"

    ' This is the procedure that is called when this form is loaded
    Private Sub frmTables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        Me.Text = gsFormHeader & ":  System Tables"
        Me.Top = 0 ' Position the form on the screen
        Me.Left = 0
        If frmLogin.Visible Then frmLogin.Close() ' Close the login form behind the scenes if it is still open

        ClearForm()

        LoadListView()

        FillComboBoxes()

        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region "Load Data from SQL Server"

    Private Sub LoadListView()

        ' Declare local variables
        Dim sTheTable As String = ""

        Cursor.Current = Cursors.WaitCursor

        TablesListView.Clear() ' Clear the Items ListView
        TablesListView.Columns.Clear()

        TablesListView.Scrollable = True ' Set the control to scroll

        TablesListView.Columns.Add("Table Names") ' Add the column heading

        On Error GoTo ErrorRoutine

        'Select all the rows from the System Tables
        ' using a SqlDataReader object

        sQueryString = "select Name, UID from SysObjects Where type = 'U' and Name <> 'dtProperties' Order By Name"

        ' If the database is not open then open it
        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        ' Use the connection to retrieve the data using the _
        ' SQL query and the connection

        Dim datCommand As New SqlCommand(sQueryString, gconDatabaseCNX)

        ' Create a new DataReader to retrieve the rows from _
        ' the database, defining the reader using the ExecuteReader _
        ' method of the command object

        Using reader As SqlDataReader = datCommand.ExecuteReader

            ' Are there are rows?

            If reader.HasRows Then

                cmdCreate.Visible = False

                ' If so then read them 1 by 1 from the database
                Do While reader.Read()

                    sTheTable = Trim("" & reader("Name"))

                    TablesListView.Items.Add(sTheTable) ' Add the table name to the ListView

                Loop

            End If

            TablesListView.Refresh() ' Repaint the data in the ListView
            TablesListView.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent) ' Resize the Column Heading

        End Using

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorRoutine:

        ShowMessage(Me.Name & " - LoadListView:  " & Err.Number & " " & Err.Description, True)

    End Sub
#End Region

#Region "The Tables List Click Event"

    ' Whenever a user clicks on a name in the Tables ListView then this procedure will be called,
    ' returning the name of the table that they clicked on

    Private Sub TablesListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TablesListView.Click

        ' Declare local variables
        Dim loPoint As Point
        Dim loItem As ListViewItem
        Dim sTheTable As String = ""

        Cursor.Current = Cursors.WaitCursor

        On Error GoTo ErrorRoutine


        ' Get the name of the table in the row highlighted
        loPoint = TablesListView.PointToClient(Cursor.Position)
        loItem = TablesListView.GetItemAt(loPoint.X,
                                                    loPoint.Y)

        If Not IsNothing(loItem) Then
            sTheTable = Trim("" & loItem.Text)
        End If

        ' If a table was selected then show its data dictionary
        If sTheTable <> "" Then

            txtDataTable.Text = sTheTable
            txtTableToEdit.Text = sTheTable

            LoadDataListView(sTheTable)

        End If

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorRoutine:

        ShowMessage(Me.Name & " - TablesListView_Click:  " & Err.Number & " " & Err.Description, True)

    End Sub
#End Region

    Private Sub ClearForm()

        Cursor.Current = Cursors.WaitCursor

        txtTableToEdit.Text = ""
        txtFieldToAdd.Text = ""
        cmbFieldType.Text = ""
        txtFieldLength.Text = ""
        txtDataTable.Text = ""

        lblZipCodes.Text = ""
        lblPhoneNumbers.Text = ""
        lblZips.Text = ""
        lblZips.Text = lblZips.Text & "This processor will scan the Postal Codes found in the Seniors table and will convert them to "
        lblZips.Text = lblZips.Text & "the U.S. standard Zip + 4 format, with a dash separating the first 5 digits and the final 4 digits. "
        lblZips.Text = lblZips.Text & vbCrLf & vbCrLf
        lblZips.Text = lblZips.Text & "Any Postal Codes that are alphanumeric or that have other than 9 digits will be ignored."

        lblPhoneNos.Text = ""
        lblPhoneNos.Text = lblPhoneNos.Text & "This processor will scan the Phone Numbers found in the Seniors table and will convert them to "
        lblPhoneNos.Text = lblPhoneNos.Text & "the U.S. standard (XXX) XXX-XXXX format. "
        lblPhoneNos.Text = lblPhoneNos.Text & vbCrLf & vbCrLf
        lblPhoneNos.Text = lblPhoneNos.Text & "Any Phone Numbers that are alphanumeric or that have other than than 10 digits will be ignored."


        LoadListView()

        lstDataDictionary.Clear()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        ' This is the procedure for the Exit button

        Me.Close()

    End Sub

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click

        CreateSystemTables()

    End Sub

    Public Sub FillComboBoxes()

        Cursor.Current = Cursors.WaitCursor

        cmbFieldType.Items.Clear()
        cmbFieldType.Items.Add("")
        cmbFieldType.Items.Add("datetime")
        cmbFieldType.Items.Add("int")
        cmbFieldType.Items.Add("money")
        cmbFieldType.Items.Add("numeric")
        cmbFieldType.Items.Add("smallint")
        cmbFieldType.Items.Add("tinyint")
        cmbFieldType.Items.Add("varchar")

        Cursor.Current = Cursors.Default

    End Sub

#Region "Add Field to Table"

    Public Sub AddFieldToTable()

        ' Declare local variables
        Dim sTable As String = ""
        Dim sField As String = ""
        Dim sFieldType As String = ""
        Dim sFieldLength As String = ""
        Dim sFieldNull As String = ""

        On Error GoTo ErrorRoutine

        Cursor.Current = Cursors.WaitCursor

        bDelete = False

        sTable = Trim("" & txtTableToEdit.Text)
        sField = Trim("" & txtFieldToAdd.Text)
        sFieldType = Trim("" & cmbFieldType.Text)
        sFieldLength = Trim("" & txtFieldLength.Text)

        If sFieldType = "identity" Then

            sFieldType = "int"
            sFieldLength = "4"
            sFieldNull = "NOT NULL"

        Else

            If chkRequired.Checked Then
                sFieldNull = "NOT NULL Default 0"
            Else
                sFieldNull = "NULL"
            End If

            If IsNumeric(sFieldLength) Then
                sFieldLength = "(" & sFieldLength & ")"
            End If

        End If

        AddAField(sTable, sField, sFieldType, sFieldLength, sFieldNull, bDelete)

        ShowMessage("The field has been added!", False)

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorRoutine:

        ShowMessage(Me.Name & " - AddFieldToTable:  " & Err.Number & " " & Err.Description, True)

    End Sub

    Private Sub cmdAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddField.Click

        ' Add a new field to a table
        AddFieldToTable()

    End Sub

#End Region

    Private Sub cmdDictionary_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDictionary.Click

        CreateDataDictionary()

    End Sub

#Region "Load Data Dictionary"

    Private Sub LoadDataListView(ByVal sTableName As String)

        Cursor.Current = Cursors.WaitCursor

        lstDataDictionary.Clear() ' Clear the Items ListView
        lstDataDictionary.Columns.Clear()

        lstDataDictionary.Scrollable = True ' Set the control to scroll

        lstDataDictionary.Columns.Add("Field Name") ' Add the column heading
        lstDataDictionary.Columns.Add("Field Type") ' Add the column heading
        lstDataDictionary.Columns.Add("Field Length") ' Add the column heading
        lstDataDictionary.Columns.Add("Required") ' Add the column heading
        lstDataDictionary.Columns.Add("Primary Key")
        lstDataDictionary.Columns.Add("Notes")

        lstDataDictionary.GridLines = True
        lstDataDictionary.FullRowSelect = True

        ' Declare local variables
        Dim NewItem As New ListViewItem
        Dim sFieldName As String = ""
        Dim sFieldType As String = ""
        Dim sFieldLength As String = ""
        Dim sNotes As String = ""
        Dim sRequired As String = ""
        Dim sPrimaryKey As String = ""
        Dim sList(6) As String

        On Error GoTo ErrorRoutine

        ' Get the data dictionary rows of the selected table

        sQueryString = "SELECT FieldName, FieldType, FieldLength, Required, PrimaryKey, Notes "
        sQueryString += "FROM DataDictionary "
        sQueryString = sQueryString & "WHERE TableName = @TableName"

        ' If the database is not open then open it
        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        ' Use the connection to retrieve the data using the _
        ' SQL query and the connection

        Dim datCommand As New SqlCommand(sQueryString, gconDatabaseCNX)
        datCommand.Parameters.AddWithValue("@TableName", sTableName)

        ' Create a new DataReader to retrieve the rows from _
        ' the database, defining the reader using the ExecuteReader _
        ' method of the command object

        Using reader As SqlDataReader = datCommand.ExecuteReader

            ' Are there are rows?

            If reader.HasRows Then

                ' If so then read them 1 by 1 from the database
                Do While reader.Read()

                    ' Retrieve the field's information from the database
                    sFieldName = Trim("" & reader("FieldName"))
                    sFieldType = Trim("" & reader("FieldType"))
                    sFieldLength = Trim("" & reader("FieldLength"))
                    sRequired = Trim("" & reader("Required"))
                    sPrimaryKey = Trim("" & reader("PrimaryKey"))
                    sNotes = Trim("" & reader("Notes"))

                    ' Place data into a SubItems List so that it can be added to the ListView columns:
                    sList(0) = sFieldName
                    sList(1) = sFieldType
                    sList(2) = sFieldLength
                    sList(3) = sRequired
                    sList(4) = sPrimaryKey
                    sList(5) = sNotes

                    ' Place the Sublist into the Item
                    NewItem = New ListViewItem(sList)

                    ' Add the data row to the Data Dictionary ListView
                    lstDataDictionary.Items.Add(NewItem)

                Loop

            End If

            lstDataDictionary.Refresh() ' Repaint the data in the ListView
            lstDataDictionary.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent) ' Resize the Column Heading
            lstDataDictionary.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent) ' Resize the Column Heading
            lstDataDictionary.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.HeaderSize) ' Resize the Column Heading
            lstDataDictionary.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.HeaderSize) ' Resize the Column Heading
            lstDataDictionary.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.HeaderSize) ' Resize the Column Heading
            lstDataDictionary.AutoResizeColumn(5, ColumnHeaderAutoResizeStyle.ColumnContent) ' Resize the Column Heading

        End Using

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorRoutine:

        ShowMessage(Me.Name & " - LoadListView:  " & Err.Number & " " & Err.Description, True)

    End Sub
#End Region

    Private Sub cmdViewDictionary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewDictionary.Click

        ' Show the data dictionary for the selected table name
        ' Declare local variables
        Dim sTheTable As String = ""

        sTheTable = Trim("" & txtDataTable.Text)

        If sTheTable <> "" Then

            LoadDataListView(sTheTable)

        End If

    End Sub

    Private Sub lstDataDictionary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDataDictionary.Click

        ' Declare local variables
        Dim loPoint As Point
        Dim loItem As ListViewItem
        Dim sTheField As String = ""
        Dim sFieldName As String = ""
        Dim sFieldType As String = ""
        Dim sFieldLength As String = ""

        Cursor.Current = Cursors.WaitCursor

        On Error GoTo ErrorRoutine


        ' Get the field name in the row highlighted
        loPoint = lstDataDictionary.PointToClient(Cursor.Position)
        loItem = lstDataDictionary.GetItemAt(loPoint.X,
                                                    loPoint.Y)

        If Not IsNothing(loItem) Then
            sTheField = Trim("" & loItem.Text)
        End If

        ' If a field was selected then read its first columns
        If sTheField <> "" Then

            sFieldName = lstDataDictionary.SelectedItems(0).SubItems(0).Text
            sFieldType = lstDataDictionary.SelectedItems(0).SubItems(1).Text
            sFieldLength = lstDataDictionary.SelectedItems(0).SubItems(2).Text

        End If

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorRoutine:

        ShowMessage(Me.Name & " - lstDataDictionary_Click:  " & Err.Number & " " & Err.Description, True)

    End Sub

#Region "Format Phone Numbers"

    Private Sub cmdPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPhone.Click

        Dim iTheID As Integer = 0
        Dim datRecord As SqlCommand
        Dim sThePhone As String = ""
        Dim sFmtPhone As String = ""

        ' Get the phone numbers from the database
        sQueryString = "SELECT IDNumber, PhoneNumber "
        sQueryString += "FROM Seniors "
        sQueryString += "Where PhoneNumber <> '' "
        sQueryString += "ORDER BY IDNumber"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        datRecord = New SqlCommand(sQueryString, gconDatabaseCNX)

        ' Create a new SQL DataReader to retrieve the rows from
        ' the Seniors table
        ' The SQL DataReader class allows 1 table row to be retrieved at a time
        Using reader As SqlDataReader = datRecord.ExecuteReader

            ' Is there a row?
            If reader.HasRows Then

                ' If so then read it
                Do While reader.Read()

                    ' Retrieve the ID and phone number from the database
                    iTheID = 0 & reader("IDNumber")
                    sThePhone = Trim("" & reader("PhoneNumber"))
                    sThePhone = Replace(sThePhone, " ", "")

                    If IsNumeric(sThePhone) Then

                        lblPhoneNumbers.Text = "Processing:  " & sThePhone
                        lblPhoneNumbers.Refresh()

                        If Len(sThePhone) = 10 Then
                            sFmtPhone = "(" & Mid(sThePhone, 1, 3) & ") " & Mid(sThePhone, 4, 3) & "-" & Mid(sThePhone, 7, 4)
                            sQueryString = "Update Seniors "
                            sQueryString = sQueryString & "Set PhoneNumber = '" & sFmtPhone & "' "
                            sQueryString = sQueryString & "Where IDNumber = " & iTheID

                            InsertIntoTable(sQueryString)

                        End If

                    End If

                Loop

            End If

        End Using

        lblPhoneNumbers.Text = "Done"
        lblPhoneNumbers.Refresh()

    End Sub

#End Region

#Region "Format Zip Codes"

    Private Sub cmdZip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZip.Click

        Dim iTheID As Integer = 0
        Dim datRecord As SqlCommand
        Dim sTheZip As String = ""
        Dim sFmtZip As String = ""

        ' Get the zip codes from the database
        sQueryString = "SELECT IDNumber, Zip "
        sQueryString += "FROM Seniors "
        sQueryString += "Where Zip <> '' "
        sQueryString += "ORDER BY IDNumber"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        datRecord = New SqlCommand(sQueryString, gconDatabaseCNX)

        ' Create a new SQL DataReader to retrieve the rows from
        ' the Seniors table
        ' The SQL DataReader class allows 1 table row to be retrieved at a time
        Using reader As SqlDataReader = datRecord.ExecuteReader

            ' Is there a row?
            If reader.HasRows Then

                ' If so then read it
                Do While reader.Read()

                    ' Retrieve the ID and zip code from the database
                    iTheID = 0 & reader("IDNumber")
                    sTheZip = Trim("" & reader("Zip"))
                    sTheZip = Replace(sTheZip, " ", "")

                    If IsNumeric(sTheZip) Then

                        lblZipCodes.Text = "Processing:  " & sTheZip
                        lblZipCodes.Refresh()

                        ' See if we have a valid 9 digit zip code that is numeric
                        If Len(sTheZip) = 9 Then

                            sFmtZip = Mid(sTheZip, 1, 5) & "-" & Mid(sTheZip, 6, 4)

                            sQueryString = "Update Seniors "
                            sQueryString = sQueryString & "Set Zip = '" & sFmtZip & "' "
                            sQueryString = sQueryString & "Where IDNumber = " & iTheID

                            InsertIntoTable(sQueryString)

                        End If

                    End If

                Loop

            End If

        End Using

        lblZipCodes.Text = "Done"
        lblZipCodes.Refresh()

    End Sub

#End Region


End Class
