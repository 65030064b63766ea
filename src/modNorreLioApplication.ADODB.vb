' Shared state and routines for a Windows Forms client of one SQL Server database holding Seniors,
' Reunions and ReunionAttendees tables. EstablishDataConnection sets one login on four connections
' to that database and one to master. GetSystemParameters then stamps and reads configuration row
' 1, and an error 5 there can set bCreateDatabase, a flag that CreateSystemTables clears after
' creating six tables and seeding them through CreateRecords. CreateDataDictionary rebuilds the
' DataDictionary and DataTables catalogs from the live schema. Mail goes through Outlook
' automation or Gmail SMTP, handled errors are shown through ShowMessage, and two routines score
' characters 11 and 3 of a product key.
Option Explicit On

Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Net.Mail
Imports Microsoft
Imports System.Data
Imports System.Data.SqlClient

Module modNorreLioApplication

    ''' <summary>
    ''' Login name and password for the SQL Server login; EstablishDataConnection copies both into
    ''' every connection string, and gsUserName is also written to SystemConfiguration.LastUser and
    ''' saved by WriteRegistry.
    ''' </summary>
    Public gsUserName As String = ""
    Public gsPassword As String = ""
    ''' <summary>
    ''' Gmail sender address and password for SMTP mail; GetSystemParameters fills them from
    ''' configuration row 1 when UseSMTP is 1 and blanks both otherwise.
    ''' </summary>
    Public gsGmailUserName As String = ""
    Public gsGmailPassword As String = ""
    ''' <summary>
    ''' Text saved by WriteRegistry with the other startup settings; nothing in this module parses
    ''' it.
    ''' </summary>
    Public gsDatabaseNamesString As String = ""
    Public gsProductKey As String = ""

    ''' <summary>
    ''' Four connections to the same database with the same connection string. They are kept apart
    ''' because a SqlConnection without multiple active result sets allows only one open data reader
    ''' at a time: CreateDataDictionary reads the table list on the first while it fills a data set
    ''' on the second and inserts on the third and fourth. Each sub opens its connection only when
    ''' the state is Closed, and most leave it open afterwards.
    ''' </summary>
    Public gconDatabaseCNX As New SqlConnection
    Public gconDatabaseCNX2 As New SqlConnection
    Public gconDatabaseCNX3 As New SqlConnection
    Public gconDatabaseCNX4 As New SqlConnection
    ''' <summary>
    ''' Same login as the four connections above but with Master as the initial catalog; this module
    ''' only sets its connection string.
    ''' </summary>
    Public gconMasterDatabase As New SqlConnection

    ''' <summary>
    ''' ProcessSQLString stores its command here as the SelectCommand; nothing in this module calls
    ''' Fill on it.
    ''' </summary>
    Public gDataAdapter As New SqlDataAdapter
    Public gDataAdapter2 As New SqlDataAdapter
    Public gSelectDataSet As New DataSet
    ''' <summary>
    ''' Scratch data set for CreateDataDictionary: its tables are cleared before each source table
    ''' is sampled, so Tables(0) describes only the table just filled.
    ''' </summary>
    Public gSelectDataSet2 As New DataSet
    Public gsComputerName As String = ""
    Public gsServerName As String = ""
    Public gsDatabaseName As String = ""
    ''' <summary>
    ''' Shared buffer for SQL text: nearly every sub here builds its statement in it, so its content
    ''' is only meaningful until the next sub runs. InsertIntoTable and InsertIntoTable2 take a
    ''' parameter of the same name, which hides this field inside them.
    ''' </summary>
    Public sQueryString As String = ""

    Public SelectRecordset As New ADODB.Recordset
    Public DatabaseConnection As New ADODB.Connection
    ''' <summary>
    ''' Set by SetiMenuOptions from the product key; when that sub returns normally it holds 15, 30
    ''' or 0, the last for a rejected key.
    ''' </summary>
    Public iMenuOptions As Integer = 0
    Public gsFormHeader As String = ""

    ''' <summary>
    ''' Answer to the MsgBox prompt in GetSystemParameters, compared there with vbYes.
    ''' </summary>
    Public iResponse As Integer = 0
    ''' <summary>
    ''' Set to True by GetSystemParameters when the user agrees to create the tables after error 5,
    ''' and set back to False by CreateSystemTables once it has run.
    ''' </summary>
    Public bCreateDatabase As Boolean = False
    ''' <summary>
    ''' Saved by WriteRegistry as the text True or False rather than as a Boolean.
    ''' </summary>
    Public gbMultipleDatabases As Boolean = False
    ''' <summary>
    ''' Today's month, day and year as numbers; GetSystemParameters refreshes all three and builds
    ''' sTodayDate from them.
    ''' </summary>
    Public iMonthDatePart As Integer = 0
    Public iDayDatePart As Integer = 0
    Public iYearDatePart As Integer = 0
    ''' <summary>
    ''' Today's date as eight digits, year then two-digit month and day; assigned only in
    ''' GetSystemParameters, and CreateRecords writes it into FirstUse, LastUse and each
    ''' DataTables.AsOfDate, so GetSystemParameters must run before CreateRecords.
    ''' </summary>
    Public sTodayDate As String = ""
    ''' <summary>
    ''' True only when configuration row 1 has UseSMTP = 1; set in GetSystemParameters.
    ''' </summary>
    Public bSMTPEmail As Boolean = False
    ''' <summary>
    ''' Set to True after a successful Send in SendMail or SendSMTPGMail; nothing in this module
    ''' sets it back to False, so a caller that tests it needs to clear it before sending.
    ''' </summary>
    Public bEmailSent As Boolean = False
    ''' <summary>
    ''' Paths read from configuration row 1 by GetSystemParameters, trimmed, and empty text when the
    ''' column is NULL.
    ''' </summary>
    Public gsDefaultSpreadsheetLocation As String = ""
    Public gsDefaultReunionSpreadsheetLocation As String = ""
    ''' <summary>
    ''' DatabaseVersion from configuration row 1, taken through the 0 &amp; value conversion in
    ''' GetSystemParameters, so a NULL column gives 0.
    ''' </summary>
    Public giDatabaseVersion As Integer = 0
    ''' <summary>
    ''' Set to True by EstablishDataConnection when opening the first connection fails; that sub
    ''' never sets it back to False.
    ''' </summary>
    Public bFailedLogin As Boolean = False

    ''' <summary>
    ''' Rebuilds the DataDictionary and DataTables tables from the database's own user tables, one
    ''' DataDictionary row per column and one DataTables row per table. Both tables are emptied
    ''' first with TRUNCATE, which also resets their identity counters, so the rows written by
    ''' CreateRecords are replaced rather than added to. Column facts come from the ADO.NET column
    ''' schema rather than the system catalog, so PrimaryKey and DefaultValue are written empty for
    ''' every column.
    ''' </summary>
    Public Sub CreateDataDictionary()

        Dim MyColumn As System.Data.DataColumn

        Dim sDBTableName As String = ""
        Dim sDBTableName2 As String = ""
        Dim sFieldName As String = ""
        Dim sFieldType As String = ""
        Dim sFieldLength As String = ""
        Dim sPrimaryKey As String = ""
        Dim sRequired As String = ""
        Dim sDefaultValue As String = ""
        Dim sNotes As String = ""
        Dim sAliasName As String = ""
        Dim iMyCount As Integer = 0
        Dim iSpaceCount As Integer = 0
        Dim iZeroCount As Integer = 0

        On Error GoTo Err_Section
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'first clear out the necessary tables
        sQueryString = "Truncate TABLE DataDictionary"

        ' Each command checks the state and opens only a closed connection; the same connection
        ' object serves both truncates and then the table listing.
        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX)
        Cmd.ExecuteNonQuery()

        sQueryString = "Truncate TABLE DataTables"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If
        Dim Cmd2 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX)
        Cmd2.ExecuteNonQuery()

        ' DISTINCT works over Name and UID together, so a table name owned by two users can still
        ' appear twice; ordering by name puts such repeats next to each other, which the duplicate
        ' check in the loop relies on.
        sQueryString = "select distinct Name, UID from SysObjects Where type = 'U' "
        sQueryString = sQueryString & "Order By Name"


        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim cmd3 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX)
        ' This reader keeps gconDatabaseCNX busy until the Using block ends, which is why every
        ' command inside the loop goes to a different connection.
        Dim RstTables As SqlDataReader = cmd3.ExecuteReader

        Using RstTables
            If RstTables.HasRows Then
                Do While RstTables.Read
                    ' Prefixing an empty string gives text even when the value is NULL, and Trim
                    ' drops surrounding spaces before the name is compared or used.
                    sDBTableName = Trim("" & RstTables("Name"))
                    ' Compares with the previous name only, so a repeat is skipped only when it is
                    ' adjacent; with the ORDER BY above, repeats always are.
                    If sDBTableName = sDBTableName2 Then
                        Continue Do
                    Else
                        sDBTableName2 = sDBTableName
                    End If
                    sDBTableName2 = sDBTableName
                    ' Skips any table whose name starts with sys or dt, or with a lowercase u; the
                    ' tests compare only the first one to three characters, so a table named
                    ' dtOrders or uploads is left out of both catalogs.
                    If Mid(sDBTableName, 1, 3) = "sys" Or Mid(sDBTableName, 1, 2) = "dt" Or Mid(sDBTableName, 1, 1) = "u" Then
                        Continue Do
                    Else
                        ' A name containing a space is wrapped in square brackets so it works in
                        ' the SELECT; the bracketed form is also what gets stored as TableName in
                        ' both catalogs, e.g. Class List becomes [Class List].
                        iSpaceCount = InStr(sDBTableName, " ")
                        If iSpaceCount > 0 Then
                            sDBTableName = "[" & sDBTableName & "]"
                        End If
                        ' TOP 1 keeps the read small; only the column schema is wanted, and Fill
                        ' builds the columns even when the table has no rows.
                        sQueryString = "select top 1 * from " & sDBTableName
                        If gconDatabaseCNX2.State = ConnectionState.Closed Then
                            gconDatabaseCNX2.Open()
                        End If
                        ' gconDatabaseCNX2 is opened once and stays open across tables; only the
                        ' command and adapter are new for each table.
                        Dim TitleCmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
                        Dim SelectDataAdapter As New SqlDataAdapter(TitleCmd)
                        ' Clearing first makes Tables(0) describe only the table just sampled,
                        ' with no columns left over from the previous one.
                        gSelectDataSet2.Tables.Clear()
                        ' The column schema gives each column its MaxLength and AllowDBNull.
                        SelectDataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                        SelectDataAdapter.Fill(gSelectDataSet2)

                        ' Loop through the Columns collection populated above and write
                        ' out their column names.
                        For Each MyColumn In gSelectDataSet2.Tables(0).Columns

                            sFieldLength = ""
                            sFieldName = ""
                            Dim sFieldType2 = ""

                            ' MaxLength is the declared length for string columns and -1 for other
                            ' types, so an int column is recorded with FieldLength -1; the Integer
                            ' is stored as text such as 50.
                            sFieldLength = MyColumn.MaxLength
                            sFieldName = MyColumn.ColumnName
                            ' DataType.Name is the .NET type name, so a varchar column is recorded
                            ' as String and an int as Int32, not with the SQL Server type names
                            ' that CreateRecords writes.
                            sFieldType2 = MyColumn.DataType.Name
                            ' Required is Yes exactly when the column rejects NULL, as reported by
                            ' AllowDBNull in the schema loaded with AddWithKey.
                            If MyColumn.AllowDBNull = True Then
                                sRequired = "No"
                            Else
                                sRequired = "Yes"
                            End If
                            sFieldType = sFieldType2
                            sPrimaryKey = ""
                            ' Single quotes are removed from the column name and a name with a
                            ' space is bracketed, the same rule used for table names; O'Brien
                            ' becomes OBrien and First Name becomes [First Name].
                            sFieldName = Replace(sFieldName, "'", "")

                            iSpaceCount = InStr(sFieldName, " ")
                            If iSpaceCount > 0 Then
                                sFieldName = "[" & sFieldName & "]"
                            End If

                            ' The values go in as parameters, so brackets and other punctuation in
                            ' names are stored as plain text without further escaping.
                            sQueryString = "Insert into DataDictionary (TableName, FieldName, FieldType, "
                            sQueryString = sQueryString & "FieldLength, PrimaryKey, Required, DefaultValue) "
                            sQueryString = sQueryString & "Values (@TableName, @FieldName, @FieldType, @FieldLength, @PrimaryKey, @Required, @DefaultValue)"


                            If gconDatabaseCNX3.State = ConnectionState.Closed Then
                                gconDatabaseCNX3.Open()
                            End If
                            Dim cmd2_5 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX3)
                            cmd2_5.Parameters.AddWithValue("@TableName", sDBTableName)
                            cmd2_5.Parameters.AddWithValue("@FieldName", sFieldName)
                            cmd2_5.Parameters.AddWithValue("@FieldType", sFieldType)
                            cmd2_5.Parameters.AddWithValue("@FieldLength", sFieldLength)
                            cmd2_5.Parameters.AddWithValue("@PrimaryKey", sPrimaryKey)
                            cmd2_5.Parameters.AddWithValue("@Required", sRequired)
                            cmd2_5.Parameters.AddWithValue("@DefaultValue", sDefaultValue)
                            cmd2_5.ExecuteNonQuery()

                            ' Resets the per-column values before the next column; sRequired is
                            ' reassigned on every pass, and sPrimaryKey and sDefaultValue stay
                            ' empty throughout.
                            sFieldName = ""
                            sFieldType = ""
                            sFieldLength = ""
                            sPrimaryKey = ""
                            sRequired = ""
                            sDefaultValue = ""

                        Next

                        'Insert into DataTables table
                        sQueryString = "Insert into DataTables (TableName) Values (@TableName)"


                        ' Only TableName is supplied: with the table built by
                        ' CreateDataTablesTable, AsOfDate falls back to getdate() and RecordCount
                        ' to 0, while the older layout from CreateDataTablesTable2 has no defaults
                        ' and leaves both NULL.
                        If gconDatabaseCNX4.State = ConnectionState.Closed Then
                            gconDatabaseCNX4.Open()
                        End If

                        Dim cmd4 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX4)
                        cmd4.Parameters.AddWithValue("@TableName", sDBTableName)
                        cmd4.ExecuteNonQuery()

                    End If

                Loop
            End If
        End Using

        ' Reached only when no error occurred; on error the handler shows the failure and any rows
        ' already inserted stay in place, since nothing here runs inside a transaction.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ShowMessage("Data Dictionary has been created", False)

        Exit Sub

Err_Section:

        ShowMessage("modNorreLioApplication-Sub - CreateDataDictionary:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Builds the whole schema and its starting rows: six Create*Table subs in a fixed order, then
    ''' CreateRecords. Each table sub catches and shows its own errors, so one failed table does not
    ''' stop the rest, but CreateRecords has no handler, and an error there propagates to the caller
    ''' before bCreateDatabase is cleared.
    ''' </summary>
    Public Sub CreateSystemTables()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        CreateSeniorsTable()

        CreateReunionTable()

        CreateReunionAttendeesTable()

        CreateDataDictionaryTable()

        CreateDataTablesTable()

        CreateSystemConfigurationTable()

        CreateRecords()

        ' Cleared after the run, so the table build that GetSystemParameters asked for is not
        ' flagged a second time.
        bCreateDatabase = False

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Seeds a new database: one SystemConfiguration row, a hand-written DataDictionary entry for
    ''' each column of the six tables, and one DataTables row per table. The dictionary rows are
    ''' literal text rather than read from the schema, so a change to any Create*Table batch needs a
    ''' matching change here; CreateDataDictionary can later replace them with rows read from the
    ''' live schema.
    ''' </summary>
    Public Sub CreateRecords()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim sVersion As String = ""

        ' ProductVersion comes from the assembly's version attributes and is stored as
        ' ProgramVersion; GetSystemParameters overwrites it each time it runs.
        sVersion = Windows.Forms.Application.ProductVersion

        'set up systemconfiguration parameters

        sQueryString = "INSERT INTO SystemConfiguration (DatabaseVersion, FirstUse, LastUse, LastUser, "
        ' This is the first insert into a freshly created table, so the IDENTITY column gives it
        ' RecordID 1, the row GetSystemParameters updates and reads with WHERE RecordID = 1.
        ' DatabaseVersion is fixed at 1 and UseSMTP at 0, so SMTP mail stays off until the row is
        ' changed.
        sQueryString = sQueryString & "ProgramVersion, DefaultSpreadsheetLocation, DefaultReunionSpreadsheetLocation, UseSMTP) "
        sQueryString = sQueryString & "Values (1, @FirstUse, @LastUse, @LastUser, @ProgramVersion, 'C:\ClassMembers.xlxs', 'C:\ReunionAttendees.xlxs', 0)"
        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim ConfigCmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        ' sTodayDate is yyyymmdd text passed as a string parameter; SQL Server converts it to
        ' smalldatetime on insert.
        ConfigCmd.Parameters.AddWithValue("@FirstUse", "" & sTodayDate)
        ConfigCmd.Parameters.AddWithValue("@LastUse", "" & sTodayDate)
        ConfigCmd.Parameters.AddWithValue("@LastUser", "" & gsUserName)
        ConfigCmd.Parameters.AddWithValue("@ProgramVersion", "" & sVersion)
        ConfigCmd.ExecuteNonQuery()

        'DataDictionary Table

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        ' Every dictionary row goes through InsertIntoTable, which has no error handler, so the
        ' first failing insert stops CreateRecords, and the rows before it remain.
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'IDNumber',  'int',  '4',  'Yes',  'Yes',  'Identity Field') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'TableName',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'FieldName',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'FieldType',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'FieldLength',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'PrimaryKey',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'Required',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'DefaultValue',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataDictionary',  'Notes',  'varchar',  '100',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        'DataTables Table

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        ' FieldLength values in these rows are text chosen here rather than read from the table,
        ' e.g. '4' for each int column.
        sQueryString = sQueryString & "Values ( 'DataTables',  'IDNumber',  'int',  '4',  'Yes',  'Yes',  'Identity Field') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataTables',  'TableName',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataTables',  'AsOfDate',  'smalldatetime',  '16',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'DataTables',  'RecordCount',  'int',  '4',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        'ReunionAttendees Table

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        ' Both IDNumber and ReunionID are marked as primary key, matching the two-column key
        ' created by CreateReunionAttendeesTable; neither is noted as an identity field, as that
        ' table has no IDENTITY column.
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'IDNumber',  'int',  '4',  'Yes',  'Yes',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'ReunionID',  'int',  '4',  'Yes',  'Yes',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'Attendees',  'varchar',  '150',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'NumberAttending',  'tinyint',  '1',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'AmountDue',  'money',  '8',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'AmountPaid',  'money',  '8',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'BalanceDue',  'money',  '8',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'PaymentMethod',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'CheckedIn',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'Notes',  'varchar',  '200',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        'Reunions Table

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'ReunionID',  'int',  '4',  'Yes',  'Yes',  'Identity Field') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'Description',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'ReunionDate',  'smalldatetime',  '16',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'StartTime',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'Facility',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityAddress',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityCity',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityState',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityZip',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityCountry',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityPhone',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityContact',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'ContactEmail',  'varchar',  '100',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'FacilityCapacity',  'int',  '4',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'Notes',  'varchar',  '200',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Reunions',  'ChargePerAttendee',  'money',  '8',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        'Seniors Table

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'IDNumber',  'int',  '4',  'Yes',  'Yes',  'Identity Field') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'DoNotContact',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'ReunionCommittee',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'AddressVerified',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'EmailVerified',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'PhoneVerified',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'Deceased',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        ' Notes text is a SQL literal inside single quotes, so a note that needs an apostrophe
        ' must double it or it ends the literal early.
        sQueryString = sQueryString & "Values ( 'Seniors',  'LastName',  'varchar',  '50',  '',  'No',  'For Class Reunions, we recommend maiden names.') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'FirstName',  'varchar',  '50',  '',  'No',  'This will be email salutation.') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'FullName',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'CurrentLastName',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'CurrentName',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'AddressLine1',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'City',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'State',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'Zip',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'Country',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'EmailAddress',  'varchar',  '100',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'PhoneNumber',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'Seniors',  'Notes',  'varchar',  '200',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        'SystemConfiguration Table

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        ' SystemConfiguration's key is RecordID rather than IDNumber, and it is the column
        ' GetSystemParameters filters on.
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'RecordID',  'int',  '4',  'Yes',  'Yes',  'Identity Field') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'DatabaseVersion',  'smallint',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'FirstUse',  'smalldatetime',  '16',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'LastUse',  'smalldatetime',  '16',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'LastUser',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'ProgramVersion',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'ProductKey',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'UseSMTP',  'tinyint',  '1',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'GMailAddress',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'GMailPassword',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        ' The note repeats the default path that the SystemConfiguration insert above and the
        ' column DEFAULT in CreateSystemConfigurationTable also use, so the three texts need to
        ' change together.
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'DefaultSpreadsheetLocation',  'varchar',  '100',  '',  'No',  'Default: C:\ClassMembers.xlxs') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'DefaultReunionSpreadsheetLocation',  'varchar',  '100',  '',  'No',  'Default: C:\ReunionAttendees.xlxs') "
        InsertIntoTable(sQueryString)


        'DataTables Table

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        ' AsOfDate comes from sTodayDate concatenated into the SQL as a quoted yyyymmdd literal,
        ' and RecordCount starts at 0 for each of the six tables.
        sQueryString = sQueryString & "Values ('DataDictionary',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('DataTables',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('ReunionAttendees',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('Reunions',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('Seniors',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('SystemConfiguration',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        ' The 78 is fixed text: 1 SystemConfiguration row, 71 DataDictionary rows (9 + 4 + 10 + 16
        ' + 20 + 12 across the six tables) and 6 DataTables rows; adding or removing an insert
        ' above means changing this number by hand.
        ShowMessage("78 records created.", False)

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds one login from gsServerName, gsDatabaseName, gsUserName and gsPassword and assigns it
    ''' to all four data connections and, with Master as catalog, to gconMasterDatabase. Only
    ''' gconDatabaseCNX is opened, as a test of the login; the others open on first use in the subs
    ''' that need them. A SqlConnection refuses a new ConnectionString while it is open, so the
    ''' connections must be closed before this sub runs again.
    ''' </summary>
    Public Sub EstablishDataConnection()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The builder quotes each value, so a ; or = in a name or password stays part of it.
        Dim csbLogin As New SqlConnectionStringBuilder With {.DataSource = gsServerName, .InitialCatalog = gsDatabaseName, .UserID = gsUserName, .Password = gsPassword}
        gconDatabaseCNX.ConnectionString = csbLogin.ConnectionString

        gconDatabaseCNX2.ConnectionString = csbLogin.ConnectionString

        gconDatabaseCNX3.ConnectionString = csbLogin.ConnectionString

        gconDatabaseCNX4.ConnectionString = csbLogin.ConnectionString

        ' The four strings were already read from the builder, so changing InitialCatalog now
        ' affects only the master connection's string.
        csbLogin.InitialCatalog = "Master"
        gconMasterDatabase.ConnectionString = csbLogin.ConnectionString

        Try

            ' A failed open is caught here and reported in plain words; the connection stays
            ' closed, bFailedLogin is set, and the sub returns normally, so the caller must test
            ' the flag.
            gconDatabaseCNX.Open()
        Catch excep As Exception
            ShowMessage("Failed to connect to data source.  Please verify your entries and retry.")
            bFailedLogin = True

        Finally
        End Try

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the plain message to the clipboard on every call, not only for errors, then shows it
    ''' in a message box; bError only adds the line saying so. Clipboard.SetText rejects an empty
    ''' string, so a call with an empty message lands in this sub's own handler.
    ''' </summary>
    Public Sub ShowMessage(ByVal sMessage As String, Optional ByVal bError As Boolean = False)
        'Display message to user

        On Error GoTo Err_Section
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim sExMessage As String = sMessage

        Clipboard.SetText(sExMessage)

        If bError = True Then
            ' The clipboard copy was made before this, so it holds the message without the added
            ' clipboard note.
            sMessage = sMessage & vbCrLf & vbCrLf
            sMessage = sMessage & "This error message has been place on your computer's clipboard."
        End If

        MessageBox.Show(sMessage, "NorreLio Management Application", MessageBoxButtons.OK)

