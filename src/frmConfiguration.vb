''' <summary>
''' Edits the single SystemConfiguration row whose RecordID is 1. On load the form blanks its
''' controls, reads that row into private snapshot fields (the two spreadsheet paths go into globals
''' instead), and copies the values into labels, text boxes and the SMTP check box. Saving compares
''' each control with that snapshot and builds an UPDATE naming only the columns that differ,
''' passing text values as parameters. The Exit button runs the same comparison and offers to save,
''' unless a save has already succeeded. The multiple-groups check box skips the database and writes
''' its value to the settings store through SaveSetting as soon as the user toggles it.
''' </summary>
Public Class frmConfiguration

    ''' <summary>
    ''' Snapshot of the row as last read by FillRecord. SaveChanges and VerifyChanges declare locals
    ''' with the same names and reach these through Me to detect edits.
    ''' </summary>
    Private iRecordID As Integer = 0
    Private iDatabaseVersion As Integer = 0

    Private sFirstUse As String = ""
    Private sLastUse As String = ""
    Private sLastUser As String = ""
    Private sProgramVersion As String = ""
    Private sProductKey As String = ""
    ''' <summary>
    ''' Derived from sUseSMTP in FillRecord, and compared with the check box state when saving.
    ''' </summary>
    Private bUseSMTP As Boolean = False
    Private sGMailAddress As String = ""
    Private sGMailPassword As String = ""
    ''' <summary>
    ''' Raw text of the UseSMTP column, kept so that both "0" and "False" can be recognised as off.
    ''' </summary>
    Private sUseSMTP As String = ""

    ''' <summary>
    ''' Set only after ExecuteNonQuery succeeds and cleared when no column differs. VerifyChanges
    ''' skips its prompt while it is set.
    ''' </summary>
    Private bRecordSaved As Boolean = False
    ' Starts set, so the designer's initial Checked on chkMultipleGroups does not write the setting.
    Private bFormLoad As Boolean = True

    Private Sub frmConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo HandleErrors

        ' Any runtime error in this handler jumps to HandleErrors, which reports it together with
        ' the form name.
        Me.Text = gsFormHeader & ":  Configuration Options"

        bFormLoad = True

        ' Clearing first means that, if no row comes back, the text fields stay empty and the
        ' numeric labels show 0.
        Call ClearForm()
        Me.Top = 0
        Me.Left = 0
        Call FillRecord()

        ' Cleared only after FillRecord has set chkMultipleGroups, so later toggles by the user do
        ' reach the settings store.
        bFormLoad = False

        Cursor.Current = Cursors.Default
        Exit Sub

HandleErrors:
        Call modNorreLioApplication.ShowMessage(Me.Name & " - Load: " & Err.Number & " " & Err.Description, True)

    End Sub

    Private Sub ClearForm()
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo HandleErrors
        lblRecordID.Text = ""
        lblDatabaseVersion.Text = ""

        lblFirstUse.Text = ""
        lblLastUse.Text = ""
        lblLastUser.Text = ""
        lblProgramVersion.Text = ""
        lblProductKey.Text = ""
        chkUseSMTP.Checked = False
        txtGMailAddress.Text = ""
        txtGMailPassword.Text = ""
        txtDefaultSpreadsheetLocation.Text = ""
        txtDefaultReunionSpreadsheetLocation.Text = ""
        chkMultipleGroups.Checked = False

        ' The check box is shown only when iMenuOptions equals 30, and FillRecord repeats the same
        ' test when it sets the value.
        If iMenuOptions = 30 Then
            chkMultipleGroups.Visible = True
        Else
            chkMultipleGroups.Visible = False
        End If

        Cursor.Current = Cursors.Default

        Exit Sub
HandleErrors:
        Call modNorreLioApplication.ShowMessage(Me.Name & " - ClearForm:  " & Err.Number & " " & Err.Description, True)

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        VerifyChanges()
        Me.Close()

    End Sub

    Private Sub FillRecord()
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo HandleErrors

        ' sQueryString is not declared in this class, so this overwrites a shared variable.
        sQueryString = "SELECT RecordID, DatabaseVersion, FirstUse, LastUse, LastUser, ProgramVersion, ProductKey, "
        sQueryString = sQueryString & "UseSMTP, GMailAddress, GMailPassword, DefaultSpreadsheetLocation, "
        sQueryString = sQueryString & "DefaultReunionSpreadsheetLocation "
        sQueryString = sQueryString & "From SystemConfiguration Where RecordID = 1"

        ' Opens the shared connection only when it is closed, and leaves it open afterwards.
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim sqCommand As New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)
        Using drDataReader As SqlClient.SqlDataReader = sqCommand.ExecuteReader
            If drDataReader.HasRows Then
                ' If several rows matched, each one would overwrite the fields, and the last row
                ' read would win.
                Do While drDataReader.Read() = True
                    ' "0" & value makes a string that is then converted to Integer, so 7 becomes
                    ' "07" and then 7, while a null column gives "0" and then 0.
                    iRecordID = 0 & drDataReader("RecordID")
                    iDatabaseVersion = 0 & drDataReader("DatabaseVersion")
                    ' Concatenating with "" turns a null column into an empty string before Trim
                    ' runs.
                    sFirstUse = Trim("" & drDataReader("FirstUse"))
                    sLastUse = Trim("" & drDataReader("LastUse"))
                    sLastUser = Trim("" & drDataReader("LastUser"))
                    sProgramVersion = Trim("" & drDataReader("ProgramVersion"))
                    sProductKey = Trim("" & drDataReader("ProductKey"))
                    sUseSMTP = Trim("" & drDataReader("UseSMTP"))
                    ' Only "0" or "False" count as off. Any other text, including the empty string
                    ' from a null column, turns SMTP on.
                    If sUseSMTP = "0" Or sUseSMTP = "False" Then
                        bUseSMTP = False
                    Else
                        bUseSMTP = True
                    End If
                    sGMailAddress = Trim("" & drDataReader("GMailAddress"))
                    sGMailPassword = Trim("" & drDataReader("GMailPassword"))
                    ' These globals double as the snapshot for the two paths. SaveChanges and
                    ' VerifyChanges compare against them rather than against private fields.
                    gsDefaultSpreadsheetLocation = Trim("" & drDataReader("DefaultSpreadsheetLocation"))
                    gsDefaultReunionSpreadsheetLocation = Trim("" & drDataReader("DefaultReunionSpreadsheetLocation"))
                Loop
            End If
        End Using

        ' Assigning the Integer to Text relies on implicit conversion to string.
        lblRecordID.Text = iRecordID
        lblDatabaseVersion.Text = iDatabaseVersion
        lblFirstUse.Text = sFirstUse
        lblLastUse.Text = sLastUse
        lblLastUser.Text = sLastUser
        lblProgramVersion.Text = sProgramVersion
        lblProductKey.Text = sProductKey

        If Not bUseSMTP Then
            chkUseSMTP.Checked = False
        Else
            chkUseSMTP.Checked = True
        End If

        txtGMailAddress.Text = sGMailAddress
        txtGMailPassword.Text = sGMailPassword
        txtDefaultSpreadsheetLocation.Text = gsDefaultSpreadsheetLocation
        txtDefaultReunionSpreadsheetLocation.Text = gsDefaultReunionSpreadsheetLocation

        ' Setting Checked here can raise CheckedChanged, but bFormLoad is still set, so nothing is
        ' written.
        If iMenuOptions = 30 Then
            chkMultipleGroups.Checked = gbMultipleDatabases
        Else
            chkMultipleGroups.Checked = False
        End If

        cmdSave.Enabled = True
        Cursor.Current = Cursors.Default


        Exit Sub

HandleErrors:
        Call modNorreLioApplication.ShowMessage(Me.Name & " - FillRecord:  " & Err.Number & " " & Err.Description, True)

    End Sub

    Private Sub SaveChanges()
        Cursor.Current = Cursors.WaitCursor
        On Error GoTo HandleErrors

        ' These locals hide the class fields of the same names. Every Me. reference below means
        ' the snapshot that FillRecord read.
        Dim iRecordID As Integer = 0
        Dim iDatabaseVersion As Integer = 0

        Dim sFirstUse As String = ""
        Dim sLastUse As String = ""
        Dim sLastUser As String = ""
        Dim sProgramVersion As String = ""
        Dim sProductKey As String = ""
        Dim iUseSMTP As Integer = 0
        Dim bUseSMTP As Boolean = False
        Dim sGMailAddress As String = ""
        Dim sGMailPassword As String = ""
        Dim sDefaultSpreadsheetLocation As String = ""
        Dim sDefaultReunionSpreadsheetLocation As String = ""

        Dim iLength As Integer = 0
        Dim sSQLString As String = ""
        Dim sUpdateString As String = ""
        Dim dictParameters As New Dictionary(Of String, Object)

        ' The label text becomes "0"-prefixed before conversion, so "12" gives 12 and an empty
        ' label gives 0.
        iRecordID = 0 & lblRecordID.Text
        iDatabaseVersion = 0 & lblDatabaseVersion.Text

        sFirstUse = Trim("" & lblFirstUse.Text)
        sLastUse = Trim("" & lblLastUse.Text)
        sLastUser = Trim("" & lblLastUser.Text)
        sProgramVersion = Trim("" & lblProgramVersion.Text)
        sProductKey = Trim("" & lblProductKey.Text)

        ' iUseSMTP is the numeric form that is written into the SQL text. bUseSMTP is the form
        ' used for the comparison.
        If Not chkUseSMTP.Checked Then
            bUseSMTP = False
            iUseSMTP = 0
        Else
            bUseSMTP = True
            iUseSMTP = 1
        End If

        sGMailAddress = Trim("" & txtGMailAddress.Text)
        sGMailPassword = Trim("" & txtGMailPassword.Text)
        sDefaultSpreadsheetLocation = Trim("" & txtDefaultSpreadsheetLocation.Text)
        sDefaultReunionSpreadsheetLocation = Trim("" & txtDefaultReunionSpreadsheetLocation.Text)

        sSQLString = ""

        sSQLString = "Update SystemConfiguration Set "
        ' Integer values are concatenated straight into the statement, while text values go
        ' through named parameters.
        If iRecordID <> Me.iRecordID Then
            sSQLString = sSQLString & "RecordID = " & iRecordID & ", "
        End If

        If iDatabaseVersion <> Me.iDatabaseVersion Then
            sSQLString = sSQLString & "DatabaseVersion = " & iDatabaseVersion & ", "
        End If

        If sFirstUse <> Me.sFirstUse Then
            sSQLString = sSQLString & "FirstUse = @FirstUse, "
            dictParameters("@FirstUse") = sFirstUse
        End If

        If sLastUse <> Me.sLastUse Then
            sSQLString = sSQLString & "LastUse = @LastUse, "
            dictParameters("@LastUse") = sLastUse
        End If

        If sLastUser <> Me.sLastUser Then
            sSQLString = sSQLString & "LastUser = @LastUser, "
            dictParameters("@LastUser") = sLastUser
        End If

        If sProgramVersion <> Me.sProgramVersion Then
            sSQLString = sSQLString & "ProgramVersion = @ProgramVersion, "
            dictParameters("@ProgramVersion") = sProgramVersion
        End If

        If sProductKey <> Me.sProductKey Then
            sSQLString = sSQLString & "ProductKey = @ProductKey, "
            dictParameters("@ProductKey") = sProductKey
        End If

        If bUseSMTP <> Me.bUseSMTP Then
            sSQLString = sSQLString & "UseSMTP = " & iUseSMTP & ", "
        End If

        If sGMailAddress <> Me.sGMailAddress Then
            sSQLString = sSQLString & "GMailAddress = @GMailAddress, "
            dictParameters("@GMailAddress") = sGMailAddress
        End If

        If sGMailPassword <> Me.sGMailPassword Then
            sSQLString = sSQLString & "GMailPassword = @GMailPassword, "
            dictParameters("@GMailPassword") = sGMailPassword
        End If

        ' Compared with the globals that FillRecord loaded, because no private snapshot exists for
        ' the paths.
        If sDefaultSpreadsheetLocation <> gsDefaultSpreadsheetLocation Then
            sSQLString = sSQLString & "DefaultSpreadsheetLocation = @DefaultSpreadsheetLocation, "
            dictParameters("@DefaultSpreadsheetLocation") = sDefaultSpreadsheetLocation
        End If

        If sDefaultReunionSpreadsheetLocation <> gsDefaultReunionSpreadsheetLocation Then
            sSQLString = sSQLString & "DefaultReunionSpreadsheetLocation = @DefaultReunionSpreadsheetLocation, "
            dictParameters("@DefaultReunionSpreadsheetLocation") = sDefaultReunionSpreadsheetLocation
        End If

        ' The text is unchanged only when no column differs. In that case the method returns
        ' without a database call or a message.
        If sSQLString = "Update SystemConfiguration Set " Then
            Me.bRecordSaved = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' Cuts the trailing ", " from the last assignment. For example, "...Set LastUser =
        ' @LastUser, " loses two characters and then gets " Where ...".
        iLength = Len(sSQLString)

        sUpdateString = Mid(sSQLString, 1, iLength - 2) & " "
        ' Uses the RecordID as read, so the row is still found when the RecordID label value
        ' itself differs.
        sUpdateString = sUpdateString & "Where RecordID = " & Me.iRecordID

        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim sqCommand As New SqlClient.SqlCommand(sUpdateString, gconDatabaseCNX)
        ' The dictionary holds only the parameters whose placeholders were appended, so every name
        ' in the SQL has a value.
        For Each kvParameter As KeyValuePair(Of String, Object) In dictParameters
            sqCommand.Parameters.AddWithValue(kvParameter.Key, kvParameter.Value)
        Next
        sqCommand.ExecuteNonQuery()
        ' Set only after the command runs without error, because an error jumps straight to
        ' HandleErrors.
        Me.bRecordSaved = True

        Cursor.Current = Cursors.Default
        Call modNorreLioApplication.ShowMessage("Your changes have been saved.", False)
        Exit Sub
HandleErrors:
        Call modNorreLioApplication.ShowMessage(Me.Name & " - SaveChanges:  " & Err.Number & " " & Err.Description, True)

    End Sub

    Private Sub VerifyChanges()
        ' Once any save in this form has succeeded, no comparison or prompt happens on exit.
        If bRecordSaved Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo HandleErrors

        Dim iRecordID As Integer = 0
        Dim iDatabaseVersion As Integer = 0

        Dim sFirstUse As String = ""
        Dim sLastUse As String = ""
        Dim sLastUser As String = ""
        Dim sProgramVersion As String = ""
        Dim sProductKey As String = ""
        Dim bUseSMTP As Boolean = False
        Dim sGMailAddress As String = ""
        Dim sGMailPassword As String = ""
        Dim sDefaultSpreadsheetLocation As String = ""
        Dim sDefaultReunionSpreadsheetLocation As String = ""
        Dim bChangesFound As Boolean = False

        ' Reads the controls exactly as SaveChanges does, so both methods agree on what counts as
        ' a change.
        iRecordID = 0 & lblRecordID.Text
        iDatabaseVersion = 0 & lblDatabaseVersion.Text

        sFirstUse = Trim("" & lblFirstUse.Text)
        sLastUse = Trim("" & lblLastUse.Text)
        sLastUser = Trim("" & lblLastUser.Text)
        sProgramVersion = Trim("" & lblProgramVersion.Text)
        sProductKey = Trim("" & lblProductKey.Text)

        If Not chkUseSMTP.Checked Then
            bUseSMTP = False
        Else
            bUseSMTP = True
        End If

        sGMailAddress = Trim("" & txtGMailAddress.Text)
        sGMailPassword = Trim("" & txtGMailPassword.Text)
        sDefaultSpreadsheetLocation = Trim("" & txtDefaultSpreadsheetLocation.Text)
        sDefaultReunionSpreadsheetLocation = Trim("" & txtDefaultReunionSpreadsheetLocation.Text)

        ' A single differing value is enough to trigger the prompt.
        If iRecordID <> Me.iRecordID Then bChangesFound = True
        If iDatabaseVersion <> Me.iDatabaseVersion Then bChangesFound = True
        If sFirstUse <> Me.sFirstUse Then bChangesFound = True
        If sLastUse <> Me.sLastUse Then bChangesFound = True
        If sLastUser <> Me.sLastUser Then bChangesFound = True
        If sProgramVersion <> Me.sProgramVersion Then bChangesFound = True
        If sProductKey <> Me.sProductKey Then bChangesFound = True
        If bUseSMTP <> Me.bUseSMTP Then bChangesFound = True
        If sGMailAddress <> Me.sGMailAddress Then bChangesFound = True
        If sGMailPassword <> Me.sGMailPassword Then bChangesFound = True
        If sDefaultSpreadsheetLocation <> gsDefaultSpreadsheetLocation Then bChangesFound = True
        If sDefaultReunionSpreadsheetLocation <> gsDefaultReunionSpreadsheetLocation Then bChangesFound = True
        If bChangesFound = True Then
            ' iResponse is not declared here. On Yes, SaveChanges recompares and sends only the
            ' differing columns; on No, the edits are dropped when the form closes.
            iResponse = MsgBox("Do you wish to save your changes?", MsgBoxStyle.YesNo, "NorreLio Management System")
            If iResponse = MsgBoxResult.Yes Then
                Call SaveChanges()
            End If
        End If
        Cursor.Current = Cursors.Default

        Exit Sub
HandleErrors:
        Call modNorreLioApplication.ShowMessage(Me.Name & " - VerifyChanges:  " & Err.Number & " " & Err.Description, True)

    End Sub
    ''' <summary>
    ''' cmdSave is enabled by FillRecord, and each click repeats the comparison against the values
    ''' first loaded.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call SaveChanges()

    End Sub

    Private Sub chkMultipleGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultipleGroups.CheckedChanged
        ' Ignores the change that FillRecord makes during load.
        If bFormLoad Then Exit Sub

        ' The global is set before SaveSetting, so the stored value and gbMultipleDatabases always
        ' match. This takes effect at once, independent of Save and of the exit prompt.
        If Not chkMultipleGroups.Checked Then
            gbMultipleDatabases = False
            SaveSetting("NorreLio", "Startup", "MultipleDatabases", gbMultipleDatabases)
        Else
            gbMultipleDatabases = True
            SaveSetting("NorreLio", "Startup", "MultipleDatabases", gbMultipleDatabases)
        End If

    End Sub
End Class
