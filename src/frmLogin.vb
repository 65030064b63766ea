''' <summary>
''' Shown over frmMDI at start, prefilled from the settings WriteRegistry saves. The password is
''' never stored.
''' </summary>
Public Class frmLogin

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServerName.Text = GetSetting("NorreLio", "Startup", "ServerName", "")
        cboDatabase.Text = GetSetting("NorreLio", "Startup", "Database", "")
        txtUserName.Text = GetSetting("NorreLio", "Startup", "User", "")
        gsDatabaseNamesString = GetSetting("NorreLio", "Startup", "DatabaseNamesString", "")
        ' WriteRegistry stores the flag as the text "True" or "False".
        gbMultipleDatabases = GetSetting("NorreLio", "Startup", "MultipleDatabases", "False") = "True"
        If gbMultipleDatabases Then
            cboDatabase.Items.AddRange(Split(gsDatabaseNamesString, ";"))
            ' Names are saved with a trailing semicolon, so "A;B;" splits into "A", "B" and an
            ' empty entry, and Remove drops that first empty item.
            cboDatabase.Items.Remove("")
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        gsServerName = Trim(txtServerName.Text)
        gsDatabaseName = Trim(cboDatabase.Text)
        gsUserName = Trim(txtUserName.Text)
        gsPassword = txtPassword.Text
        gsComputerName = My.Computer.Name
        gsFormHeader = "NorreLio"
        ' EstablishDataConnection only ever sets this flag to True, so it is cleared here, or one
        ' failed attempt would block every retry.
        bFailedLogin = False

        EstablishDataConnection()
        If bFailedLogin Then Exit Sub

        ' Runs before the settings are saved. It sets bCreateDatabase when the tables are missing,
        ' and it sets the date that CreateRecords uses.
        GetSystemParameters()
        ' A new name is only appended to the saved list; the combo box shows it from the next
        ' load.
        If gbMultipleDatabases And Not cboDatabase.Items.Contains(gsDatabaseName) Then
            gsDatabaseNamesString = gsDatabaseNamesString & gsDatabaseName & ";"
        End If
        WriteRegistry()

        gsProductKey = GetSetting("NorreLio", "Startup", "ProductKey", "")
        ' This must run before the menu refresh, which reads iMenuOptions.
        If Not gsProductKey = "" Then SetiMenuOptions(gsProductKey)
        frmMDI.SetMenuOptions()

        ' frmTables closes the login when it loads.
        If bCreateDatabase Then
            frmTables.MdiParent = frmMDI
            frmTables.Show()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        frmMDI.Close()
    End Sub

End Class