Exit Sub

Err_Section:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Errors raised here are shown without the clipboard, which may be what failed.
        MessageBox.Show("modNorreLioApplication-Sub ShowMessage:  " & Err.Number & " " & Err.Description, "NorreLio Management Application", MessageBoxButtons.OK)

    End Sub

    ''' <summary>
    ''' Opens gconDatabaseCNX, wraps the SQL text in a command, stores it as gDataAdapter's
    ''' SelectCommand and closes the connection again; the SQL itself is not run here.
    ''' SqlDataAdapter.Fill opens a closed connection itself and closes it afterwards, so the closed
    ''' state does not stop a later Fill from using the command.
    ''' </summary>
    Public Sub ProcessSQLString(ByVal sLocalQueryString As String, ByVal iFieldCount As Integer)

        On Error GoTo Err_Section
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim Cmd As SqlCommand = New SqlCommand(sLocalQueryString, gconDatabaseCNX)
        If gconDatabaseCNX.State = ConnectionState.Open Then
            gDataAdapter.SelectCommand = Cmd
        Else
            ShowMessage("Unable to execute:  " & sLocalQueryString)
            Clipboard.SetText(sLocalQueryString)
        End If

        ' Closing here frees gconDatabaseCNX; the next sub that uses it reopens it through its own
        ' Closed check.
        gconDatabaseCNX.Close()

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub ProcessSQLString:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Sends one message through an Outlook Application object created by COM automation, so
    ''' Outlook must be installed and usable by the current user. The strCC argument is placed in
    ''' BCC, so those addresses are not shown to the other recipients.
    ''' </summary>
    Public Sub SendMail(ByVal strTo As String, ByVal strFrom As String, ByVal strCC As String, ByVal strSubject As String, ByVal strBody As String, ByVal sAttachment As String)

        On Error GoTo Err_Section

        Dim OutlookApp As Outlook.Application = New Outlook.Application
        Dim newMessage As Outlook.MailItem
        Dim sTestLength As String

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        newMessage = OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
        newMessage.Subject = strSubject
        newMessage.Body = strBody
        newMessage.BCC = strCC
        newMessage.To = strTo
        ' An empty path means no attachment; any other text is treated as the path of a file to
        ' attach.
        If sAttachment <> "" Then
            newMessage.Attachments.Add(sAttachment, , , )
        End If

        sTestLength = newMessage.Body.Length
        ' bEmailSent is set only after Send returns; an error before or in Send goes to the
        ' handler and leaves the flag as it was.
        newMessage.Send()
        bEmailSent = True

        ' Quit is not called, so dropping these references leaves the Outlook process running.
        OutlookApp = Nothing
        newMessage = Nothing

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub SendMail:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' SaveSetting stores the values under the current user's VB and VBA Program Settings key, in
    ''' section NorreLio\Startup. The password is not among the saved values.
    ''' </summary>
    Public Sub WriteRegistry()
        On Error GoTo Err_Section

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        SaveSetting("NorreLio", "Startup", "User", gsUserName)
        SaveSetting("NorreLio", "Startup", "ServerName", gsServerName)
        SaveSetting("NorreLio", "Startup", "Database", gsDatabaseName)
        SaveSetting("NorreLio", "Startup", "DatabaseNamesString", gsDatabaseNamesString)
        ' The Boolean is stored as the text True or False, so code reading the setting back gets a
        ' string to compare or convert.
        If gbMultipleDatabases = True Then
            SaveSetting("NorreLio", "Startup", "MultipleDatabases", "True")
        Else
            SaveSetting("NorreLio", "Startup", "MultipleDatabases", "False")
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub WriteRegistry:  " & Err.Number & " " & Err.Description, True)

    End Sub

    Public Sub EditDatabase()

    End Sub

    ''' <summary>
    ''' Creates DataDictionary in one batch on gconDatabaseCNX2. The batch starts with USE
    ''' gsDatabaseName, the same catalog the connection string names, sets the ANSI options, creates
    ''' the table with an inline clustered key on IDNumber and turns ANSI_PADDING off again for the
    ''' rest of the session. On Err.Number 5 it hands over to CreateDataDictionaryTable2; any other
    ''' error is only shown.
    ''' </summary>
    Public Sub CreateDataDictionaryTable()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[DataDictionary]("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[TableName] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[FieldName] [varchar](50) NOT NULL, "
        ' FieldType, FieldLength, PrimaryKey, Required and DefaultValue are limited to 30
        ' characters here and to 50 in CreateDataDictionaryTable2.
        sQueryString = sQueryString & "[FieldType] [varchar](30) NULL, "
        sQueryString = sQueryString & "[FieldLength] [varchar](30) NULL, "
        sQueryString = sQueryString & "[PrimaryKey] [varchar](30) NULL, "
        sQueryString = sQueryString & "[Required] [varchar](30) NULL, "
        sQueryString = sQueryString & "[DefaultValue] [varchar](30) NULL, "
        sQueryString = sQueryString & "[Notes] [varchar](100) NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_DataDictionary] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]"
        sQueryString = sQueryString & "SET ANSI_PADDING OFF" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ' Err.Number 5 selects the older-syntax variant; the handler exits right after it, so any
        ' failure from then on is reported by the variant itself.
        If Err.Number = 5 Then
            CreateDataDictionaryTable2()
            Exit Sub
        End If

        ShowMessage("modNorreLioApplication-Sub CreateDataDictionaryTable:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Older-syntax form of DataDictionary: every column except IDNumber allows NULL, text columns
    ''' carry an explicit SQL_Latin1_General_CP1_CI_AS collation, no ANSI options are set, and the
    ''' clustered key is added afterwards with ALTER TABLE WITH NOCHECK. It has no fallback of its
    ''' own, so any failure is only shown.
    ''' </summary>
    Public Sub CreateDataDictionaryTable2()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[DataDictionary] ("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY (1, 1) NOT NULL, "
        sQueryString = sQueryString & "[TableName] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FieldName] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FieldType] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FieldLength] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[PrimaryKey] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[Required] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[DefaultValue] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[Notes] [varchar] (100) COLLATE SQL_Latin1_General_CP1_CI_AS NULL "
        sQueryString = sQueryString & ") ON [PRIMARY] " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[DataDictionary] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_DataDictionary] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber]"
        sQueryString = sQueryString & ")  ON [PRIMARY] "

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub CreateDataDictionaryTable2:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates DataTables, then adds a getdate() default to AsOfDate and a 0 default to
    ''' RecordCount. Those defaults are what let CreateDataDictionary insert a row with only
    ''' TableName even though both columns are NOT NULL. Err.Number 5 hands over to
    ''' CreateDataTablesTable2.
    ''' </summary>
    Public Sub CreateDataTablesTable()
        'this should be sufficient if you are using SQLServer 2008 or higher

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[DataTables]("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[TableName] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[AsOfDate] [smalldatetime] NOT NULL, "
        sQueryString = sQueryString & "[RecordCount] [int] NOT NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_DataTables] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING OFF" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[DataTables] ADD  CONSTRAINT [DF_DataTables_AsOfDate]  DEFAULT (getdate()) FOR [AsOfDate]" & vbCrLf & vbCrLf
        ' This default is created without a name, so SQL Server generates one; dropping it later
        ' requires looking that generated name up.
        sQueryString = sQueryString & "ALTER TABLE [dbo].[DataTables] ADD  DEFAULT ((0)) FOR [RecordCount]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        If Err.Number = 5 Then
            CreateDataTablesTable2()
            Exit Sub
        End If

        ShowMessage("modNorreLioApplication-Sub CreateDataTablesTable:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Older-syntax DataTables: AsOfDate is datetime instead of smalldatetime, TableName, AsOfDate
    ''' and RecordCount all allow NULL, and no defaults are created, so a row given only TableName
    ''' gets NULL in both other columns.
    ''' </summary>
    Public Sub CreateDataTablesTable2()
        'this fix will address the above if you have and earlier version of SQLServer

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[DataTables] ("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY (1, 1) NOT NULL, "
        sQueryString = sQueryString & "[TableName] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[AsOfDate] [datetime] NULL, "
        sQueryString = sQueryString & "[RecordCount] [int] NULL "
        sQueryString = sQueryString & ") ON [PRIMARY] " & vbCrLf & vbCrLf
        sQueryString = sQueryString & " ALTER TABLE [dbo].[DataTables] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_DataTables] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber]"
        sQueryString = sQueryString & ")  ON [PRIMARY] "

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub CreateDataTablesTable2:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates SystemConfiguration with RecordID as identity key, named defaults for
    ''' DatabaseVersion (1) and FirstUse (getdate()), and unnamed defaults for the two NOT NULL
    ''' spreadsheet paths. CreateRecords supplies every NOT NULL column explicitly, so these
    ''' defaults matter only for inserts that leave those columns out. Err.Number 5 hands over to
    ''' CreateSystemConfigurationTable2.
    ''' </summary>
    Public Sub CreateSystemConfigurationTable()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[SystemConfiguration]("
        sQueryString = sQueryString & "[RecordID] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[DatabaseVersion] [smallint] NOT NULL, "
        sQueryString = sQueryString & "[FirstUse] [smalldatetime] NOT NULL, "
        sQueryString = sQueryString & "[LastUse] [smalldatetime] NULL, "
        sQueryString = sQueryString & "[LastUser] [varchar](50) NULL, "
        sQueryString = sQueryString & "[ProgramVersion] [varchar](50) NULL, "
        sQueryString = sQueryString & "[ProductKey] [varchar](50) NULL, "
        sQueryString = sQueryString & "[UseSMTP] [tinyint] NULL, "
        ' GetSystemParameters copies GMailAddress and GMailPassword into the module fields only
        ' when UseSMTP is 1.
        sQueryString = sQueryString & "[GMailAddress] [varchar](50) NULL, "
        sQueryString = sQueryString & "[GMailPassword] [varchar](50) NULL, "
        sQueryString = sQueryString & "[DefaultSpreadsheetLocation] [varchar](100) NOT NULL, "
        sQueryString = sQueryString & "[DefaultReunionSpreadsheetLocation] [varchar](100) NOT NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_SystemConfiguration] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[RecordID] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING OFF" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  CONSTRAINT [DF_SystemConfiguration_DatabaseVersion]  DEFAULT ((1)) FOR [DatabaseVersion]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  CONSTRAINT [DF_Table1_DatabaseCreated]  DEFAULT (getdate()) FOR [FirstUse]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  DEFAULT (('C:\ClassMembers.xlxs')) FOR [DefaultSpreadsheetLocation]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  DEFAULT (('C:\ReunionAttendees.xlxs')) FOR [DefaultReunionSpreadsheetLocation]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        If Err.Number = 5 Then
            CreateSystemConfigurationTable2()
            Exit Sub
        End If

        ShowMessage("modNorreLioApplication-Sub CreateSystemConfigurationTable:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Older-syntax SystemConfiguration: FirstUse and LastUse are datetime, every column but
    ''' RecordID allows NULL, and no defaults are created, so the configuration row depends entirely
    ''' on the values CreateRecords inserts.
    ''' </summary>
    Public Sub CreateSystemConfigurationTable2()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[SystemConfiguration] ("
        sQueryString = sQueryString & "[RecordID] [int] IDENTITY (1, 1) NOT NULL, "
        sQueryString = sQueryString & "[DatabaseVersion] [smallint] NULL, "
        sQueryString = sQueryString & "[FirstUse] [datetime] NULL, "
        sQueryString = sQueryString & "[LastUse] [datetime] NULL, "
        sQueryString = sQueryString & "[LastUser] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[ProgramVersion] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[ProductKey] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[UseSMTP] [tinyint] NULL, "
        sQueryString = sQueryString & "[GMailAddress] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[GMailPassword] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[DefaultSpreadsheetLocation] [varchar] (100) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[DefaultReunionSpreadsheetLocation] [varchar] (100) COLLATE SQL_Latin1_General_CP1_CI_AS NULL "
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_SystemConfiguration] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[RecordID]"
        sQueryString = sQueryString & ")  ON [PRIMARY]"

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub CreateSystemConfigurationTable2:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates ReunionAttendees with no IDENTITY column: the clustered key is the pair IDNumber and
    ''' ReunionID, so both must be supplied on insert, and each pair can appear only once.
    ''' AmountDue, AmountPaid and BalanceDue are separate stored money values; nothing in the table
    ''' computes BalanceDue. Err.Number 5 hands over to CreateReunionAttendeesTable2.
    ''' </summary>
    Public Sub CreateReunionAttendeesTable()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionAttendees]("
        sQueryString = sQueryString & "[IDNumber] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Attendees] [varchar](150) NULL, "
        sQueryString = sQueryString & "[NumberAttending] [tinyint] NULL, "
        sQueryString = sQueryString & "[AmountDue] [money] NULL, "
        sQueryString = sQueryString & "[AmountPaid] [money] NULL, "
        sQueryString = sQueryString & "[BalanceDue] [money] NULL, "
        sQueryString = sQueryString & "[PaymentMethod] [varchar](50) NULL, "
        sQueryString = sQueryString & "[CheckedIn] [bit] NULL, "
        sQueryString = sQueryString & "[Notes] [varchar](200) NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_ReunionAttendees] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber] ASC, "
        sQueryString = sQueryString & "[ReunionID] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & " SET ANSI_PADDING OFF"

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        If Err.Number = 5 Then
            CreateReunionAttendeesTable2()
            Exit Sub
        End If

        ShowMessage("modNorreLioApplication-Sub CreateReunionAttendeesTable:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Older-syntax ReunionAttendees with the same two-column key, added by ALTER TABLE WITH
    ''' NOCHECK; text columns get an explicit collation, and all non-key columns allow NULL as in
    ''' the first form.
    ''' </summary>
    Public Sub CreateReunionAttendeesTable2()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionAttendees] ("
        sQueryString = sQueryString & "[IDNumber] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Attendees] [varchar] (150) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[NumberAttending] [tinyint] NULL, "
        sQueryString = sQueryString & "[AmountDue] [money] NULL, "
        sQueryString = sQueryString & "[AmountPaid] [money] NULL, "
        sQueryString = sQueryString & "[BalanceDue] [money] NULL, "
        sQueryString = sQueryString & "[PaymentMethod] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[CheckedIn] [bit] NULL, "
        sQueryString = sQueryString & "[Notes] [varchar] (200) COLLATE SQL_Latin1_General_CP1_CI_AS NULL "
        sQueryString = sQueryString & ") ON [PRIMARY] " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[ReunionAttendees] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_ReunionAttendees] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber], "
        sQueryString = sQueryString & "[ReunionID]"
        sQueryString = sQueryString & ")  ON [PRIMARY] "

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub CreateReunionAttendeesTable2:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates Reunions with ReunionID as identity key; Description and ChargePerAttendee are NOT
    ''' NULL, and the 0 default added at the end lets an insert omit ChargePerAttendee. StartTime
    ''' holds 10 characters and FacilityZip and FacilityCountry 15 each here, against 50 each in
    ''' CreateReunionTable2. Err.Number 5 hands over to CreateReunionTable2.
    ''' </summary>
    Public Sub CreateReunionTable()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & "  " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[Reunions]("
        sQueryString = sQueryString & "[ReunionID] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[Description] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[ReunionDate] [smalldatetime] NULL, "
        sQueryString = sQueryString & "[StartTime] [varchar](10) NULL, "
        sQueryString = sQueryString & "[Facility] [varchar](50) NULL, "
        sQueryString = sQueryString & "[FacilityAddress] [varchar](75) NULL, "
        sQueryString = sQueryString & "[FacilityCity] [varchar](50) NULL, "
        sQueryString = sQueryString & "[FacilityState] [varchar](50) NULL, "
        sQueryString = sQueryString & "[FacilityZip] [varchar](15) NULL, "
        sQueryString = sQueryString & "[FacilityCountry] [varchar](15) NULL, "
        sQueryString = sQueryString & "[FacilityPhone] [varchar](50) NULL, "
        sQueryString = sQueryString & "[FacilityContact] [varchar](50) NULL, "
        sQueryString = sQueryString & "[ContactEmail] [varchar](100) NULL, "
        sQueryString = sQueryString & "[FacilityCapacity] [int] NULL, "
        sQueryString = sQueryString & "[Notes] [varchar](200) NULL, "
        sQueryString = sQueryString & "[ChargePerAttendee] [money] NOT NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_Reunions] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[ReunionID] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING OFF" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Reunions] ADD  DEFAULT ((0)) FOR [ChargePerAttendee]"

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        If Err.Number = 5 Then
            CreateReunionTable2()
            Exit Sub
        End If

        ShowMessage("modNorreLioApplication-Sub CreateReunionTable:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates Seniors with IDNumber as identity key, seven bit flags that are NOT NULL with 0
    ''' defaults, and LastName and FirstName NOT NULL with no default, so every insert must give
    ''' both names. Default names do not always match their columns, e.g. DF_Seniors_DoNotContact1_1
    ''' belongs to Deceased, so look a default up by column before dropping it. Err.Number 5 hands
    ''' over to CreateSeniorsTable2.
    ''' </summary>
    Public Sub CreateSeniorsTable()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[Seniors]("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[DoNotContact] [bit] NOT NULL, "
        sQueryString = sQueryString & "[ReunionCommittee] [bit] NOT NULL, "
        sQueryString = sQueryString & "[AddressVerified] [bit] NOT NULL, "
        sQueryString = sQueryString & "[EmailVerified] [bit] NOT NULL, "
        sQueryString = sQueryString & "[PhoneVerified] [bit] NOT NULL, "
        sQueryString = sQueryString & "[Deceased] [bit] NOT NULL, "
        sQueryString = sQueryString & "[LastName] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[FirstName] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[FullName] [varchar](75) NULL, "
        sQueryString = sQueryString & "[CurrentLastName] [varchar](75) NULL, "
        sQueryString = sQueryString & "[CurrentName] [varchar](75) NULL, "
        sQueryString = sQueryString & "[AddressLine1] [varchar](75) NULL, "
        sQueryString = sQueryString & "[City] [varchar](75) NULL, "
        sQueryString = sQueryString & "[State] [varchar](50) NULL, "
        sQueryString = sQueryString & "[Zip] [varchar](25) NULL, "
        sQueryString = sQueryString & "[Country] [varchar](75) NULL, "
        sQueryString = sQueryString & "[EmailAddress] [varchar](100) NULL, "
        sQueryString = sQueryString & "[PhoneNumber] [varchar](75) NULL, "
        sQueryString = sQueryString & "[Notes] [varchar](200) NULL, "
        sQueryString = sQueryString & "[DoNotInclude] [bit] NOT NULL, "
        sQueryString = sQueryString & "[PictureFile] [varchar](75) NULL, "
        sQueryString = sQueryString & "[BioFile] [varchar](75) NULL, "
        sQueryString = sQueryString & "[BadgePictureFile] [varchar](75) NULL, "
        sQueryString = sQueryString & "[WebPage] [varchar](75) NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_Seniors] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY] " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING OFF " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact]  DEFAULT ((0)) FOR [DoNotContact]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact1]  DEFAULT ((0)) FOR [ReunionCommittee]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact4]  DEFAULT ((0)) FOR [AddressVerified]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact3]  DEFAULT ((0)) FOR [EmailVerified]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact2]  DEFAULT ((0)) FOR [PhoneVerified]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact1_1]  DEFAULT ((0)) FOR [Deceased]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_EmailVerified1]  DEFAULT ((0)) FOR [DoNotInclude]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        If Err.Number = 5 Then
            CreateSeniorsTable2()
            Exit Sub
        End If

        ShowMessage("modNorreLioApplication-Sub CreateSeniorsTable:  " & Err.Number & " " & Err.Description, True)

    End Sub


    ''' <summary>
    ''' Older-syntax Reunions: ReunionDate is datetime, every column but ReunionID allows NULL, and
    ''' ChargePerAttendee has no default, so an insert that omits it stores NULL rather than 0.
    ''' Being Private, it is reached only through the error-5 branch of CreateReunionTable.
    ''' </summary>
    Private Sub CreateReunionTable2()

        On Error GoTo Err_Section

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[Reunions] ("
        sQueryString = sQueryString & "[ReunionID] [int] IDENTITY (1, 1) NOT NULL, "
        sQueryString = sQueryString & "[Description] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[ReunionDate] [datetime] NULL, "
        sQueryString = sQueryString & "[StartTime] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[Facility] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityAddress] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityCity] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityState] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityZip] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityCountry] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityPhone] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityContact] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[ContactEmail] [varchar] (100) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FacilityCapacity] [int] NULL, "
        sQueryString = sQueryString & "[Notes] [varchar] (200) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[ChargePerAttendee] [money] NULL "
        sQueryString = sQueryString & ") ON [PRIMARY] " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Reunions] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_Reunions] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[ReunionID]"
        sQueryString = sQueryString & ")  ON [PRIMARY]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub CreateReunionTable2:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Older-syntax Seniors: the bit flags and names allow NULL with no defaults, and the table has
    ''' none of the DoNotInclude, PictureFile, BioFile, BadgePictureFile or WebPage columns that the
    ''' first form creates. Being Private, it is reached only through the error-5 branch of
    ''' CreateSeniorsTable.
    ''' </summary>
    Private Sub CreateSeniorsTable2()

        On Error GoTo Err_Section

        ' No space follows the database name here, but the vbCrLf pair still separates it from
        ' CREATE TABLE.
        sQueryString = "USE " & gsDatabaseName & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[Seniors] ("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY (1, 1) NOT NULL, "
        sQueryString = sQueryString & "[DoNotContact] [bit] NULL, "
        sQueryString = sQueryString & "[ReunionCommittee] [bit] NULL, "
        sQueryString = sQueryString & "[AddressVerified] [bit] NULL, "
        sQueryString = sQueryString & "[EmailVerified] [bit] NULL, "
        sQueryString = sQueryString & "[PhoneVerified] [bit] NULL, "
        sQueryString = sQueryString & "[Deceased] [bit] NULL, "
        sQueryString = sQueryString & "[LastName] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FirstName] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[FullName] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[CurrentLastName] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[CurrentName] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[AddressLine1] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[City] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[State] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[Zip] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[Country] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[EmailAddress] [varchar] (100) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[PhoneNumber] [varchar] (75) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[Notes] [varchar] (200) COLLATE SQL_Latin1_General_CP1_CI_AS NULL "
        sQueryString = sQueryString & ") ON [PRIMARY] " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_Seniors] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber]"
        sQueryString = sQueryString & ")  ON [PRIMARY]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim Cmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        Cmd.ExecuteNonQuery()
        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-Sub CreateSeniorsTable2:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Sends one message through Gmail's SMTP server, logging in with the sender address and
    ''' password given. The MailAddress constructor and To.Add throw on a malformed address, which
    ''' sends control to the handler before any connection is made; bEmailSent is set only after
    ''' Send returns.
    ''' </summary>
    Public Sub SendSMTPGMail(ByVal sFromEmailAddress As String, ByVal sPassword As String, ByVal sEmailAddress As String, ByVal sSubject As String, ByVal sBody As String, ByVal sAttachment As String)

        On Error GoTo Err_Section

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Created before any step that can fail, so the handler can dispose it; the Nothing test
        ' there covers a failure in this constructor itself.
        Dim Msg As MailMessage = New MailMessage

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Msg.From = New MailAddress(sFromEmailAddress)
        Msg.To.Add(sEmailAddress)
        Msg.Subject = sSubject

        Msg.Body = sBody

        If sAttachment <> "" Then
            Dim Atchmnt As Net.Mail.Attachment = New Net.Mail.Attachment(sAttachment)
            Msg.Attachments.Add(Atchmnt)
        End If

        Dim SmtpMail As SmtpClient = New SmtpClient("smtp.gmail.com")

        ' Port 587 with EnableSsl set makes SmtpClient switch the connection to TLS after
        ' connecting, before the credentials are sent.
        SmtpMail.Port = 587
        SmtpMail.Credentials = New System.Net.NetworkCredential(sFromEmailAddress, sPassword)
        SmtpMail.EnableSsl = True

        SmtpMail.Send(Msg)
        bEmailSent = True
        ' Disposing the message closes the attached file.
        Msg.Dispose()
        SmtpMail.Dispose()

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

Err_Section:
        ' On success Msg is disposed before the handler is reached, so this dispose runs only when
        ' an earlier step or Send failed.
        If Not Msg Is Nothing Then Msg.Dispose()
        ShowMessage("modNorreLioApplication-Sub SendSMTPGMail:  " & Err.Number & " " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Needs the connection strings set by EstablishDataConnection. It builds today's date into
    ''' sTodayDate, stamps configuration row 1 with the program version, date and user, then reads
    ''' row 1 into the module fields. The update comes first, so a missing SystemConfiguration table
    ''' is detected there. A failure with Err.Number 5 is treated as a missing table: the user is
    ''' asked whether to create the tables, and Yes sets bCreateDatabase.
    ''' </summary>
    Public Sub GetSystemParameters()

        Dim iParameter1 As Integer = 0
        Dim sParameter2 As String = ""
        Dim sParameter3 As String = ""

        On Error GoTo Err_Section

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        iMonthDatePart = DatePart("m", Date.Now)
        iDayDatePart = DatePart("d", Date.Now)
        ' Format with 00 pads month and day to two digits, so month 3 and day 7 become 03 and 07,
        ' and a four-digit year always yields eight characters.
        iYearDatePart = DatePart("yyyy", Date.Now)
        ' Year, month and day as yyyymmdd, which SQL Server reads the same whatever its date format.
        sTodayDate = iYearDatePart & Format(iMonthDatePart, "00") & Format(iDayDatePart, "00")
        Dim sVersion As String = ""
        sVersion = Windows.Forms.Application.ProductVersion

        ' Row 1 is the row CreateRecords inserts first; if it is missing, the update changes
        ' nothing and raises no error.
        sQueryString = "Update SystemConfiguration "
        sQueryString = sQueryString & "Set ProgramVersion = @ProgramVersion, LastUse = @LastUse, LastUser = @LastUser "
        sQueryString = sQueryString & "WHERE RecordID = 1"
        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim UpdateCmd As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        UpdateCmd.Parameters.AddWithValue("@ProgramVersion", "" & sVersion)
        UpdateCmd.Parameters.AddWithValue("@LastUse", "" & sTodayDate)
        UpdateCmd.Parameters.AddWithValue("@LastUser", "" & gsUserName)
        UpdateCmd.ExecuteNonQuery()


        ' Reads back the same row 1 after the update, through gconDatabaseCNX rather than the
        ' second connection.
        sQueryString = "SELECT RecordID, DatabaseVersion, ProgramVersion, UseSMTP, GMailAddress, GMailPassword, DefaultSpreadsheetLocation, DefaultReunionSpreadsheetLocation "
        sQueryString = sQueryString & "FROM SystemConfiguration "
        sQueryString = sQueryString & "WHERE RecordID = 1"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        Dim Cmd3 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX)
        Dim RstPostAddress As SqlDataReader = Cmd3.ExecuteReader

        Using RstPostAddress

            If RstPostAddress.HasRows Then

                ' With WHERE RecordID = 1 at most one row comes back; if none does, the locals
                ' keep their starting values, so iParameter1 stays 0 and SMTP is switched off
                ' below, while the module fields set in this loop keep whatever they held.
                Do While RstPostAddress.Read

                    ' 0 & value joins text before converting to Integer, which turns NULL into 0:
                    ' UseSMTP 1 gives the text 01 and so 1, while NULL gives 0. DatabaseVersion
                    ' below is converted the same way.
                    iParameter1 = 0 & RstPostAddress("UseSMTP")
                    ' Prefixing an empty string turns NULL into empty text, so a NULL GMailAddress
                    ' or GMailPassword ends up as an empty Gmail credential.
                    sParameter2 = Trim("" & RstPostAddress("GMailAddress"))
                    sParameter3 = Trim("" & RstPostAddress("GMailPassword"))
                    gsDefaultSpreadsheetLocation = Trim("" & RstPostAddress("DefaultSpreadsheetLocation"))
                    gsDefaultReunionSpreadsheetLocation = Trim("" & RstPostAddress("DefaultReunionSpreadsheetLocation"))
                    giDatabaseVersion = 0 & RstPostAddress("DatabaseVersion")
                Loop
            End If
        End Using

        ' Only the exact value 1 turns SMTP on; any other number, such as 2, counts as off and
        ' blanks the stored Gmail credentials.
        If iParameter1 = 1 Then
            bSMTPEmail = True
            gsGmailUserName = sParameter2
            gsGmailPassword = sParameter3
        Else
            bSMTPEmail = False
            gsGmailUserName = ""
            gsGmailPassword = ""
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

Err_Section:
        ' Error 5 is taken as a missing table: Yes sets bCreateDatabase for CreateSystemTables and
        ' returns; No falls through to the end with nothing more shown. Any other number is shown
        ' with its description.
        If Err.Number = 5 Then
            iResponse = MsgBox("Table not found. Do you wish to create your system database tables now?", MsgBoxStyle.YesNo, "NorreLio Management System")
            If iResponse = vbYes Then
                bCreateDatabase = True
                ShowMessage("After login, you will create your system database.")
                Exit Sub
            End If
        Else
            ShowMessage("modNorreLioApplication-Sub GetSystemParameters: " & Err.Number & " " & Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Runs any SQL text on gconDatabaseCNX2 with no parameters and no error handler, so a failure
    ''' raises an exception into the caller. The parameter hides the module-level sQueryString, so
    ''' this sub reads only the text it was given.
    ''' </summary>
    Public Sub InsertIntoTable(ByVal sQueryString As String)

        If gconDatabaseCNX2.State = ConnectionState.Closed Then
            gconDatabaseCNX2.Open()
        End If
        Dim cmd2_5 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX2)
        cmd2_5.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Same as InsertIntoTable but on gconDatabaseCNX3, so it can run while gconDatabaseCNX2 has a
    ''' reader open.
    ''' </summary>
    Public Sub InsertIntoTable2(ByVal sQueryString As String)

        If gconDatabaseCNX3.State = ConnectionState.Closed Then
            gconDatabaseCNX3.Open()
        End If
        Dim cmd2_5 As SqlCommand = New SqlCommand(sQueryString, gconDatabaseCNX3)
        cmd2_5.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Turns the product key into a number from two characters: position 11 first, then position 3,
    ''' counting from 1. When both are digits they are joined, so 4 and 2 give 42; otherwise each is
    ''' scored and the scores added, uppercase A to Z as 1 to 26 and a digit as its value, so N and
    ''' A give 14 + 1 = 15, and B and 7 give 2 + 7 = 9. Any other character, or a key shorter than
    ''' 11 characters, cannot be converted; the handler shows the error, and the function returns 0.
    ''' </summary>
    Public Function CalculateKey(ByVal sProductKey As String) As Integer

        Dim iProductKey As Integer = 0
        Dim sfirstChar As String = ""
        Dim ssecondChar As String = ""
        Dim sTempCharValue As String = ""
        Dim iFirstEntry As Integer = 0
        Dim iSecondEntry As Integer = 0

        On Error GoTo Err_Section

        sfirstChar = Mid(sProductKey, 11, 1)
        ssecondChar = Mid(sProductKey, 3, 1)
        If IsNumeric(sfirstChar) And IsNumeric(ssecondChar) Then
            sTempCharValue = sfirstChar & ssecondChar
            ' Two digits as text convert implicitly to an Integer from 0 to 99.
            iProductKey = sTempCharValue
        Else
            Select Case sfirstChar
                Case "A"
                    iFirstEntry = 1
                Case "B"
                    iFirstEntry = 2
                Case "C"
                    iFirstEntry = 3
                Case "D"
                    iFirstEntry = 4
                Case "E"
                    iFirstEntry = 5
                Case "F"
                    iFirstEntry = 6
                Case "G"
                    iFirstEntry = 7
                Case "H"
                    iFirstEntry = 8
                Case "I"
                    iFirstEntry = 9
                Case "J"
                    iFirstEntry = 10
                Case "K"
                    iFirstEntry = 11
                Case "L"
                    iFirstEntry = 12
                Case "M"
                    iFirstEntry = 13
                Case "N"
                    iFirstEntry = 14
                Case "O"
                    iFirstEntry = 15
                Case "P"
                    iFirstEntry = 16
                Case "Q"
                    iFirstEntry = 17
                Case "R"
                    iFirstEntry = 18
                Case "S"
                    iFirstEntry = 19
                Case "T"
                    iFirstEntry = 20
                Case "U"
                    iFirstEntry = 21
                Case "V"
                    iFirstEntry = 22
                Case "W"
                    iFirstEntry = 23
                Case "X"
                    iFirstEntry = 24
                Case "Y"
                    iFirstEntry = 25
                Case "Z"
                    iFirstEntry = 26
                Case Else
                    ' A digit converts to its value; any other character raises a conversion error
                    ' and goes to the handler.
                    iFirstEntry = sfirstChar
            End Select
            Select Case ssecondChar
                Case "A"
                    iSecondEntry = 1
                Case "B"
                    iSecondEntry = 2
                Case "C"
                    iSecondEntry = 3
                Case "D"
                    iSecondEntry = 4
                Case "E"
                    iSecondEntry = 5
                Case "F"
                    iSecondEntry = 6
                Case "G"
                    iSecondEntry = 7
                Case "H"
                    iSecondEntry = 8
                Case "I"
                    iSecondEntry = 9
                Case "J"
                    iSecondEntry = 10
                Case "K"
                    iSecondEntry = 11
                Case "L"
                    iSecondEntry = 12
                Case "M"
                    iSecondEntry = 13
                Case "N"
                    iSecondEntry = 14
                Case "O"
                    iSecondEntry = 15
                Case "P"
                    iSecondEntry = 16
                Case "Q"
                    iSecondEntry = 17
                Case "R"
                    iSecondEntry = 18
                Case "S"
                    iSecondEntry = 19
                Case "T"
                    iSecondEntry = 20
                Case "U"
                    iSecondEntry = 21
                Case "V"
                    iSecondEntry = 22
                Case "W"
                    iSecondEntry = 23
                Case "X"
                    iSecondEntry = 24
                Case "Y"
                    iSecondEntry = 25
                Case "Z"
                    iSecondEntry = 26
                Case Else
                    iSecondEntry = ssecondChar
            End Select
            iProductKey = iFirstEntry + iSecondEntry
        End If

        ' Return comes before the handler label; on error, control runs through the handler to End
        ' Function, and the default result 0 is returned.
        Return iProductKey

Err_Section:
        ShowMessage("modNorreLioApplication-Function CalculateKey: " & Err.Number & " " & Err.Description, True)

    End Function
    ''' <summary>
    ''' Sets iMenuOptions from the same two key characters with the same scoring as CalculateKey,
    ''' except that characters that are neither digits nor A to Z score 0 instead of raising an
    ''' error, so B and 7 give 2 + 0 = 2 here but 9 in CalculateKey. Only a result of 15 or 30 is
    ''' kept; any other value sets iMenuOptions to 0 and shows an invalid-key message.
    ''' </summary>
    Public Sub SetiMenuOptions(ByVal sProductKey As String)

        Dim sfirstChar As String = ""
        Dim ssecondChar As String = ""
        Dim iFirstEntry As Integer = 0
        Dim iSecondEntry As Integer = 0

        On Error GoTo Err_Section

        sfirstChar = Mid(sProductKey, 11, 1)
        ssecondChar = Mid(sProductKey, 3, 1)
        If IsNumeric(sfirstChar) And IsNumeric(ssecondChar) Then
            ' Joined digits convert directly, so 1 and 5 give 15, and 3 and 0 give 30, while 5 and
            ' 1 give 51 and are rejected below.
            iMenuOptions = sfirstChar & ssecondChar
        Else
            Select Case sfirstChar
                Case "A"
                    iFirstEntry = 1
                Case "B"
                    iFirstEntry = 2
                Case "C"
                    iFirstEntry = 3
                Case "D"
                    iFirstEntry = 4
                Case "E"
                    iFirstEntry = 5
                Case "F"
                    iFirstEntry = 6
                Case "G"
                    iFirstEntry = 7
                Case "H"
                    iFirstEntry = 8
                Case "I"
                    iFirstEntry = 9
                Case "J"
                    iFirstEntry = 10
                Case "K"
                    iFirstEntry = 11
                Case "L"
                    iFirstEntry = 12
                Case "M"
                    iFirstEntry = 13
                Case "N"
                    iFirstEntry = 14
                Case "O"
                    iFirstEntry = 15
                Case "P"
                    iFirstEntry = 16
                Case "Q"
                    iFirstEntry = 17
                Case "R"
                    iFirstEntry = 18
                Case "S"
                    iFirstEntry = 19
                Case "T"
                    iFirstEntry = 20
                Case "U"
                    iFirstEntry = 21
                Case "V"
                    iFirstEntry = 22
                Case "W"
                    iFirstEntry = 23
                Case "X"
                    iFirstEntry = 24
                Case "Y"
                    iFirstEntry = 25
                Case "Z"
                    iFirstEntry = 26
            End Select
            Select Case ssecondChar
                Case "A"
                    iSecondEntry = 1
                Case "B"
                    iSecondEntry = 2
                Case "C"
                    iSecondEntry = 3
                Case "D"
                    iSecondEntry = 4
                Case "E"
                    iSecondEntry = 5
                Case "F"
                    iSecondEntry = 6
                Case "G"
                    iSecondEntry = 7
                Case "H"
                    iSecondEntry = 8
                Case "I"
                    iSecondEntry = 9
                Case "J"
                    iSecondEntry = 10
                Case "K"
                    iSecondEntry = 11
                Case "L"
                    iSecondEntry = 12
                Case "M"
                    iSecondEntry = 13
                Case "N"
                    iSecondEntry = 14
                Case "O"
                    iSecondEntry = 15
                Case "P"
                    iSecondEntry = 16
                Case "Q"
                    iSecondEntry = 17
                Case "R"
                    iSecondEntry = 18
                Case "S"
                    iSecondEntry = 19
                Case "T"
                    iSecondEntry = 20
                Case "U"
                    iSecondEntry = 21
                Case "V"
                    iSecondEntry = 22
                Case "W"
                    iSecondEntry = 23
                Case "X"
                    iSecondEntry = 24
                Case "Y"
                    iSecondEntry = 25
                Case "Z"
                    iSecondEntry = 26
            End Select
            ' Letter scores add up, so E and J give 5 + 10 = 15, and O and O give 15 + 15 = 30.
            iMenuOptions = iFirstEntry + iSecondEntry
        End If

        ' Any result but 15 or 30, including 0 from a key shorter than 11 characters, resets the
        ' field to 0 before the message, so callers can test iMenuOptions = 0 for a rejected key.
        If iMenuOptions <> 15 And iMenuOptions <> 30 Then
            iMenuOptions = 0
            ShowMessage("Invalid Product Key Entered")
        End If

        Exit Sub

Err_Section:
        ShowMessage("modNorreLioApplication-SetiMenuOptions: " & Err.Number & " " & Err.Description, True)

    End Sub

End Module
