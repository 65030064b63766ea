' Start and log in, Enter Product Key, and About and Exit.
Imports System.Reflection
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class StartTests

    Public Shared Sub StartOpensMainWindowWithLoginPrefilled()
        ' These settings are written before the main form is created so that the login form can
        ' read them as it opens.
        SaveSetting("NorreLio", "Startup", "ServerName", "reunionserver")
        SaveSetting("NorreLio", "Startup", "User", "committee")
        Dim app As New MyApplication
        ' OnCreateMainForm is the application framework's startup step and is protected, so it is
        ' called by reflection, and MainForm is read the same way.
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim frmMain As Form = app.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app)
        Check(frmMain Is MyProject.Forms.frmMDI AndAlso frmMain.IsMdiContainer, "frmMDI is the main form")
        frmMain.Show()
        Pump()
        Check(MyProject.Forms.frmLogin.Visible AndAlso MyProject.Forms.frmLogin.Owner Is frmMain, "login over frmMDI")
        Check(MyProject.Forms.frmLogin.txtServerName.Text = "reunionserver" AndAlso MyProject.Forms.frmLogin.txtUserName.Text = "committee", "login prefilled")
        ' The server and user are remembered, but the password box starts empty.
        Check(MyProject.Forms.frmLogin.txtPassword.Text = "", "no password kept")
        ' iMenuOptions is 0 after Reset, which is the unlicensed state: the attendee report is
        ' disabled and product key entry is enabled.
        Check(Not MyProject.Forms.frmMDI.GenerateReunionAttendeeReportsToolStripMenuItem.Enabled AndAlso MyProject.Forms.frmMDI.EnterProductKeyToolStripMenuItem.Enabled, "unlicensed menu")
    End Sub

    Public Shared Sub LoginToServerThatDoesNotAnswerKeepsLoginOpen()
        MyProject.Forms.frmMDI.Show()
        Pump()
        With MyProject.Forms.frmLogin
            ' Port 1 on loopback gets no answer, so the login fails with a single connection
            ' message.
            .txtServerName.Text = "127.0.0.1,1"
            .cboDatabase.Text = "Reunion"
            .txtUserName.Text = UserName
            .txtPassword.Text = Password
            .cmdOK.PerformClick()
        End With
        Pump()
        Check(Messages.Count = 1 AndAlso Messages(0).StartsWith("Unable to connect to database"), "connection message")
        Check(MyProject.Forms.frmLogin.Visible, "login stays open")
    End Sub

    Public Shared Sub WrongProductKeyIsRefused()
        ' The stored key is emptied first so the later check can compare against "".
        SaveSetting("NorreLio", "Startup", "ProductKey", "")
        MyProject.Forms.frmMDI.Show()
        Pump()
        MyProject.Forms.frmMDI.EnterProductKeyToolStripMenuItem.PerformClick()
        Pump()
        With MyProject.Forms.frmKey
            .txtProductKey1.Text = "AAAA"
            .txtProductKey2.Text = "BBBB"
            .txtProductKey3.Text = "CCCC"
            .txtProductKey.Text = "DDDD"
            Check(.cmdSubmit.Enabled, "submit enabled by four full boxes")
            .cmdSubmit.PerformClick()
        End With
        Pump()
        Check(Messages.Contains("Invalid Product Key Entered"), "refused")
        ' A refused key leaves iMenuOptions at 0 and the stored key empty.
        Check(iMenuOptions = 0 AndAlso GetSetting("NorreLio", "Startup", "ProductKey", "") = "", "nothing changed")
        Check(MyProject.Forms.frmKey.Visible, "key form stays open")
    End Sub

    Public Shared Sub AboutShowsNameAndVersionAndExitCloses()
        ' The menu options are set to 30 before frmMDI is shown.
        iMenuOptions = 30
        MyProject.Forms.frmMDI.Show()
        Pump()
        MyProject.Forms.frmMDI.AboutNorreLioToolStripMenuItem1.PerformClick()
        Pump()
        ' The About text must name the program and its version with no "+" suffix. The next check
        ' reads the assembly's informational version directly.
        Check(Messages.Count = 1 AndAlso Messages(0).Contains("NorreLio") AndAlso Messages(0).Contains("Version") AndAlso Not Messages(0).Contains("+"), "about message, plain version")
        Check(Not GetType(frmMDI).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion.Contains("+"), "NorreLio's version has no commit")
        MyProject.Forms.frmMDI.ExitToolStripMenuItem.PerformClick()
        Pump()
        ' Exit must close frmMDI, so no open form keeps that name.
        Check(Not System.Windows.Forms.Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "frmMDI"), "main window closed")
    End Sub

End Class
