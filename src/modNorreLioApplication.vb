' Holds the application's shared state and the routines that connect to a SQL Server database,
' build and upgrade its tables, run SQL text, send mail, save startup settings and turn a product
' key into menu options. EstablishDataConnection turns the login fields into one connection string
' for four working connections and a Master connection; the other routines open whichever
' connection they use only when it is closed. GetSystemParameters stamps today's date and user on
' row 1 of SystemConfiguration, reads that row into the module fields and passes its
' DatabaseVersion to VerifyDatabaseVersion, which runs the upgrade path. CreateSystemTables builds
' the tables and then calls CreateRecords to seed the metadata tables. Most routines write their
' SQL into the shared sQueryString before running it, so a nested call replaces that text. They
' also report failures through ShowMessage instead of raising them, so a caller cannot tell from
' the call alone whether a step worked.
Imports Microsoft.Office.Interop


Module modNorreLioApplication

    'This module contains global functions and subroutines used throughout the NorreLio application


    'Connection and DataAdapter variables used to populate DataSets
    Public gsComputerName As String = ""
    ''' <summary>
    ''' EstablishDataConnection copies gsServerName, gsDatabaseName, gsUserName and gsPassword into
    ''' a SqlConnectionStringBuilder, so these four must be filled before it runs. gsDatabaseName is
    ''' also the unbracketed target of the "USE" line that starts each table script. gsUserName is
    ''' stored as LastUser in SystemConfiguration by CreateRecords and GetSystemParameters, with any
    ''' apostrophe doubled first.
    ''' </summary>
    Public gsServerName As String = ""
    Public gsDatabaseName As String = ""
    Public gsUserName As String = ""
    Public gsPassword As String = ""
    ''' <summary>
    ''' GetSystemParameters copies GMailAddress and GMailPassword from SystemConfiguration into
    ''' these two fields when UseSMTP is 1, and empties them otherwise. An empty value here can
    ''' therefore mean that SMTP is switched off, not only that no account was stored.
    ''' </summary>
    Public gsGmailUserName As String = ""
    Public gsGmailPassword As String = ""
    ''' <summary>
    ''' Within this module gsDatabaseNamesString is only written out, by WriteRegistry, as the
    ''' "DatabaseNamesString" startup setting.
    ''' </summary>
    Public gsDatabaseNamesString As String = ""
    Public gsProductKey As String = ""


    'Database connections
    Public gconDatabaseCNX As New SqlClient.SqlConnection
    ''' <summary>
    ''' EstablishDataConnection gives all four working connections the same connection string. More
    ''' than one is needed because a connection with an open SqlDataReader cannot run another
    ''' command. CreateDataDictionary keeps a reader open on gconDatabaseCNX while it reads schemas
    ''' on gconDatabaseCNX2 and writes rows on gconDatabaseCNX3 and gconDatabaseCNX4. Each routine
    ''' opens its connection only when the State is Closed and leaves it open afterwards.
    ''' </summary>
    Public gconDatabaseCNX2 As New SqlClient.SqlConnection
    Public gconDatabaseCNX3 As New SqlClient.SqlConnection
    Public gconDatabaseCNX4 As New SqlClient.SqlConnection
    ''' <summary>
    ''' Uses the same login as the working connections but with InitialCatalog set to "Master".
    ''' EstablishDataConnection sets its connection string; nothing in this module opens it.
    ''' </summary>
    Public gconMasterDatabase As New SqlClient.SqlConnection

    'Database Adapaters
    Public gDataAdapter As New SqlClient.SqlDataAdapter
    Public gDataAdapter2 As New SqlClient.SqlDataAdapter
    Public gDataAdapter3 As New SqlClient.SqlDataAdapter
    Public gDataAdapter4 As New SqlClient.SqlDataAdapter

    'Datasets
    Public gSelectDataSet As New DataSet
    ''' <summary>
    ''' CreateDataDictionary calls Reset on gSelectDataSet2 and refills it for every table it
    ''' inspects. Anything else that relies on this dataset loses its contents whenever the data
    ''' dictionary is rebuilt.
    ''' </summary>
    Public gSelectDataSet2 As New DataSet
    Public gSelectDataSet3 As New DataSet
    Public gSelectDataSet4 As New DataSet

    'Query string used in processing data
    Public sQueryString As String = ""

    'Menu Options based on the product key entered
    Public iMenuOptions As Integer = 0


    Public gsFormHeader As String = ""
    ''' <summary>
    ''' When the SystemConfiguration read fails with error 5, GetSystemParameters stores the MsgBox
    ''' answer here and compares it with MsgBoxResult.Yes.
    ''' </summary>
    Public iResponse As Integer = 0
    ''' <summary>
    ''' GetSystemParameters sets this to True when the user agrees to create the system tables.
    ''' CreateSystemTables sets it back to False after building the tables and seeding the records.
    ''' </summary>
    Public bCreateDatabase As Boolean = False

    ''' <summary>
    ''' WriteRegistry stores this flag as the text "True" or "False" under the "MultipleDatabases"
    ''' setting. Code that reads the setting back gets a string to compare, not a Boolean.
    ''' </summary>
    Public gbMultipleDatabases As Boolean = False

    'Used in date processing
    Public iMonthDatePart As Integer = 0
    ''' <summary>
    ''' GetSystemParameters fills the three date parts from Now() and joins them into sTodayDate.
    ''' They keep the values from the last call.
    ''' </summary>
    Public iDayDatePart As Integer = 0
    Public iYearDatePart As Integer = 0
    ''' <summary>
    ''' Filled by GetSystemParameters as yyyymmdd.
    ''' </summary>
    Public sTodayDate As String = ""

    'Parameters used in sending emails.
    Public bSMTPEmail As Boolean = False
    ''' <summary>
    ''' SendMail and SendSMTPGMail set this to True only after their send call returns without
    ''' raising. Neither of them resets it to False, so a caller that wants to check a single send
    ''' must clear it first.
    ''' </summary>
    Public bEmailSent As Boolean = False

    'Default spreadsheet locations in Systems Configuration Table
    Public gsDefaultSpreadsheetLocation As String = ""
    ''' <summary>
    ''' GetSystemParameters reads both paths from SystemConfiguration and trims them. If the row
    ''' exists but a column is NULL, the "" &amp; concatenation turns that column into an empty
    ''' string.
    ''' </summary>
    Public gsDefaultReunionSpreadsheetLocation As String = ""

    ''' <summary>
    ''' Holds SystemConfiguration.DatabaseVersion as read by GetSystemParameters; it is 0 when the
    ''' column is NULL. VerifyDatabaseVersion raises it from 1 to 2 after it runs the upgrade.
    ''' </summary>
    Public giDatabaseVersion As Integer = 0
    ''' <summary>
    ''' EstablishDataConnection sets this when opening gconDatabaseCNX fails. Nothing in this module
    ''' sets it back to False.
    ''' </summary>
    Public bFailedLogin As Boolean = False

    '*************************************************************************************************************************
    '**************************************** GLOBAL FUNCTIONS BELOW *********************************************************
    '*************************************************************************************************************************


    Public Sub AddAField(ByVal sTableName As String, _
                          ByVal sFieldName As String, _
                          ByVal sFieldType As String, _
                          ByVal sFieldLength As String, _
                          ByVal sRequired As String, _
                          Optional ByVal bDelete As Boolean = False)


        'Subroutine:  AddAField
        'Purpose:  If needed, adds a field to the tables, used for upgrades

        On Error GoTo ErrorHandler

        ' The wait cursor stays on until the default cursor is restored at the end. If an error
        ' occurs, ShowMessage resets the cursor before showing its box.
        Cursor.Current = Cursors.WaitCursor

        ' The table name goes into the statement exactly as given, without brackets. A table name
        ' that contains a space must therefore already be bracketed by the caller.
        sQueryString = "Alter Table " & sTableName & " "

        If bDelete = False Then
            ' sFieldLength is appended as raw text, so it must include its own parentheses. For
            ' example, ("Seniors", "Nickname", "varchar", "(30)", "NULL") builds "Alter Table
            ' Seniors Add [Nickname] [varchar] (30) NULL". An empty length only leaves a double
            ' space, which SQL Server ignores.
            sQueryString = sQueryString & "Add [" & sFieldName & "] "
            sQueryString = sQueryString & "[" & sFieldType & "] "
            sQueryString = sQueryString & sFieldLength & " "
            sQueryString = sQueryString & sRequired
        Else
            ' The drop path builds "Alter Table <table> Drop Column [<field>] " and makes no
            ' DataDictionary change. The dropped column's dictionary row stays until
            ' CreateDataDictionary rebuilds the table from the live schema.
            sQueryString = sQueryString & "Drop Column [" & sFieldName & "] "
        End If

        ' The ALTER runs on gconDatabaseCNX, so that connection must not have an open reader at
        ' this point. On the upgrade path this holds because GetSystemParameters closes its reader
        ' before VerifyDatabaseVersion leads here.
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        NewCommand.ExecuteNonQuery()

        ' Execution reaches this point only when the ALTER succeeded, because a failure jumps
        ' straight to ErrorHandler. A dictionary row is written only for an added column, never
        ' for a dropped one.
        If bDelete = False Then

            sQueryString = "INSERT INTO DataDictionary (TableName, " & _
                           "FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "

            ' The stored FieldLength is the raw length argument, for instance "(30)" or an empty
            ' string. PrimaryKey and Required are both fixed to 'No', whatever sRequired
            ' contained, and the note reads 'User Added Field'.
            sQueryString = sQueryString & "Values ( '" & sTableName & "',  '" & _
                           sFieldName & "',  '" & _
                           sFieldType & "',  '" & _
                           sFieldLength & "',  " & _
                           "'No',  " & _
                           "'No',  " & _
                           "'User Added Field') "

            ' InsertIntoTable runs on gconDatabaseCNX2 and reports its own failures. A failed
            ' dictionary insert shows its own message and does not reach the handler below.
            ModNorreLioApplication.InsertIntoTable(sQueryString)

        End If

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:

        ' Errors are reported rather than raised, so the caller carries on as if the field had
        ' been changed.
        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub AddAField:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub


    ''' <summary>
    ''' Rebuilds DataDictionary and DataTables from the user tables that actually exist in the
    ''' database. It replaces the rows CreateRecords wrote by hand. Each row here comes from the
    ''' column schema of a one-row select.
    ''' </summary>
    Public Sub CreateDataDictionary()

        'Subroutine:  CreateDataDictionary
        'Purpose:  Creates the data import format

        Dim sTableNamePrevious As String = ""
        ' These hold the values for one column. They are cleared before and after each insert so
        ' that nothing carries over from the previous column or table.
        Dim sDataType As String = ""
        Dim sLength As String = ""
        Dim sFieldName As String = ""
        Dim sAllowNulls As String = ""
        Dim sNotes As String = ""
        Dim sWholeName As String = ""
        Dim iBLoc As Integer = 0
        Dim sDefault As String = ""
        Dim TableColumn As DataColumn

        On Error GoTo ErrorHandler

        'Clear data from DataDictionary table
        Cursor.Current = Cursors.WaitCursor
        ' Both metadata tables are emptied before the scan, so the rebuilt rows replace the
        ' existing rows instead of adding to them. TRUNCATE also resets the identity seed, so
        ' IDNumber starts again at 1.
        sQueryString = "Truncate TABLE DataDictionary"
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        NewCommand.ExecuteNonQuery()

        'Clear data from DataTables
        sQueryString = "Truncate TABLE DataTables"
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim NewCommand2 As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        NewCommand2.ExecuteNonQuery()

        'Select Table names from SysObjects Table
        'All user tables must start with a capital letter
        sQueryString = "select distinct Name, UID from SysObjects Where type = 'U' "
        sQueryString = sQueryString & "Order By Name"

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim NewCommand4 As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        ' This reader keeps gconDatabaseCNX busy until it is closed after the loop. That is why
        ' the per-table select and the inserts inside the loop use the other three connections.
        Dim TableReader As SqlClient.SqlDataReader = NewCommand4.ExecuteReader

        With TableReader

            If .HasRows Then
                Do While .Read
                    sWholeName = Trim("" & .Item("Name"))
                    If Not sTableNamePrevious = sWholeName Then
                        sTableNamePrevious = sWholeName
                        ' Names that start with "sys", "dt" or "u" are skipped, which leaves out
                        ' system-style tables. Under the default binary comparison the prefix test
                        ' is case-sensitive: "users" is skipped, but "Users" is kept.
                        If Not ((Mid(sWholeName, 1, 3) = "sys") Or _
                           (Mid(sWholeName, 1, 2) = "dt") Or _
                           (Mid(sWholeName, 1, 1) = "u")) Then

                            ' A table name that contains a space is wrapped in brackets so the
                            ' select below parses. The bracketed form, for example "[Class List]",
                            ' is also what gets stored as TableName in both metadata tables.
                            iBLoc = InStr(sWholeName, " ")
                            If iBLoc > 0 Then
                                sWholeName = "[" & sWholeName & "]"
                            End If

                            ' TOP 1 keeps the read small because only the column schema is used.
                            ' An empty table still returns its columns.
                            sQueryString = "select top 1 * from " & sWholeName
                            If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
                            Dim TableCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
                            Dim NewAdapter2 As New SqlClient.SqlDataAdapter(TableCommand)
                            ' Reset drops the tables filled for the previous name, so Tables(0) in
                            ' the loop below is the table that was just selected.
                            gSelectDataSet2.Reset()
                            ' The column schema gives each column its MaxLength and AllowDBNull.
                            NewAdapter2.MissingSchemaAction = MissingSchemaAction.AddWithKey
                            NewAdapter2.Fill(gSelectDataSet2)

                            ' Each DataColumn of the one-row result becomes one DataDictionary
                            ' row, in the order in which the select returned the columns.
                            For Each TableColumn In gSelectDataSet2.Tables(0).Columns

                                sLength = ""
                                sFieldName = ""
                                sDataType = ""

                                ' MaxLength is an Integer that is stored here as text. With
                                ' AddWithKey, a varchar(50) column reports 50. Non-string columns
                                ' keep the DataColumn default of -1, so an int column is stored
                                ' with the length "-1".
                                sLength = TableColumn.MaxLength
                                sFieldName = TableColumn.ColumnName
                                ' DataColumn.DataType.Name gives the .NET type name, such as String
                                ' or Int32. These rows therefore differ from the SQL type names that
                                ' CreateRecords writes, such as varchar or int.
                                sDataType = TableColumn.DataType.Name

                                If TableColumn.AllowDBNull Then
                                    sAllowNulls = "No"
                                Else
                                    sAllowNulls = "Yes"
                                End If

                                sDefault = ""
                                ' Apostrophes are removed so the name can sit inside the
                                ' single-quoted literal. A column named O'Brien would be stored as
                                ' OBrien.
                                sFieldName = Replace(sFieldName, "'", "")

                                ' A field name that contains a space is stored bracketed,
                                ' following the same rule as table names above.
                                iBLoc = InStr(sFieldName, " ")
                                If iBLoc > 0 Then
                                    sFieldName = "[" & sFieldName & "]"
                                End If

                                ' The values go in by position: sDefault fills PrimaryKey,
                                ' sAllowNulls fills Required and sNotes fills DefaultValue. The
                                ' Notes column is not in the list. In this routine sDefault and
                                ' sNotes are only ever assigned empty strings.
                                sQueryString = "Insert into DataDictionary (TableName, FieldName, FieldType, "
                                sQueryString = sQueryString & "FieldLength, PrimaryKey, Required, DefaultValue) "

                                sQueryString = sQueryString & "Values ('" & sWholeName & "', "
                                sQueryString = sQueryString & "'" & sFieldName & "', "
                                sQueryString = sQueryString & "'" & sDataType & "', "
                                sQueryString = sQueryString & "'" & sLength & "', "
                                sQueryString = sQueryString & "'" & sDefault & "', "
                                sQueryString = sQueryString & "'" & sAllowNulls & "', "
                                sQueryString = sQueryString & "'" & sNotes & "')"

                                ' The inserts run on gconDatabaseCNX3 because gconDatabaseCNX
                                ' holds the open reader and gconDatabaseCNX2 serves the schema
                                ' adapter.
                                If gconDatabaseCNX3.State = ConnectionState.Closed Then gconDatabaseCNX3.Open()
                                Dim NewCommand3 As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX3)
                                NewCommand3.ExecuteNonQuery()

                                sFieldName = ""
                                sLength = ""
                                sDefault = ""
                                sAllowNulls = ""
                                sNotes = ""

                            Next

                            ' Only TableName is supplied here. If DataTables was built by
                            ' CreateDataTablesTable, its defaults fill AsOfDate with getdate() and
                            ' RecordCount with 0. The fallback CreateDataTablesTable2 defines no
                            ' defaults, so in that case those two columns stay NULL.
                            sQueryString = "Insert into DataTables (TableName) "
                            sQueryString = sQueryString & "Values ('" & sWholeName & "')"
                            ' gconDatabaseCNX4 is opened on its first use and stays open for the
                            ' tables that follow.
                            If gconDatabaseCNX4.State = ConnectionState.Closed Then gconDatabaseCNX4.Open()
                            Dim NewCommand5 As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX4)
                            NewCommand5.ExecuteNonQuery()

                        End If
                    End If
                Loop
            End If

        End With

        ' Closing the reader frees gconDatabaseCNX for whatever runs next. The handler below does
        ' the same on the failure path.
        TableReader.Close()

        Cursor.Current = Cursors.Default

        ' This message appears only when the whole scan finished. Like every ShowMessage text, it
        ' is also placed on the clipboard.
        ModNorreLioApplication.ShowMessage("Data Dictionary has been created", False)

        Exit Sub

