' Against the SQL Server stand-in: log in, create a new database, upgrade version 1.
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class DatabaseTests

    ''' <summary>
    ''' On a database that does not yet exist, the login must offer to create the tables. Answering
    ''' Yes opens System Tables in place of the login form, and Create builds and seeds the tables.
    ''' A second login to the same database must then ask nothing.
    ''' </summary>
    Public Shared Sub NewDatabaseIsOfferedAndCreatedThenLoginAsksNothing()
        ' The name is stamped with the time to the millisecond, so each run uses a database with
        ' no tables and the create offer is sure to appear.
        Dim sDatabase As String = "New" & DateTime.Now.ToString("HHmmssfff")
        Answers.Enqueue(DialogResult.Yes)
        StartAndLogin(sDatabase)
        Check(Messages.Contains("Table not found. Do you wish to create your system database tables now?"), "offered to create the tables")
        Check(MyProject.Forms.frmTables.Visible AndAlso Not MyProject.Forms.frmLogin.Visible, "System Tables opens in place of the login")
        MyProject.Forms.frmTables.cmdCreate.PerformClick()
        Pump()
        ' The tables are counted afterwards: SysObjects type 'U' lists user tables, so 8 are
        ' expected. DataTables should hold 7 rows and DataDictionary at least one.
        Check(Messages.Last() = "8 database tables & 99 records created.", "tables created")
        Check(Scalar("SELECT COUNT(*) FROM SysObjects WHERE type = 'U'") = 8, "eight tables")
        Check(Scalar("SELECT COUNT(*) FROM DataDictionary") > 0 AndAlso Scalar("SELECT COUNT(*) FROM DataTables") = 7, "dictionary seeded")
        Check(Scalar("SELECT DatabaseVersion FROM SystemConfiguration WHERE RecordID = 1") = 2, "configuration row")
        ' The create request must be cleared, or the next login would offer to create the tables
        ' again.
        Check(Not bCreateDatabase, "request cleared")

        ' Reset starts the program afresh, so the second login goes through the full start-up
        ' path.
        Reset()
        StartAndLogin(sDatabase)
        Check(Messages.Count = 0 AndAlso Not MyProject.Forms.frmLogin.Visible, "second login asks nothing")
    End Sub

    ''' <summary>
    ''' A good login appends the database name to the saved list and stamps user, date and program
    ''' version into the configuration row. It also reads the configuration into globals and
    ''' remembers the server, database and user.
    ''' </summary>
    Public Shared Sub GoodLoginStampsConfigurationAndSavesSettings()
        Dim sDatabase As String = NewDatabase("Login")
        Reset()
        ' The settings are seeded before frmMDI is shown, so the login form's database list is
        ' filled from them.
        SaveSetting("NorreLio", "Startup", "MultipleDatabases", "True")
        SaveSetting("NorreLio", "Startup", "DatabaseNamesString", "Alumni;")
        MyProject.Forms.frmMDI.Show()
        Pump()
        Check(MyProject.Forms.frmLogin.cboDatabase.Items.Contains("Alumni"), "database names offered")
        StartAndLogin(sDatabase)
        Check(Messages.Count = 0 AndAlso Not MyProject.Forms.frmLogin.Visible, "logged in")
        ' Each saved name ends in ";". Logging in to a new database turns "Alumni;" into "Alumni;"
        ' & sDatabase & ";".
        Check(GetSetting("NorreLio", "Startup", "DatabaseNamesString") = "Alumni;" & sDatabase & ";", "new database name kept")
        Check(Scalar("SELECT LastUser FROM SystemConfiguration WHERE RecordID = 1") = UserName, "LastUser stamped")
        ' Only the date part is compared, since LastUse is checked against DateTime.Today.
        Check(CDate(Scalar("SELECT LastUse FROM SystemConfiguration WHERE RecordID = 1")) = DateTime.Today, "LastUse stamped")
        Check(Scalar("SELECT ProgramVersion FROM SystemConfiguration WHERE RecordID = 1") = System.Windows.Forms.Application.ProductVersion, "ProgramVersion stamped")
        Check(giDatabaseVersion = 2 AndAlso Not bSMTPEmail, "settings read")
        Check(GetSetting("NorreLio", "Startup", "ServerName") = Server AndAlso GetSetting("NorreLio", "Startup", "Database") = sDatabase AndAlso GetSetting("NorreLio", "Startup", "User") = UserName, "login remembered")
    End Sub

    ''' <summary>
    ''' The login targets an existing database but gives a password that does not match.
    ''' </summary>
    Public Shared Sub WrongPasswordIsRefused()
        StartAndLogin("Reunion", "not the password")
        ' Exactly one message is expected: the connection failure, with nothing shown after it.
        Check(Messages.Count = 1 AndAlso Messages(0).StartsWith("Unable to connect to database"), "connection message")
        Check(MyProject.Forms.frmLogin.Visible AndAlso bFailedLogin, "login stays open")
    End Sub

    ''' <summary>
    ''' A wrong product key saved in the registry must be refused at login. iMenuOptions stays 0 and
    ''' the licensed menu item stays disabled.
    ''' </summary>
    Public Shared Sub SavedWrongProductKeyIsRefusedAtLogin()
        Dim sDatabase As String = NewDatabase("Key")
        Reset()
        SaveSetting("NorreLio", "Startup", "ProductKey", "ABCD-EFGH-IJKL-MNOP")
        StartAndLogin(sDatabase)
        ' The key is cleared straight after the login and before the checks, so later tests do not
        ' start with the wrong key saved.
        SaveSetting("NorreLio", "Startup", "ProductKey", "")
        Check(Messages.SequenceEqual({"Invalid Product Key Entered"}) AndAlso iMenuOptions = 0, "key refused")
        Check(Not MyProject.Forms.frmMDI.GenerateReunionAttendeeReportsToolStripMenuItem.Enabled, "menu stays unlicensed")
    End Sub

    Public Shared Sub VersionOneDatabaseIsUpgradedAtLogin()
        Dim sDatabase As String = "Old" & DateTime.Now.ToString("HHmmssfff")
        ' This leaves an empty database, into which the version 1 tables are then built by hand.
        StartAndLogin(sDatabase)                       ' declines to create the tables
        CreateSeniorsTable()
        CreateReunionTable()
        CreateReunionAttendeesTable()
        AddAField("ReunionAttendees", "ActivitiesAmtDue", "", "", "", True)
        CreateDataDictionaryTable()
        CreateDataTablesTable()
        CreateSystemConfigurationTable()
        ' DatabaseVersion 1 in the only configuration row is what makes the next login upgrade the
        ' database.
        InsertIntoTable("INSERT INTO SystemConfiguration (DatabaseVersion, FirstUse) Values (1, '1/1/2020')")
        Reset()
        StartAndLogin(sDatabase)
        ' Six tables were built by hand, the upgrade adds two, and the next check expects 6 + 2 =
        ' 8.
        Check(Messages.Count = 1 AndAlso Messages(0) = "2 database tables & 26 records created.", "upgraded")
        Check(Scalar("SELECT COUNT(*) FROM SysObjects WHERE type = 'U'") = 8, "two tables added")
        Check(Scalar("SELECT DatabaseVersion FROM SystemConfiguration WHERE RecordID = 1") = 2, "version 2 stored")
        Check(Scalar("SELECT COUNT(*) FROM ReunionAttendees WHERE ActivitiesAmtDue = 0") = 0, "new field")
        Check(Scalar("SELECT COUNT(*) FROM DataDictionary WHERE TableName = @p0", "ReunionActivities") > 0, "upgrade rows")
    End Sub

End Class
