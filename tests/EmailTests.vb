' Email Campaign Manager (frmEmail), sending through Outlook (the outbox stand-in) or SMTP.
Imports System.IO
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class EmailTests

    ''' <summary>
    ''' Each letter in sFlags turns on one column: D for Deceased, N for DoNotContact, C for
    ''' ReunionCommittee and V for EmailVerified. "?" stores NULL in EmailVerified. FullName and
    ''' CurrentName are built in the SQL from the first name and the last or current last name.
    ''' sCurrentLast falls back to sLast, so with no current name CurrentName equals FullName.
    ''' </summary>
    Private Shared Sub AddClassmate(ByVal sFirst As String, ByVal sLast As String, ByVal sEmail As String, Optional ByVal sFlags As String = "", Optional ByVal sCurrentLast As String = Nothing)
        Scalar("INSERT INTO Seniors (FirstName, LastName, FullName, CurrentLastName, CurrentName, EmailAddress, City, State, Zip, Country, PhoneNumber, AddressLine1, " &
               "Deceased, DoNotContact, ReunionCommittee, EmailVerified, AddressVerified, PhoneVerified, DoNotInclude) " &
               "VALUES (@p0, @p1, @p0 + ' ' + @p1, @p7, @p0 + ' ' + @p7, @p2, 'Lakeview', 'OH', '44000', 'USA', '555-0100', '1 Main St', @p3, @p4, @p5, @p6, 0, 0, 0)",
               sFirst, sLast, sEmail, sFlags.Contains("D"), sFlags.Contains("N"), sFlags.Contains("C"), If(sFlags.Contains("?"), DBNull.Value, sFlags.Contains("V")), If(sCurrentLast, sLast))
    End Sub

    ''' <summary>
    ''' A new database with five classmates who may be emailed and four who may not; given a Gmail
    ''' password, SMTP is turned on in Configuration Options and the user logs in again. Given
    ''' bNullFlags, Seniors takes CreateSeniorsTable2's form, whose flags allow NULL, and Cal's
    ''' EmailVerified is NULL.
    ''' </summary>
    Private Shared Sub OpenWithClassmates(Optional ByVal sGMailPassword As String = "", Optional ByVal bNullFlags As Boolean = False)
        ' Both message folders named by the environment variables are emptied, so Sent later
        ' counts only this test's mail. An unset variable gives a path that Directory.Exists
        ' reports as absent, so that folder is skipped.
        For Each sVariable As String In {"NORRELIO_OUTBOX", "NORRELIO_SMTP_MAIL"}
            If Directory.Exists(Environment.GetEnvironmentVariable(sVariable)) Then Array.ForEach(Directory.GetFiles(Environment.GetEnvironmentVariable(sVariable)), AddressOf File.Delete)
        Next
        bSMTPEmail = False                             ' as in a program started afresh
        Dim sDatabase As String = NewDatabase("Email", bNullFlags)
        ' AddClassmate's insert names DoNotInclude, so in the nullable-flag form of Seniors the
        ' column is added here before any row is inserted.
        If bNullFlags Then Scalar("ALTER TABLE Seniors ADD DoNotInclude bit NULL")
        ' Five rows may be emailed: Ann (committee, verified, now Young), Bob (verified), Cal
        ' (unverified or NULL), Dee (committee) and Eve. The four after them are left out, being
        ' deceased, do-not-contact, without an address, or with a current last name of "Deceased".
        ' That is why the list is expected to hold 5.
        AddClassmate("Ann", "Adams", "ann@example.org", "CV", "Young")
        AddClassmate("Bob", "Baker", "bob@example.org", "V")
        AddClassmate("Cal", "Clark", "cal@example.org", If(bNullFlags, "?", ""))
        AddClassmate("Dee", "Dunn", "dee@example.org", "C")
        AddClassmate("Eve", "Evans", "eve@example.org")
        AddClassmate("Gus", "Gone", "gus@example.org", "D")
        AddClassmate("Nat", "Nope", "nat@example.org", "N")
        AddClassmate("Ned", "Nomail", "none")
        AddClassmate("Dan", "Doe", "dan@example.org", "", "Deceased")
        ' SMTP is switched on through the form and saved. The program is then started again and
        ' logged in, because the SMTP settings are read at login, as the check below shows.
        If sGMailPassword <> "" Then
            MyProject.Forms.frmMDI.ConfigurationOptionsToolStripMenuItem.PerformClick()
            Pump()
            With MyProject.Forms.frmConfiguration
                .chkUseSMTP.Checked = True
                .txtGMailAddress.Text = "committee@example.org"
                .txtGMailPassword.Text = sGMailPassword
                .cmdSave.PerformClick()
            End With
            Pump()
            Reset()
            StartAndLogin(sDatabase)
            Check(bSMTPEmail AndAlso gsGmailUserName = "committee@example.org", "SMTP settings read at login")
        End If
        ' The email form is opened last, after any second login, so it starts with the settings
        ' that login read.
        MyProject.Forms.frmMDI.EmailCampaignManagerToolStripMenuItem.PerformClick()
        Pump()
    End Sub

    ''' <summary>Gathers with the form's current filter and steps through with Next; the addressees in order.</summary>
    Private Shared Function Gather() As String
        Dim lAddressees As New List(Of String)
        With MyProject.Forms.frmEmail
            .cmdMerge.PerformClick()
            Pump()
            If .lblEmailAddressee.Text <> "" Then lAddressees.Add(.lblEmailAddressee.Text.Substring(0, 3))
            ' The limit of 20 stops the loop even if Next never becomes disabled.
            Do While .cmdNext.Enabled And lAddressees.Count < 20
                .cmdNext.PerformClick()
                Pump()
                ' A name is recorded only while Next stays enabled. The click that ends the search
                ' disables Next and reports the end of the records, so it adds nothing.
                If .cmdNext.Enabled Then lAddressees.Add(.lblEmailAddressee.Text.Substring(0, 3))
            Loop
        End With
        ' The result is joined with spaces, for example "ann dee" for the committee filter.
        Return String.Join(" ", lAddressees)
    End Function

    ''' <summary>The messages kept in the outbox or the SMTP stand-in's folder since OpenWithClassmates.</summary>
    Private Shared Function Sent(ByVal sVariable As String) As String()
        ' A missing folder gives an empty array, so the "nothing sent" checks pass when no mail
        ' was ever written. Each .eml file is read as text so that its headers and body can be
        ' searched.
        Dim sFolder As String = Environment.GetEnvironmentVariable(sVariable)
        If Not Directory.Exists(sFolder) Then Return New String() {}
        Return Directory.GetFiles(sFolder, "*.eml").Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Private Shared Function Attachment() As String
        ' The same temp path is used on every call, so a test that deletes the file after choosing
        ' it leaves a chosen attachment that no longer exists.
        Dim sAttachment As String = Path.Combine(Path.GetTempPath(), "agenda.txt")
        File.WriteAllText(sAttachment, "Picnic at noon")
        Return sAttachment
    End Function

    Public Shared Sub SendOneAndSendAllThroughOutlook()
        OpenWithClassmates()
        ' Sending is licensed here by setting iMenuOptions directly. Without it,
        ' UnlicensedSendingIsRefused shows that both sends ask for a product key.
        iMenuOptions = 15
        Dim sAttachment As String = Attachment()
        With MyProject.Forms.frmEmail
            Check(.SeniorsListView.Items.Count = 5 AndAlso .SeniorsListView.Items(0).Text = "Ann Adams", "contactable classmates listed")
            .txtSubject.Text = "Class news"
            .txtParagraph1.Text = "First paragraph."
            .txtParagraph2.Text = "Second paragraph."
            ' Paragraph 2 is given text but unticked, so the sent body must leave it out (checked
            ' below).
            .chkParagraph2.Checked = False
            .txtParagraph3.Text = "Third paragraph."
            .txtClosing.Text = "The Committee"
            ' The queued path is the file the attachment dialog returns.
            FileAnswers.Enqueue(sAttachment)
            .cmdFindAttachment.PerformClick()
            Pump()
            Check(.lblAttachment.Text = sAttachment, "attachment chosen")
            .cmdMerge.PerformClick()
            Pump()
            .cmdNext.PerformClick()
            Pump()
            ' Merge shows Ann; one Next moves to Bob, record 2.
            Check(.lblSalutation.Text = "Dear Bob," AndAlso .lblRecordCount.Text = "2", "Next shows the second")
            .cmdSend.PerformClick()
            Pump()
            Check(Messages.Last() = "Your email has been sent.", "sent one")
            ' Send All starts from the record shown rather than the first. From Bob that covers
            ' Bob, Cal, Dee and Eve, which is 4, so the outbox holds 1 + 4 = 5 messages with Bob
            ' twice.
            .cmdSendAll.PerformClick()
            Pump()
            Check(Messages.Last() = "4 Emails Successfully Sent", "sent all from the one shown")
        End With
        Dim aMail As String() = Sent("NORRELIO_OUTBOX")
        Check(aMail.Length = 5 AndAlso aMail.Count(Function(m) m.Contains("To: bob@example.org")) = 2, "Bob, then Bob to Eve, in the outbox")
        Dim sMail As String = aMail.First(Function(m) m.Contains("To: eve@example.org"))
        Check(sMail.Contains("Subject: Class news") AndAlso sMail.Contains("filename=agenda.txt"), "subject and attachment")
        ' The body runs: salutation, a blank line, paragraph 1, a blank line, then the contact
        ' block, beginning with the current last name and address lines.
        Check(sMail.Contains("Dear Eve," & vbCrLf & vbCrLf & "First paragraph." & vbCrLf & vbCrLf & "Current Last Name:  Evans" & vbCrLf & "Address:  1 Main St"), "salutation, paragraph 1, contact block")
        Check(sMail.Contains("Third paragraph." & vbCrLf & vbCrLf & "The Committee") AndAlso Not sMail.Contains("Second paragraph."), "paragraph 3 and closing, not paragraph 2")
    End Sub

    Public Shared Sub SendOneAndSendAllThroughSmtp()
        OpenWithClassmates("gmailpass")
        iMenuOptions = 30
        With MyProject.Forms.frmEmail
            .txtSubject.Text = "Committee news"
            ' RadioButton2 is the committee filter (Ann and Dee in
            ' GatherByEachFilterAndPickFromTheList). Send goes to Ann, and Send All from Ann
            ' covers Ann and Dee. That makes 3 messages, with Ann twice.
            .RadioButton2.Checked = True
            FileAnswers.Enqueue(Attachment())
            .cmdFindAttachment.PerformClick()
            .cmdMerge.PerformClick()
            Pump()
            .cmdSend.PerformClick()
            Pump()
            Check(Messages.Last() = "Your email has been sent.", "sent one")
            .cmdSendAll.PerformClick()
            Pump()
            Check(Messages.Last() = "2 Emails Successfully Sent", "sent all")
        End With
        Dim aMail As String() = Sent("NORRELIO_SMTP_MAIL")
        Check(aMail.Length = 3 AndAlso aMail.Count(Function(m) m.Contains("To: ann@example.org")) = 2 AndAlso aMail.Count(Function(m) m.Contains("To: dee@example.org")) = 1, "delivered to the committee")
        Check(aMail.All(Function(m) m.Contains("From: committee@example.org") AndAlso m.Contains("Subject: Committee news") AndAlso m.Contains("filename=agenda.txt")), "from the Gmail address, with subject and attachment")
        ' Once SMTP is on, nothing may go through Outlook.
        Check(Sent("NORRELIO_OUTBOX").Length = 0, "nothing through Outlook")
    End Sub

    Public Shared Sub WrongGmailPasswordSendsNothing()
        ' The wrong password is saved and SMTP is still turned on at login, so the failure only
        ' shows when sending.
        OpenWithClassmates("not the password")
        iMenuOptions = 15
        With MyProject.Forms.frmEmail
            .RadioButton2.Checked = True
            .cmdMerge.PerformClick()
            Pump()
            .cmdSend.PerformClick()
            Pump()
            ' The SMTP error must be the only message; no "sent" confirmation may follow it.
            Check(Messages.Count = 1 AndAlso Messages(0).StartsWith("modNorreLio Application-Sub SendSMTPGMail:"), "SendSMTPGMail's error")
            .cmdSendAll.PerformClick()
            Pump()
            ' A failed send is not counted, so Send All reports 0.
            Check(Messages.Last() = "0 Emails Successfully Sent", "none counted")
        End With
        Check(Sent("NORRELIO_SMTP_MAIL").Length = 0, "nothing delivered")
    End Sub

    ''' <summary>
    ''' iMenuOptions is not set here, and both Send and Send All must stop at the product key
    ''' request.
    ''' </summary>
    Public Shared Sub UnlicensedSendingIsRefused()
        OpenWithClassmates()
        With MyProject.Forms.frmEmail
            .cmdMerge.PerformClick()
            Pump()
            .cmdSend.PerformClick()
            Pump()
            .cmdSendAll.PerformClick()
            Pump()
        End With
        ' There must be exactly two messages, one per button, both asking for the product key.
        Check(Messages.Count = 2 AndAlso Messages.All(Function(m) m.StartsWith("Input your Product Key")), "refused twice")
        Check(Sent("NORRELIO_OUTBOX").Length = 0, "nothing sent")
    End Sub

    Public Shared Sub GatherByEachFilterAndPickFromTheList()
        OpenWithClassmates(bNullFlags:=True)
        ' Bob, Cal, Gus and Eve attend the new reunion, and Cal with 0 attending. The reunion
        ' filter is expected to give "bob eve", so Cal (none attending) and Gus (deceased) drop
        ' out.
        Scalar("INSERT INTO Reunions (Description, ReunionDate, ChargePerAttendee) VALUES ('Picnic', '2026-07-04', 10)")
        Dim iReunionID As Integer = Scalar("SELECT MAX(ReunionID) FROM Reunions")
        For Each sName As String In {"Bob", "Cal", "Gus", "Eve"}
            ' IDNumber comes from Seniors by first name, which is enough because each first name
            ' appears only once here.
            Scalar("INSERT INTO ReunionAttendees (IDNumber, ReunionID, NumberAttending) SELECT IDNumber, @p0, @p1 FROM Seniors WHERE FirstName = @p2", iReunionID, If(sName = "Cal", 0, 2), sName)
        Next
        ' The form is reopened so that its reunion list is filled after the reunion was added.
        MyProject.Forms.frmEmail.Close()
        MyProject.Forms.frmMDI.EmailCampaignManagerToolStripMenuItem.PerformClick()
        Pump()
        With MyProject.Forms.frmEmail
            ' Expected per filter: all five contactable rows; committee gives Ann and Dee;
            ' verified gives Ann and Bob. Unverified gives Cal, Dee and Eve, so a NULL
            ' EmailVerified counts as unverified. Lower-case "young" still finds Ann by her
            ' current last name.
            Check(Gather() = "ann bob cal dee eve", "all contactable")
            Check(Messages.Last() = "You have reached the end of records for this search.", "end of records")
            .RadioButton2.Checked = True
            Check(Gather() = "ann dee", "committee")
            .RadioButton3.Checked = True
            Check(Gather() = "ann bob", "verified")
            .RadioButton4.Checked = True
            Check(Gather() = "cal dee eve", "unverified")
            .RadioButton5.Checked = True
            .txtNameLike.Text = "young"
            Check(Gather() = "ann", "current name like")
            .RadioButton6.Checked = True
            ' Choosing the reunion filter empties the name box and enables the reunion list.
            Check(.txtNameLike.Text = "" AndAlso .cmbReunions.Enabled, "name box emptied, reunions enabled")
            .cmbReunions.SelectedIndex = 1
            Check(Gather() = "bob eve", "attendees of the reunion")

            .cmdShowCurrent.PerformClick()
            ' Show Current swaps the first column to current names and flips the button caption,
            ' so Ann appears as "Ann Young".
            Check(.SeniorsListView.Columns(0).Text = "Current Name" AndAlso .SeniorsListView.Items(4).Text = "Ann Young" AndAlso .cmdShowCurrent.Text = "Show Names in School", "current names")
            MyProject.Forms.frmMDI.Location = New Drawing.Point(0, 0)     ' the list on screen, for the click
            ClickRow(.SeniorsListView, "Ann Young")
            ' Picking a row readies that one classmate for Send alone, so Next and Send All are
            ' disabled.
            Check(.lblSalutation.Text = "Dear Ann," AndAlso .lblCurrentLastName.Text = "Young" AndAlso .cmdSend.Enabled AndAlso Not .cmdNext.Enabled AndAlso Not .cmdSendAll.Enabled, "picked one to send alone")
            ClickRow(.SeniorsListView, "Cal Clark")
            Check(.lblSalutation.Text = "Dear Cal," AndAlso .lblEmail.Text = "cal@example.org" AndAlso .cmdSend.Enabled, "picked one whose EmailVerified is NULL")
            .SeniorsListView.SelectedItems.Clear()                          ' a control-click takes the row out of the selection
            ' OnClick is protected, so it is invoked through reflection. This imitates a click
            ' that leaves no item selected.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(.SeniorsListView, {EventArgs.Empty})
            ' With nothing selected, the form must keep the classmate already shown and raise no
            ' frmEmail error.
            Check(.lblSalutation.Text = "Dear Cal," AndAlso Not Messages.Any(Function(m) m.StartsWith("frmEmail")), "control-click keeps the row under the pointer")
        End With
    End Sub

    Public Shared Sub MissingAttachmentOrReunionIsReported()
        OpenWithClassmates()
        iMenuOptions = 30
        Dim sAttachment As String = Attachment()
        With MyProject.Forms.frmEmail
            FileAnswers.Enqueue(sAttachment)
            .cmdFindAttachment.PerformClick()
            ' The second click has no path queued, so the dialog acts as cancelled. It must ask
            ' for a file and keep the attachment chosen before.
            .cmdFindAttachment.PerformClick()
            Pump()
            Check(Messages.Last() = "Please select a file!" AndAlso .lblAttachment.Text = sAttachment, "cancelled pick keeps the attachment")
            ' The file is deleted after it was chosen, so sending must fail in SendMail and report
            ' no success.
            File.Delete(sAttachment)
            .cmdMerge.PerformClick()
            Pump()
            .cmdSend.PerformClick()
            Pump()
            Check(Messages.Last().StartsWith("modNorreLio Application-Sub SendMail:") AndAlso Not Messages.Contains("Your email has been sent."), "missing attachment not sent")
            ' The reunion filter with no reunion selected must make Merge report an error and
            ' leave Send disabled.
            .RadioButton6.Checked = True
            .cmdMerge.PerformClick()
            Pump()
            Check(Messages.Last().StartsWith("frmEmail - cmdMerge:") AndAlso Not .cmdSend.Enabled, "no reunion chosen")
        End With
        Check(Sent("NORRELIO_OUTBOX").Length = 0, "nothing sent")
    End Sub

End Class