ErrorHandler:

        ' TableReader is still Nothing when the failure happened before ExecuteReader, for example
        ' during one of the truncates, hence the check before closing it.
        If Not TableReader Is Nothing Then TableReader.Close()
        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub - CreateDataDictionary:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Builds the eight system tables, then seeds the metadata through CreateRecords. Each Create
    ''' call shows its own failure and returns normally. CreateRecords therefore still runs after a
    ''' table has failed, and bCreateDatabase is cleared whatever the outcome.
    ''' </summary>
    Public Sub CreateSystemTables()

        'Subroutine:  CreateSystemTables
        'Purpose:  Creates the NorreLio system tables

        Cursor.Current = Cursors.WaitCursor

        'Create tables
        CreateSeniorsTable()
        CreateReunionTable()
        CreateReunionAttendeesTable()
        CreateDataDictionaryTable()
        CreateDataTablesTable()
        CreateSystemConfigurationTable()
        CreateReunionActivitiesTable()
        CreateReunionActivityAttendeesTable()

        'Insert records in database
        CreateRecords()

        bCreateDatabase = False

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Seeds SystemConfiguration, DataDictionary and DataTables. With no argument it writes
    ''' everything; with "Upgrade1" it skips the first block and writes only what the activity
    ''' tables need. Every statement goes through InsertIntoTable, which reports a failure and
    ''' returns, so one failed row does not stop the rest. sTodayDate must already hold today's
    ''' yyyymmdd from GetSystemParameters, because it feeds FirstUse, LastUse and every AsOfDate
    ''' written here.
    ''' </summary>
    Public Sub CreateRecords(Optional ByVal sUpgradePoint As String = "")

        Dim sVersion As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' A non-empty value other than "Upgrade1" matches no Case, falls through and runs the full
        ' seeding. That would add a second SystemConfiguration row.
        If Not sUpgradePoint = "" Then

            Select Case sUpgradePoint

                Case "Upgrade1"
                    GoTo UpgradePoint1

            End Select

        End If

        ' Application.ProductVersion is stored as ProgramVersion. GetSystemParameters overwrites
        ' it with the running version each time it runs.
        sVersion = Application.ProductVersion

        sQueryString = "INSERT INTO SystemConfiguration (DatabaseVersion, FirstUse, LastUse, LastUser, "
        sQueryString = sQueryString & "ProgramVersion, DefaultSpreadsheetLocation, DefaultReunionSpreadsheetLocation, UseSMTP) "

        ' This creates the single configuration row with DatabaseVersion 2, UseSMTP 0 and both
        ' spreadsheet paths. In a new table the identity gives this row RecordID 1, which every
        ' later "WHERE RecordID = 1" read and update depends on. Any apostrophe in the user name
        ' is doubled, so O'Neil is sent as O''Neil.
        sQueryString = sQueryString & "Values (2, '" _
                       & sTodayDate & "', '" _
                       & sTodayDate & "', '" _
                       & Replace(gsUserName, "'", "''") & "', '" _
                       & sVersion & "', 'C:\ClassMembers.xlxs', 'C:\ReunionAttendees.xlxs', 0)"

        InsertIntoTable(sQueryString)
        ' From here on, each INSERT describes one column of one table as text: table, column, SQL
        ' type name, length, primary-key flag, required flag and notes.
        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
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

        ' These rows describe the DataTables table itself: the identity key, the table name, the
        ' as-of date and the record count.
        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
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

        ' The ReunionAttendees rows mark both IDNumber and ReunionID as primary key, matching that
        ' table's two-column clustered key.
        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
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
        sQueryString = sQueryString & "Values ( 'ReunionAttendees',  'ActivitiesAmtDue',  'money',  '8',  '',  'No',  '') "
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

        ' The Reunions rows follow the column order of the CREATE TABLE script, starting with the
        ' ReunionID identity.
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

        ' The Seniors rows cover the columns that both Seniors scripts share. The extra columns
        ' created only by CreateSeniorsTable, such as DoNotInclude and WebPage, get no row here.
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
        ' The Notes text here is guidance for the user, kept with the column description.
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

        ' The SystemConfiguration rows include the default spreadsheet paths in their notes,
        ' matching the values inserted into the configuration row above.
        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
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
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'DefaultSpreadsheetLocation',  'varchar',  '100',  '',  'No',  'Default: C:\ClassMembers.xlxs') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'SystemConfiguration',  'DefaultReunionSpreadsheetLocation',  'varchar',  '100',  '',  'No',  'Default: C:\ReunionAttendees.xlxs') "
        InsertIntoTable(sQueryString)

        ' Writes one DataTables row for each first-generation table, with today's date and a
        ' RecordCount of 0.
        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('DataDictionary',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)


        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('DataTables',  '" & sTodayDate & "',  0) "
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

        '** Tables Added to Version 1.8.0.7
UpgradePoint1:
        ' This step runs only for an upgrade. On a new database the column already exists from the
        ' CREATE TABLE script, so adding it again would fail.
        If sUpgradePoint = "Upgrade1" Then

            'All of these are for version 1.9.0.0

            ' Adding a NOT NULL column to a table that already has rows needs the default: SQL
            ' Server fills existing rows with 0. The empty length argument produces "[money]  NOT
            ' NULL Default 0". AddAField writes the column's DataDictionary row.
            AddAField("ReunionAttendees", "ActivitiesAmtDue", "money", "", "NOT NULL Default 0")

        End If

        ' Both paths continue from here. For an upgrade, VerifyDatabaseVersion has just created
        ' ReunionActivities and ReunionActivityAttendees, so these rows describe tables that now
        ' exist.
        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'ReunionActivityID',  'int',  '4',  'Yes',  'Yes',  'Identity Field') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'ReunionID',  'int',  '4',  'No',  'Yes',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'Description',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'ActivityDate',  'smalldatetime',  '16',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'StartTime',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'Facility',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityAddress',  'varchar',  '75',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityCity',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityState',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityZip',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityCountry',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityPhone',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityContact',  'varchar',  '50',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'ContactEmail',  'varchar',  '100',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'FacilityCapacity',  'int',  '4',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'Notes',  'varchar',  '200',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivities',  'ChargePerAttendee',  'money',  '8',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('ReunionActivities',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        ' ReunionActivityAttendees is keyed on IDNumber, ReunionID and ReunionActivityID together,
        ' and all three rows mark their column as part of the primary key.
        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'IDNumber',  'int',  '4',  'Yes',  'Yes',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'ReunionID',  'int',  '4',  'Yes',  'Yes',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'ReunionActivityID',  'int',  '4',  'Yes',  'Yes',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'Attendees',  'varchar',  '150',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'NumberAttending',  'tinyint',  '1',  '',  'No',  '') "
        InsertIntoTable(sQueryString)


        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'AmountDue',  'money',  '8',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'CheckedIn',  'Bit',  '2',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataDictionary (TableName, FieldName, FieldType, FieldLength, PrimaryKey, Required, Notes) "
        sQueryString = sQueryString & "Values ( 'ReunionActivityAttendees',  'Notes',  'varchar',  '200',  '',  'No',  '') "
        InsertIntoTable(sQueryString)

        sQueryString = "INSERT INTO DataTables (TableName, AsOfDate, RecordCount) "
        sQueryString = sQueryString & "Values ('ReunionActivityAttendees',  '" & sTodayDate & "',  0) "
        InsertIntoTable(sQueryString)

        ' On a new database the insert above already wrote 2, so this update matters for an
        ' upgrade. It moves row 1 from version 1 to 2, which stops VerifyDatabaseVersion from
        ' repeating the upgrade on the next run.
        sQueryString = "UPDATE SystemConfiguration SET DatabaseVersion = 2 "
        sQueryString = sQueryString & "WHERE RecordID = 1"
        InsertIntoTable(sQueryString)

        ' The table and record counts in these messages are fixed text, not tallies of the
        ' inserts. They have to be changed by hand whenever rows are added or removed.
        Select Case sUpgradePoint

            Case ""
                ShowMessage("8 database tables & 99 records created.", False)
            Case "Upgrade1"
                ShowMessage("2 database tables & 26 records created.", False)

        End Select

        ' This routine has no error handler of its own. Failures inside it are reported by
        ' InsertIntoTable and AddAField themselves.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the login fields into a single connection string for the four working connections and
    ''' a Master variant, then opens only gconDatabaseCNX as a test of the login. The other
    ''' connections open later, on first use.
    ''' </summary>
    Public Sub EstablishDataConnection()

        'Purpose:  Establish connection to the SQLServer database

        Dim ex As Exception = Nothing

        Cursor.Current = Cursors.WaitCursor

        'Set Connection to the SQL Server Database (the builder quotes each value)
        Dim csbLogin As New SqlClient.SqlConnectionStringBuilder With {.DataSource = gsServerName, _
           .InitialCatalog = gsDatabaseName, .UserID = gsUserName, .Password = gsPassword}
        gconDatabaseCNX.ConnectionString = csbLogin.ConnectionString

        gconDatabaseCNX2.ConnectionString = csbLogin.ConnectionString

        gconDatabaseCNX3.ConnectionString = csbLogin.ConnectionString

        gconDatabaseCNX4.ConnectionString = csbLogin.ConnectionString

        ' The builder is switched to the Master catalog only after the working connection strings
        ' have been copied, so gconMasterDatabase alone points at Master.
        csbLogin.InitialCatalog = "Master"
        gconMasterDatabase.ConnectionString = csbLogin.ConnectionString

        ' A failed open is shown without the clipboard note and sets bFailedLogin. The exception
        ' is not rethrown, so the caller has to check bFailedLogin to know the login failed.
        Try
            gconDatabaseCNX.Open()
        Catch ex

            ShowMessage("Unable to connect to database.  Error number: " & _
                        Err.Number & "   " & _
                        Err.Description, False)
            bFailedLogin = True

        Finally


        End Try


        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies every message to the clipboard first, whether or not it is an error; bError only adds
    ''' a line telling the user this. The cursor is reset before the box appears so the user does
    ''' not see a wait cursor while reading it.
    ''' </summary>
    Public Sub ShowMessage(ByVal sMessage As String, Optional ByVal bError As Boolean = False)

        'Subroutine:  ShowMessage
        'Purpose:  Displays in message box or popup warning (Added to version 1.9.0.0)

        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.Default

        ' If SetText fails, control jumps to the handler below, which shows the error from this
        ' routine instead of the original message.
        Clipboard.SetText(sMessage)

        If bError Then
            sMessage = sMessage & vbCrLf & vbCrLf
            sMessage = sMessage & "This error message has been place on your computer's clipboard."
        End If

        MessageBox.Show(sMessage, "NorreLio Management Application", MessageBoxButtons.OK)

        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default
        ' The handler shows its own message without the clipboard, which may be what failed.
        MessageBox.Show("modNorreLio Application-Sub ShowMessage:  " & _
                    Err.Number & " " & _
                    Err.Description, "NorreLio Management Application", MessageBoxButtons.OK)

    End Sub

    ''' <summary>
    ''' Runs any statement that returns no rows on gconDatabaseCNX2 and discards the affected-row
    ''' count. The parameter has the same name as the module's sQueryString, so that field is
    ''' neither read nor changed here. Apart from the label in its error message, this behaves like
    ''' InsertIntoTable.
    ''' </summary>
    Public Sub ProcessSQLString(ByVal sQueryString As String)

        'Purpose:  Processes queries and stored procedures

        On Error GoTo ErrorHandler

        'Update Record
        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ShowMessage("modNorreLio Application-Sub ProcessSQLString:  " & _
                    Err.Number & " " & _
                    Err.Description, True)

    End Sub

    ''' <summary>
    ''' Sends mail through a locally installed Outlook by COM automation: it gets an Outlook
    ''' application object, fills a new mail item and sends it. If Outlook raises an error, the
    ''' error is shown through ShowMessage and bEmailSent keeps its earlier value.
    ''' </summary>
    Public Sub SendMail(ByVal strTo As String, _
                        ByVal strFrom As String, _
                        ByVal strCC As String, _
                        ByVal strSubject As String, _
                        ByVal strBody As String, _
                        ByVal sAttachment As String)

        'Subroutine:  SendMail
        'Purpose:  Sends email

        On Error GoTo ErrorHandler

        'Create the objects for Outlook
        Dim outlookApp As New Outlook.Application
        Dim mymailItem As Outlook.MailItem
        Dim sLength As String

        Cursor.Current = Cursors.WaitCursor

        'Outlook Initialization to build email
        mymailItem = outlookApp.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

        'Subject line
        mymailItem.Subject = strSubject

        'Body of message
        mymailItem.Body = strBody

        'Set recipient to BCC
        mymailItem.BCC = strCC

        'Set recipient to TO
        mymailItem.To = strTo

        'Set attachment
        If Not sAttachment = "" Then mymailItem.Attachments.Add(sAttachment)

        'Report length
        sLength = mymailItem.Body.Length

        'Send the email
        mymailItem.Send()

        bEmailSent = True

        'Destroy objects
        outlookApp = Nothing
        mymailItem = Nothing

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:

        ShowMessage("modNorreLio Application-Sub SendMail:  " & _
                    Err.Number & " " & _
                    Err.Description, True)

    End Sub

    ''' <summary>
    ''' SaveSetting writes under HKEY_CURRENT_USER\Software\VB and VBA Program
    ''' Settings\NorreLio\Startup, so each Windows user has their own settings. The password and
    ''' product key are not written here.
    ''' </summary>
    Public Sub WriteRegistry()

        'Subroutine:  WriteRegistry
        'Purpose:  Writes information to the registry


        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor


        ' SaveSetting creates the key on first use and overwrites each value on later calls, so
        ' every run stores the current server, database and user.
        SaveSetting("NorreLio", "Startup", "User", gsUserName)

        SaveSetting("NorreLio", "Startup", "ServerName", gsServerName)

        SaveSetting("NorreLio", "Startup", "Database", gsDatabaseName)

        SaveSetting("NorreLio", "Startup", "DatabaseNamesString", gsDatabaseNamesString)

        If gbMultipleDatabases = True Then
            SaveSetting("NorreLio", "Startup", "MultipleDatabases", "True")
        Else
            SaveSetting("NorreLio", "Startup", "MultipleDatabases", "False")
        End If



        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub WriteRegistry:  " & _
                                 Err.Number & " " & _
                                 Err.Description, True)

    End Sub

    Public Sub EditDatabase()

    End Sub

    '*************************************************************************************************************************
    '******************** MODULE GLOBAL SUBROUTINES (CREATE DATABASE TABLES) *************************************************
    '*************************************************************************************************************************
    '*************************************************************************************************************************
    '*************************************************************************************************************************
    '**************************************** CREATE DATABASE TABLES *********************************************************
    '*************************************************************************************************************************
    '*************************************************************************************************************************
    '*************************************************************************************************************************


    Public Sub CreateDataDictionaryTable()

        'Purpose: Creates the DataDictionary table

        On Error GoTo ErrorHandler


        ' Each first-choice table script follows the same pattern, sent as one batch: USE the
        ' database; set ANSI_NULLS, QUOTED_IDENTIFIER and ANSI_PADDING; CREATE TABLE with a
        ' clustered primary key; SET ANSI_PADDING OFF; then any ALTER TABLE defaults. Because the
        ' USE runs on gconDatabaseCNX2, that connection stays on this database for later commands.
        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[DataDictionary]("
        sQueryString = sQueryString & "[IDNumber] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[TableName] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[FieldName] [varchar](50) NOT NULL, "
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

        ' The script runs on gconDatabaseCNX2, the same connection that InsertIntoTable uses for
        ' the seeding that follows.
        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ' Error number 5 switches to the second script, and any other error is shown. The fallback
        ' is tried once, and a failure inside it is shown, not retried.
        If Err.Number = 5 Then
            CreateDataDictionaryTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateDataDictionaryTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback DataDictionary script. It has no SET options and gives each text column an explicit
    ''' COLLATE. Every column except IDNumber is nullable, the descriptive columns are widened to
    ''' varchar(50), and the primary key is added afterwards with ALTER TABLE ... WITH NOCHECK.
    ''' </summary>
    Public Sub CreateDataDictionaryTable2()

        'Purpose: Creates the DataDictionary table

        On Error GoTo ErrorHandler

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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateDataDictionaryTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates DataTables, which holds one row per table with an as-of date and a record count.
    ''' </summary>
    Public Sub CreateDataTablesTable()

        'Purpose: Creates the DataTables table

        On Error GoTo ErrorHandler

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
        ' These defaults let an insert supply only TableName, as CreateDataDictionary does.
        ' AsOfDate then becomes the current date and RecordCount becomes 0.
        sQueryString = sQueryString & "ALTER TABLE [dbo].[DataTables] ADD  CONSTRAINT [DF_DataTables_AsOfDate]  DEFAULT (getdate()) FOR [AsOfDate]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[DataTables] ADD  DEFAULT ((0)) FOR [RecordCount]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ' Error 5 falls back to CreateDataTablesTable2, which has no defaults. Rows that supply
        ' only TableName then get NULL in the other two columns.
        If Err.Number = 5 Then
            CreateDataTablesTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateDataTablesTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback DataTables script. AsOfDate is a nullable datetime and there are no defaults, so
    ''' inserts must supply AsOfDate and RecordCount to avoid NULLs.
    ''' </summary>
    Public Sub CreateDataTablesTable2()

        'Purpose: Creates the DataTables table

        On Error GoTo ErrorHandler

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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateDataTablesTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates SystemConfiguration. Other routines read and update this table through the row whose
    ''' RecordID is 1.
    ''' </summary>
    Public Sub CreateSystemConfigurationTable()

        'Purpose: Creates the SystemConfiguration table

        On Error GoTo ErrorHandler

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
        sQueryString = sQueryString & "[GMailAddress] [varchar](50) NULL, "
        sQueryString = sQueryString & "[GMailPassword] [varchar](50) NULL, "
        ' Both spreadsheet paths are NOT NULL. CreateRecords supplies them, and the defaults at
        ' the end of the script cover inserts that leave them out.
        sQueryString = sQueryString & "[DefaultSpreadsheetLocation] [varchar](100) NOT NULL, "
        sQueryString = sQueryString & "[DefaultReunionSpreadsheetLocation] [varchar](100) NOT NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_SystemConfiguration] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[RecordID] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING OFF" & vbCrLf & vbCrLf
        ' The defaults set DatabaseVersion to 1 and FirstUse to the current date. CreateRecords
        ' supplies both values itself and writes version 2.
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  CONSTRAINT [DF_SystemConfiguration_DatabaseVersion]  DEFAULT ((1)) FOR [DatabaseVersion]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  CONSTRAINT [DF_Table1_DatabaseCreated]  DEFAULT (getdate()) FOR [FirstUse]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  DEFAULT (('C:\ClassMembers.xlxs')) FOR [DefaultSpreadsheetLocation]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[SystemConfiguration] ADD  DEFAULT (('C:\ReunionAttendees.xlxs')) FOR [DefaultReunionSpreadsheetLocation]" & vbCrLf & vbCrLf


        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ' Error 5 falls back to CreateSystemConfigurationTable2. That version has no NOT NULL
        ' columns apart from RecordID, and no defaults.
        If Err.Number = 5 Then
            CreateSystemConfigurationTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateSystemConfigurationTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback SystemConfiguration script. Every column except RecordID is nullable, FirstUse and
    ''' LastUse are datetime, and there are no defaults, so DatabaseVersion holds whatever
    ''' CreateRecords writes.
    ''' </summary>
    Public Sub CreateSystemConfigurationTable2()

        'Purpose: Creates the SystemConfiguration table


        On Error GoTo ErrorHandler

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


        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateSystemConfigurationTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates ReunionActivities: one row per activity, with its own identity key and a ReunionID
    ''' column. ChargePerAttendee is NOT NULL, and the default at the end of the script fills it
    ''' with 0.
    ''' </summary>
    Public Sub CreateReunionActivitiesTable()

        'Purpose: Adds the ReunionActivities Table

        On Error GoTo ErrorHandler

        sQueryString = "USE " & gsDatabaseName & "  " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionActivities]("
        sQueryString = sQueryString & "[ReunionActivityID] [int] IDENTITY(1,1) NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Description] [varchar](50) NOT NULL, "
        sQueryString = sQueryString & "[ActivityDate] [smalldatetime] NULL, "
        ' StartTime is 10 characters here but 50 in the fallback script, and FacilityZip and
        ' FacilityCountry are 15 characters here against 50 there. Data that fits one layout may
        ' therefore be too long for the other.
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
        sQueryString = sQueryString & "CONSTRAINT [PK_ReunionActivities] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[ReunionActivityID] Asc"
        sQueryString = sQueryString & ") WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING OFF" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[ReunionActivities] ADD  DEFAULT ((0)) FOR [ChargePerAttendee]"

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()

        Exit Sub

ErrorHandler:

        ' Error 5 falls back to CreateReunionActivitiesTable2. That version makes Description and
        ' ChargePerAttendee nullable and adds no default.
        If Err.Number = 5 Then
            CreateReunionActivitiesTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionActivitiesTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback ReunionActivities script. ReunionID stays NOT NULL, ActivityDate is datetime, the
    ''' text columns get an explicit collation, and the key is added WITH NOCHECK.
    ''' </summary>
    Public Sub CreateReunionActivitiesTable2()

        'Purpose: Adds the ReunionActivities Table

        On Error GoTo ErrorHandler

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionActivities] ("
        sQueryString = sQueryString & "[ReunionActivityID] [int] IDENTITY (1, 1) NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Description] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[ActivityDate] [datetime] NULL, "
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
        sQueryString = sQueryString & "ALTER TABLE [dbo].[ReunionActivities] WITH NOCHECK ADD "
        sQueryString = sQueryString & "CONSTRAINT [PK_ReunionActivities] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[ReunionActivityID]"
        sQueryString = sQueryString & ")  ON [PRIMARY]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionActivitiesTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates ReunionAttendees. IDNumber is not an identity here, so the inserting code supplies
    ''' it. The clustered key over IDNumber and ReunionID allows one row per pair: (12, 3) and (12,
    ''' 4) can both exist, but a second (12, 3) is rejected.
    ''' </summary>
    Public Sub CreateReunionAttendeesTable()

        'Purpose: Creates the ReunionAttendees Table

        On Error GoTo ErrorHandler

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
        sQueryString = sQueryString & "[ActivitiesAmtDue] [money] NULL, "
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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()

        Exit Sub

ErrorHandler:

        ' Error 5 falls back to CreateReunionAttendeesTable2, which has the same columns and the
        ' same two-column key.
        If Err.Number = 5 Then
            CreateReunionAttendeesTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionAttendeesTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback ReunionAttendees script. It has the same columns and two-column key; the text
    ''' columns get an explicit collation, and the key is added afterwards WITH NOCHECK.
    ''' </summary>
    Public Sub CreateReunionAttendeesTable2()

        'Purpose: Creates the ReunionAttendees Table

        On Error GoTo ErrorHandler

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionAttendees] ("
        sQueryString = sQueryString & "[IDNumber] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Attendees] [varchar] (150) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[NumberAttending] [tinyint] NULL, "
        sQueryString = sQueryString & "[AmountDue] [money] NULL, "
        sQueryString = sQueryString & "[ActivitiesAmtDue] [money] NULL, "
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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionAttendeesTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates ReunionActivityAttendees. None of its key columns is an identity, and the key spans
    ''' IDNumber, ReunionID and ReunionActivityID, so the table holds one row per person, reunion
    ''' and activity.
    ''' </summary>
    Public Sub CreateReunionActivityAttendeesTable()

        'Purpose: Creates the ReunionActivityAttendees Table


        On Error GoTo ErrorHandler

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_NULLS ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET QUOTED_IDENTIFIER ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "SET ANSI_PADDING ON " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionActivityAttendees]("
        sQueryString = sQueryString & "[IDNumber] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionActivityID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Attendees] [varchar](150) NULL, "
        sQueryString = sQueryString & "[NumberAttending] [tinyint] NULL, "
        sQueryString = sQueryString & "[AmountDue] [money] NULL, "
        sQueryString = sQueryString & "[CheckedIn] [bit] NULL, "
        sQueryString = sQueryString & "[Notes] [varchar](200) NULL, "
        sQueryString = sQueryString & "CONSTRAINT [PK_ReunionActivityAttendees] PRIMARY KEY CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber] ASC, "
        sQueryString = sQueryString & "[ReunionID] ASC, "
        sQueryString = sQueryString & "[ReunionActivityID] ASC "
        sQueryString = sQueryString & ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] "
        sQueryString = sQueryString & ") ON [PRIMARY]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & " SET ANSI_PADDING OFF"

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ' Error 5 falls back to CreateReunionActivityAttendeesTable2, which keeps the three-column
        ' key.
        If Err.Number = 5 Then
            CreateReunionActivityAttendeesTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionActivityAttendeesTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback ReunionActivityAttendees script. It has the same columns and key, explicit
    ''' collation on the text columns, and the key added WITH NOCHECK in the same batch.
    ''' </summary>
    Public Sub CreateReunionActivityAttendeesTable2()

        'Purpose: Creates the ReunionActivity Attendees Table


        On Error GoTo ErrorHandler

        sQueryString = "USE " & gsDatabaseName & " " & vbCrLf & vbCrLf
        sQueryString = sQueryString & "CREATE TABLE [dbo].[ReunionActivityAttendees] ("
        sQueryString = sQueryString & "[IDNumber] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionID] [int] NOT NULL, "
        sQueryString = sQueryString & "[ReunionActivityID] [int] NOT NULL, "
        sQueryString = sQueryString & "[Attendees] [varchar] (150) COLLATE SQL_Latin1_General_CP1_CI_AS NULL, "
        sQueryString = sQueryString & "[NumberAttending] [tinyint] NULL, "
        sQueryString = sQueryString & "[AmountDue] [money] NULL, "
        sQueryString = sQueryString & "[CheckedIn] [bit] NULL, "
        sQueryString = sQueryString & "[Notes] [varchar] (200) COLLATE SQL_Latin1_General_CP1_CI_AS NULL"
        sQueryString = sQueryString & ") ON [PRIMARY] "
        sQueryString = sQueryString & "ALTER TABLE [dbo].[ReunionActivityAttendees] WITH NOCHECK ADD  "
        sQueryString = sQueryString & "CONSTRAINT [PK_ReunionActivityAttendees] PRIMARY KEY  CLUSTERED "
        sQueryString = sQueryString & "("
        sQueryString = sQueryString & "[IDNumber], "
        sQueryString = sQueryString & "[ReunionID], "
        sQueryString = sQueryString & "[ReunionActivityID]"
        sQueryString = sQueryString & ")  ON [PRIMARY]"

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionActivityAttendeesTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates Reunions, whose identity ReunionID is the key of a reunion. No foreign key is
    ''' declared, so the ReunionID columns in the other tables are plain ints that nothing checks
    ''' against this table. Description and ChargePerAttendee are NOT NULL, and ChargePerAttendee
    ''' defaults to 0.
    ''' </summary>
    Public Sub CreateReunionTable()

        'Purpose: Creates the Reunions Table


        On Error GoTo ErrorHandler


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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ' Error 5 falls back to the private CreateReunionTable2.
        If Err.Number = 5 Then
            CreateReunionTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Creates Seniors. The six flag bits and DoNotInclude are NOT NULL with 0 defaults, so an
    ''' insert can leave them out, while LastName and FirstName must be given. DoNotInclude,
    ''' PictureFile, BioFile, BadgePictureFile and WebPage exist only in this script, not in
    ''' CreateSeniorsTable2.
    ''' </summary>
    Public Sub CreateSeniorsTable()

        'Purpose: Creates the Seniors Table

        On Error GoTo ErrorHandler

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
        ' Each default gets its own name because constraint names must be unique within a schema.
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact]  DEFAULT ((0)) FOR [DoNotContact]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact1]  DEFAULT ((0)) FOR [ReunionCommittee]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact4]  DEFAULT ((0)) FOR [AddressVerified]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact3]  DEFAULT ((0)) FOR [EmailVerified]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact2]  DEFAULT ((0)) FOR [PhoneVerified]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_DoNotContact1_1]  DEFAULT ((0)) FOR [Deceased]" & vbCrLf & vbCrLf
        sQueryString = sQueryString & "ALTER TABLE [dbo].[Seniors] ADD  CONSTRAINT [DF_Seniors_EmailVerified1]  DEFAULT ((0)) FOR [DoNotInclude]" & vbCrLf & vbCrLf

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ' Error 5 falls back to the private CreateSeniorsTable2, whose table lacks the five later
        ' columns.
        If Err.Number = 5 Then
            CreateSeniorsTable2()
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateSeniorsTable:  " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Fallback Reunions script, called only from the handler in CreateReunionTable. Description
    ''' and ChargePerAttendee are nullable, ReunionDate is datetime, and there is no default.
    ''' </summary>
    Private Sub CreateReunionTable2()

        'Purpose: Creates the Reunions Table

        On Error GoTo ErrorHandler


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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()


        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateReunionTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Fallback Seniors script, called only from the handler in CreateSeniorsTable. The flag bits
    ''' and names are nullable, there are no defaults, and the five later columns are missing.
    ''' </summary>
    Private Sub CreateSeniorsTable2()

        'Purpose: Creates the Seniors Table

        On Error GoTo ErrorHandler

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

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub CreateSeniorsTable2:  " & _
                                              Err.Number & " " & _
                                              Err.Description, True)

    End Sub

    ''' <summary>
    ''' Sends one message over SMTP with System.Net.Mail, using the host in My.Settings.SMTPHost and
    ''' logging in with the sender address and password. bEmailSent is set only after Send returns.
    ''' A failure is shown through ShowMessage and the message is not retried.
    ''' </summary>
    Public Sub SendSMTPGMail(ByVal sFromEmailAddress As String, _
                             ByVal sPassword As String, _
                             ByVal sEmailAddress As String, _
                             ByVal sSubject As String, _
                             ByVal sBody As String, _
                             ByVal sAttachment As String)

        'Subroutine:  SendSMTPGMail
        'Purpose:  Sends Gmail

        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor

        'Create the mail message
        Dim msg As New Net.Mail.MailMessage()

        '************** INSTRUCTIONS FOR LOADING EMAIL SERVICES BEGINS HERE
        Dim objAttachment As Net.Mail.Attachment = Nothing
        ' The attachment is built before the message, so a problem with the file goes to the
        ' handler before anything is sent.
        If Not sAttachment = "" Then objAttachment = New Net.Mail.Attachment(sAttachment)

        Cursor.Current = Cursors.WaitCursor
        ' The sender address is also the login name used below. sEmailAddress may hold several
        ' comma-separated addresses, because MailAddressCollection.Add accepts a list.
        msg.From = New Net.Mail.MailAddress(sFromEmailAddress)

        'Set recipient
        msg.To.Add(sEmailAddress)
        msg.Subject = sSubject
        msg.Body = sBody
        If Not sAttachment = "" Then msg.Attachments.Add(objAttachment)

        'Set the email server to the Gmail Server (the SMTPHost setting)
        Dim smtp As New Net.Mail.SmtpClient(My.Settings.SMTPHost)
        ' Port 587 is the SMTP submission port. With EnableSsl, SmtpClient upgrades that
        ' connection with STARTTLS before it sends the credentials.
        smtp.Port = 587
        smtp.Credentials = New Net.NetworkCredential(sFromEmailAddress, sPassword)
        smtp.EnableSsl = True

        ' Send blocks until the server accepts or refuses the message. A refusal raises an error
        ' and goes to the handler.
        smtp.Send(msg)

        bEmailSent = True
        ' Disposing the message closes the attached file.
        msg.Dispose()
        smtp.Dispose()

        '************** INSTRUCTIONS FOR LOADING EMAIL SERVICES ENDS HERE


        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:

        ' smtp and objAttachment may still be Nothing if the failure happened before they were
        ' created, so each is checked before it is disposed.
        If Not objAttachment Is Nothing Then objAttachment.Dispose()
        If Not smtp Is Nothing Then smtp.Dispose()
        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub SendSMTPGMail:  " & _
                                 Err.Number & " " & _
                                 Err.Description, True)

    End Sub

    ''' <summary>
    ''' Compares the stored DatabaseVersion with the layout this code builds. Version 2 needs
    ''' nothing. Version 1 creates the two activity tables, then runs CreateRecords("Upgrade1"),
    ''' which adds ActivitiesAmtDue, writes the new metadata rows and stores version 2. Any other
    ''' value, including the 0 read from a NULL column, does nothing. The parameter is untyped, so
    ''' Select Case compares it as an Object, and a stored 1 matches Case 1.
    ''' </summary>
    Public Sub VerifyDatabaseVersion(ByVal iDatabaseVersion)

        'Subroutine:  VerifyDatabaseVersion
        'Purpose:  Checks to see if application needed to be upgraded 


        On Error GoTo ErrorHandler

        Select Case iDatabaseVersion

            Case 2

            Case 1
                'Create ReunionActivities Table
                CreateReunionActivitiesTable()

                'Create ReunionActivityAttendees Table
                CreateReunionActivityAttendeesTable()

                ' The tables are created before CreateRecords runs, so that when the version is
                ' written as 2 both new tables exist.
                CreateRecords("Upgrade1")

                ' Keeps the in-memory version in step with the row that CreateRecords has just
                ' updated.
                giDatabaseVersion = 2

        End Select

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub VerifyDatabaseVersion:  " & _
                                 Err.Number & " " & _
                                 Err.Description, True)

    End Sub

    ''' <summary>
    ''' Builds today's yyyymmdd and stamps row 1 of SystemConfiguration with the program version,
    ''' date and user. It then reads that row back into the module fields and finally runs the
    ''' version check, with any upgrade. If the table cannot be read, the handler offers to create
    ''' the system tables.
    ''' </summary>
    Public Sub GetSystemParameters()

        'Purpose:   Retrieves system parameters and an information

        Dim iUseSMTP As Integer = 0
        Dim sGMailAddress As String = ""
        Dim sGMailPassword As String = ""
        Dim TableReader As SqlClient.SqlDataReader
        Dim TableCommand As SqlClient.SqlCommand
        Dim sProgramVersion As String = ""

        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor

        'Get the various date parts for today's date
        iMonthDatePart = DatePart("m", Now())
        iDayDatePart = DatePart("d", Now())
        iYearDatePart = DatePart("yyyy", Now())
        ' Year, month and day as yyyymmdd, which SQL Server reads the same whatever the session's
        ' date format.
        sTodayDate = iYearDatePart & Format(iMonthDatePart, "00") & Format(iDayDatePart, "00")

        sProgramVersion = Application.ProductVersion

        'Update LastUse and Last User variables in System Configuration Table
        'and verify Program Version in SystemConfigurationTable
        sQueryString = "Update SystemConfiguration "
        ' The version, date and user overwrite whatever row 1 held. Any apostrophe in the user
        ' name is doubled so the literal stays intact.
        sQueryString = sQueryString & "Set ProgramVersion = '" & sProgramVersion & "', " & _
                                       "LastUse = '" & sTodayDate & "', " & _
                                       "LastUser = '" & Replace(gsUserName, "'", "''") & "' "
        sQueryString = sQueryString & "WHERE RecordID = 1"

        ' InsertIntoTable reports its own failure. If the table is missing, that message appears
        ' first, and then the SELECT below fails into this routine's handler.
        InsertIntoTable(sQueryString)

        sQueryString = "SELECT RecordID, DatabaseVersion, ProgramVersion, UseSMTP, GMailAddress, GMailPassword, DefaultSpreadsheetLocation, DefaultReunionSpreadsheetLocation "
        sQueryString = sQueryString & "FROM SystemConfiguration "
        sQueryString = sQueryString & "WHERE RecordID = 1"

        ' The read runs on gconDatabaseCNX, which must not have another reader open at this point.
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        TableCommand = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)

        TableReader = TableCommand.ExecuteReader()

        With TableReader

            If .HasRows Then

                ' RecordID is the primary key, so at most one row comes back. If none does, the
                ' module fields keep their previous values.
                Do While .Read

                    ' Prefixing "0" turns NULL into 0: the & operator treats DBNull as an empty
                    ' string, so NULL gives "0" and a stored 1 gives "01", and both convert to
                    ' integers.
                    iUseSMTP = 0 & .Item("UseSMTP")
                    sGMailAddress = Trim("" & .Item("GMailAddress"))
                    sGMailPassword = Trim("" & .Item("GMailPassword"))
                    gsDefaultSpreadsheetLocation = Trim("" & .Item("DefaultSpreadsheetLocation"))
                    gsDefaultReunionSpreadsheetLocation = Trim("" & .Item("DefaultReunionSpreadsheetLocation"))
                    giDatabaseVersion = 0 & .Item("DatabaseVersion")

                Loop

            End If

        End With

        ' The reader is closed before the version check because the upgrade's AddAField runs an
        ' ALTER on this same connection.
        TableReader.Close()

        ' Only a stored 1 turns SMTP on. A stored 0, NULL or any other number leaves it off and
        ' clears both credentials.
        If iUseSMTP = 1 Then
            bSMTPEmail = True
            gsGmailUserName = sGMailAddress
            gsGmailPassword = sGMailPassword
        Else
            bSMTPEmail = False
            gsGmailUserName = ""
            gsGmailPassword = ""
        End If

        ' The upgrade runs only after today's date has been set, because CreateRecords writes
        ' sTodayDate into the new DataTables rows.
        VerifyDatabaseVersion(giDatabaseVersion)

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:

        ' Error 5 is treated as a missing table. The user is asked, and on Yes only
        ' bCreateDatabase is set; this routine creates no tables itself. On No nothing further
        ' happens.
        If Err.Number = 5 Then
            iResponse = MsgBox("Table not found. Do you wish to create your system database tables now?", MsgBoxStyle.YesNo, "NorreLio Management System")
            If iResponse = MsgBoxResult.Yes Then
                bCreateDatabase = True
                ShowMessage("After login, you will create your system database.")
            End If
        Else
            ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub GetSystemParameters: " & _
                                     Err.Number & " " & _
                                     Err.Description, True)
        End If

    End Sub

    ''' <summary>
    ''' Runs any statement that returns no rows on gconDatabaseCNX2. Despite its name, CreateRecords
    ''' and GetSystemParameters also use it for UPDATE. The parameter shadows the module field, and
    ''' errors are shown rather than raised, so a sequence of calls carries on past a failed row.
    ''' </summary>
    Public Sub InsertIntoTable(ByVal sQueryString As String)

        'Purpose: SQL command to insert a record

        On Error GoTo ErrorHandler

        If gconDatabaseCNX2.State = ConnectionState.Closed Then gconDatabaseCNX2.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
        NewCommand.ExecuteNonQuery()

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Sub InsertIntoTable: " & _
                                 Err.Number & " " & _
                                 Err.Description, True)

    End Sub

    ''' <summary>
    ''' Works like InsertIntoTable but runs on gconDatabaseCNX3 and has no handler. An exception
    ''' therefore reaches the caller, and the statement does not compete with a reader open on
    ''' gconDatabaseCNX2.
    ''' </summary>
    Public Sub InsertIntoTable2(ByVal sQueryString As String)

        If gconDatabaseCNX3.State = ConnectionState.Closed Then gconDatabaseCNX3.Open()
        Dim NewCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX3)
        NewCommand.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Turns two characters of the product key, the 11th and then the 3rd (Mid counts from 1), into
    ''' a number. If both are digits they are joined in that order: '1' and '5' give 15, and '0' and
    ''' '9' give 9. Otherwise each character is mapped on its own, capital letters A to Z becoming 1
    ''' to 26, and the two values are added: 'C' and 'L' give 3 + 12 = 15.
    ''' </summary>
    Public Function CalculateKey(ByVal sProductKey As String) As Integer

        'Function:  CalculateKey
        'Purpose:  Duplicates the function used in the Reunion Application to 
        'verify the key
        'This value is based on the 11th and 3rd characters of the Product Key

        Dim iKey As Integer = 0
        Dim iKey1 As Integer = 0
        Dim iKey2 As Integer = 0
        Dim sKey1 As String = ""
        Dim sKey2 As String = ""

        On Error GoTo ErrorHandler

        sKey1 = Mid(sProductKey, 11, 1)
        sKey2 = Mid(sProductKey, 3, 1)

        ' IsNumeric must accept both characters for the joined form. One letter is enough to send
        ' both characters through the separate mappings below.
        If IsNumeric(sKey1) And IsNumeric(sKey2) Then
            iKey = CInt(sKey1 & sKey2)
        Else
            Select Case sKey1
                Case "A"
                    iKey1 = 1
                Case "B"
                    iKey1 = 2
                Case "C"
                    iKey1 = 3
                Case "D"
                    iKey1 = 4
                Case "E"
                    iKey1 = 5
                Case "F"
                    iKey1 = 6
                Case "G"
                    iKey1 = 7
                Case "H"
                    iKey1 = 8
                Case "I"
                    iKey1 = 9
                Case "J"
                    iKey1 = 10
                Case "K"
                    iKey1 = 11
                Case "L"
                    iKey1 = 12
                Case "M"
                    iKey1 = 13
                Case "N"
                    iKey1 = 14
                Case "O"
                    iKey1 = 15
                Case "P"
                    iKey1 = 16
                Case "Q"
                    iKey1 = 17
                Case "R"
                    iKey1 = 18
                Case "S"
                    iKey1 = 19
                Case "T"
                    iKey1 = 20
                Case "U"
                    iKey1 = 21
                Case "V"
                    iKey1 = 22
                Case "W"
                    iKey1 = 23
                Case "X"
                    iKey1 = 24
                Case "Y"
                    iKey1 = 25
                Case "Z"
                    iKey1 = 26
                ' A digit mixed with a letter ends up here and converts to its own value, so '7'
                ' and 'H' give 7 + 8 = 15. A character that converts to no integer raises an error
                ' instead. The handler then shows it, and the function returns 0 because no result
                ' was assigned.
                Case Else
                    iKey1 = sKey1
            End Select

            Select Case sKey2
                Case "A"
                    iKey2 = 1
                Case "B"
                    iKey2 = 2
                Case "C"
                    iKey2 = 3
                Case "D"
                    iKey2 = 4
                Case "E"
                    iKey2 = 5
                Case "F"
                    iKey2 = 6
                Case "G"
                    iKey2 = 7
                Case "H"
                    iKey2 = 8
                Case "I"
                    iKey2 = 9
                Case "J"
                    iKey2 = 10
                Case "K"
                    iKey2 = 11
                Case "L"
                    iKey2 = 12
                Case "M"
                    iKey2 = 13
                Case "N"
                    iKey2 = 14
                Case "O"
                    iKey2 = 15
                Case "P"
                    iKey2 = 16
                Case "Q"
                    iKey2 = 17
                Case "R"
                    iKey2 = 18
                Case "S"
                    iKey2 = 19
                Case "T"
                    iKey2 = 20
                Case "U"
                    iKey2 = 21
                Case "V"
                    iKey2 = 22
                Case "W"
                    iKey2 = 23
                Case "X"
                    iKey2 = 24
                Case "Y"
                    iKey2 = 25
                Case "Z"
                    iKey2 = 26
                Case Else
                    iKey2 = sKey2
            End Select

            iKey = iKey1 + iKey2
        End If

        ' The result is assigned only at this point, so any error earlier in the function leaves
        ' it at 0.
        CalculateKey = iKey

        Exit Function

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-Function CalculateKey: " & _
                                 Err.Number & " " & _
                                 Err.Description, True)

    End Function

    ''' <summary>
    ''' Reads the key the same way as CalculateKey but stores the result in iMenuOptions, and keeps
    ''' it only if it is 15 or 30. These letter tables have no Case Else, so a digit mixed with a
    ''' letter counts as 0. '7' and 'H' give 8 here, although CalculateKey gives 15, while 'O' with
    ''' any digit gives 15.
    ''' </summary>
    Public Sub SetiMenuOptions(ByVal sProductKey As String)

        'Subroutine:  SetiMenuOptions
        'Purpose:  Sets the iMenuOptions from the Product Key

        Dim sKey1 As String = ""
        Dim sKey2 As String = ""
        Dim iKey1 As Integer = 0
        Dim iKey2 As Integer = 0

        On Error GoTo ErrorHandler

        sKey1 = Mid(sProductKey, 11, 1)
        sKey2 = Mid(sProductKey, 3, 1)

        ' Two digits give the result directly: '3' then '0' gives 30.
        If IsNumeric(sKey1) And IsNumeric(sKey2) Then
            iMenuOptions = CInt(sKey1 & sKey2)
        Else
            Select Case sKey1
                Case "A"
                    iKey1 = 1
                Case "B"
                    iKey1 = 2
                Case "C"
                    iKey1 = 3
                Case "D"
                    iKey1 = 4
                Case "E"
                    iKey1 = 5
                Case "F"
                    iKey1 = 6
                Case "G"
                    iKey1 = 7
                Case "H"
                    iKey1 = 8
                Case "I"
                    iKey1 = 9
                Case "J"
                    iKey1 = 10
                Case "K"
                    iKey1 = 11
                Case "L"
                    iKey1 = 12
                Case "M"
                    iKey1 = 13
                Case "N"
                    iKey1 = 14
                Case "O"
                    iKey1 = 15
                Case "P"
                    iKey1 = 16
                Case "Q"
                    iKey1 = 17
                Case "R"
                    iKey1 = 18
                Case "S"
                    iKey1 = 19
                Case "T"
                    iKey1 = 20
                Case "U"
                    iKey1 = 21
                Case "V"
                    iKey1 = 22
                Case "W"
                    iKey1 = 23
                Case "X"
                    iKey1 = 24
                Case "Y"
                    iKey1 = 25
                Case "Z"
                    iKey1 = 26
            End Select

            Select Case sKey2
                Case "A"
                    iKey2 = 1
                Case "B"
                    iKey2 = 2
                Case "C"
                    iKey2 = 3
                Case "D"
                    iKey2 = 4
                Case "E"
                    iKey2 = 5
                Case "F"
                    iKey2 = 6
                Case "G"
                    iKey2 = 7
                Case "H"
                    iKey2 = 8
                Case "I"
                    iKey2 = 9
                Case "J"
                    iKey2 = 10
                Case "K"
                    iKey2 = 11
                Case "L"
                    iKey2 = 12
                Case "M"
                    iKey2 = 13
                Case "N"
                    iKey2 = 14
                Case "O"
                    iKey2 = 15
                Case "P"
                    iKey2 = 16
                Case "Q"
                    iKey2 = 17
                Case "R"
                    iKey2 = 18
                Case "S"
                    iKey2 = 19
                Case "T"
                    iKey2 = 20
                Case "U"
                    iKey2 = 21
                Case "V"
                    iKey2 = 22
                Case "W"
                    iKey2 = 23
                Case "X"
                    iKey2 = 24
                Case "Y"
                    iKey2 = 25
                Case "Z"
                    iKey2 = 26
            End Select

            ' Two letters are added: 'O' and 'O' give 30, and 'C' and 'L' give 15.
            iMenuOptions = iKey1 + iKey2

        End If

        ' Any result other than 15 or 30 resets iMenuOptions to 0 and shows the message without
        ' the clipboard note. A caller can therefore treat 0 as a rejected key.
        If Not iMenuOptions = 15 And Not iMenuOptions = 30 Then
            iMenuOptions = 0
            ShowMessage("Invalid Product Key Entered")
        End If

        Exit Sub

ErrorHandler:

        ModNorreLioApplication.ShowMessage("modNorreLio Application-SetiMenuOptions: " & _
                                  Err.Number & " " & _
                                  Err.Description, True)


    End Sub


End Module
