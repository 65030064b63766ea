' Runs every Public Shared Sub of the classes named *Tests on the UI thread, answers the message
' boxes the program shows, and prints "N passed, N failed".
Imports System.Reflection
Imports NorreLio.My

Public Class TestRunner

    ''' <summary>Answers for the next questions, in order; No when none is queued. OK boxes get OK.</summary>
    Public Shared Answers As New Queue(Of DialogResult)
    ''' <summary>Paths to choose in the next file or folder dialogs, in order; Cancel when none is queued.</summary>
    Public Shared FileAnswers As New Queue(Of String)
    ''' <summary>Text of every message box shown since the last Reset.</summary>
    Public Shared Messages As New List(Of String)

    ''' <summary>The SQL Server stand-in that tests/run starts.</summary>
    Public Shared ReadOnly Server As String = "127.0.0.1," & Environment.GetEnvironmentVariable("NORRELIO_SQL_PORT")
    Public Const UserName As String = "norrelio"
    Public Const Password As String = "reunion"

    <STAThread()> _
    Public Shared Function Main(ByVal args As String()) As Integer
        Dim iPassed As Integer = 0
        Dim iFailed As Integer = 0
        Dim tmrAnswer As New Timer With {.Interval = 50}
        AddHandler tmrAnswer.Tick, AddressOf AnswerMessageBoxes
        tmrAnswer.Start()
        For Each t As Type In GetType(TestRunner).Assembly.GetTypes().Where(Function(x) x.Name.EndsWith("Tests")).OrderBy(Function(x) x.Name)
            For Each m As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly).OrderBy(Function(x) x.MetadataToken)
                If args.Length > 0 AndAlso Not (t.Name & "." & m.Name).Contains(args(0)) Then Continue For
                Reset()
                Try
                    m.Invoke(Nothing, Nothing)
                    iPassed += 1
                    Console.WriteLine("PASS " & t.Name & "." & m.Name)
                Catch ex As TargetInvocationException
                    iFailed += 1
                    Console.WriteLine("FAIL " & t.Name & "." & m.Name & ": " & ex.InnerException.ToString())
                    Console.WriteLine("     messages: " & String.Join(" | ", Messages))
                End Try
            Next
        Next
        Console.WriteLine(iPassed & " passed, " & iFailed & " failed")
        Return If(iFailed = 0, 0, 1)
    End Function

    Private Shared Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If frm.GetType().Name = "MessageBoxForm" AndAlso frm.Visible AndAlso frm.DialogResult = DialogResult.None Then
                Messages.Add(frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm))
                If frm.GetType().GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm) = MessageBoxButtons.OK Then
                    frm.DialogResult = DialogResult.OK
                Else
                    frm.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.No)
                End If
            ElseIf frm.GetType().Name = "DialogForm" AndAlso frm.Visible AndAlso frm.DialogResult = DialogResult.None Then
                AnswerFileDialog(frm)
            End If
        Next
    End Sub

    ''' <summary>Chooses the next queued path in Mono's file or folder dialog, as a user would.</summary>
    Private Shared Sub AnswerFileDialog(ByVal frm As Form)
        Dim bfPrivate As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim dlgCommon As Object = frm.GetType().GetField("owner", bfPrivate).GetValue(frm)
        If FileAnswers.Count = 0 Then
            frm.DialogResult = DialogResult.Cancel
        ElseIf TypeOf dlgCommon Is FolderBrowserDialog Then
            CType(dlgCommon, FolderBrowserDialog).SelectedPath = FileAnswers.Dequeue()
            frm.DialogResult = DialogResult.OK
        Else
            CType(GetType(FileDialog).GetField("fileNameComboBox", bfPrivate).GetValue(dlgCommon), ComboBox).Text = FileAnswers.Dequeue()
            CType(GetType(FileDialog).GetField("openSaveButton", bfPrivate).GetValue(dlgCommon), Button).PerformClick()
        End If
    End Sub

    ''' <summary>Closes every form and connection and clears what a test leaves behind.</summary>
    Public Shared Sub Reset()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
        Pump()
        For Each cnx In {gconDatabaseCNX, gconDatabaseCNX2, gconDatabaseCNX3, gconDatabaseCNX4}
            cnx.Close()
        Next
        Answers.Clear()
        FileAnswers.Clear()
        Messages.Clear()
        iMenuOptions = 0
        bCreateDatabase = False
        bFailedLogin = False
        bEmailSent = False
    End Sub

    ''' <summary>Lets the forms handle what is waiting, as the message loop would.</summary>
    Public Shared Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>The first column of the first row of a query on the program's connection.</summary>
    Public Shared Function Scalar(ByVal sQuery As String, ParamArray aValues() As Object) As Object
        If gconDatabaseCNX.State = ConnectionState.Closed Then gconDatabaseCNX.Open()
        Dim cmdQuery As New SqlClient.SqlCommand(sQuery, gconDatabaseCNX)
        For i As Integer = 0 To aValues.Length - 1
            cmdQuery.Parameters.AddWithValue("@p" & i, aValues(i))
        Next
        Return cmdQuery.ExecuteScalar()
    End Function

    ''' <summary>Clicks the list row whose text is sText as a user does: pointer on the row, row selected, Click.</summary>
    Public Shared Sub ClickRow(ByVal lv As ListView, ByVal sText As String)
        Dim item As ListViewItem = lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text.Trim() = sText)
        item.Selected = True
        Cursor.Position = lv.PointToScreen(New System.Drawing.Point(item.Bounds.X + 3, item.Bounds.Y + 3))
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lv, {EventArgs.Empty})
        Pump()
    End Sub

    Public Shared Sub Check(ByVal bCondition As Boolean, ByVal sWhat As String)
        If Not bCondition Then Throw New Exception("check failed: " & sWhat & "   messages: " & String.Join(" | ", Messages))
    End Sub

    ''' <summary>
    ''' Starts the program's main window as My.Application does and logs in through frmLogin.
    ''' </summary>
    Public Shared Sub StartAndLogin(ByVal sDatabase As String, Optional ByVal sPassword As String = Password)
        Dim frmMain As Form = MyProject.Forms.frmMDI
        frmMain.Show()
        Pump()
        With MyProject.Forms.frmLogin
            .txtServerName.Text = Server
            .cboDatabase.Text = sDatabase
            .txtUserName.Text = UserName
            .txtPassword.Text = sPassword
            .cmdOK.PerformClick()
        End With
        Pump()
    End Sub

    ''' <summary>
    ''' Logs in to a new, empty database, agrees to create the tables, and creates them in System
    ''' Tables, as a new user does.
    ''' </summary>
    Public Shared Function NewDatabase(ByVal sPrefix As String, Optional ByVal bNullableFlags As Boolean = False) As String
        Dim sDatabase As String = sPrefix & DateTime.Now.ToString("HHmmssfff")
        Answers.Enqueue(DialogResult.Yes)
        StartAndLogin(sDatabase)
        ' Given bNullableFlags, Seniors is made first in CreateSeniorsTable2's form, whose flags allow NULL.
        If bNullableFlags Then GetType(frmEmail).Assembly.GetType("NorreLio.modNorreLioApplication").GetMethod("CreateSeniorsTable2", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, Nothing)
        MyProject.Forms.frmTables.cmdCreate.PerformClick()
        Pump()
        Messages.Clear()
        Return sDatabase
    End Function

End Class
