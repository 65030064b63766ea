' Job 13: Email Campaign Manager (frmEmail), sending through Outlook (the outbox stand-in) or SMTP.
Imports System.IO
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class EmailTests

    Private Shared Sub AddClassmate(ByVal sFirst As String, ByVal sLast As String, ByVal sEmail As String, Optional ByVal sFlags As String = "")
        Scalar("INSERT INTO Seniors (FirstName, LastName, FullName, CurrentLastName, CurrentName, EmailAddress, City, State, Zip, Country, PhoneNumber, AddressLine1, " &
               "Deceased, DoNotContact, ReunionCommittee, EmailVerified, AddressVerified, PhoneVerified, DoNotInclude) " &
               "VALUES (@p0, @p1, @p0 + ' ' + @p1, @p1, @p0 + ' ' + @p1, @p2, 'Lakeview', 'OH', '44000', 'USA', '555-0100', '1 Main St', @p3, @p4, @p5, @p6, 0, 0, 0)",
               sFirst, sLast, sEmail, sFlags.Contains("D"), sFlags.Contains("N"), sFlags.Contains("C"), sFlags.Contains("V"))
    End Sub

    ''' <summary>A new database with five classmates who may be emailed and three who may not.</summary>
    Private Shared Sub OpenWithClassmates()
        For Each sVariable As String In {"NORRELIO_OUTBOX", "NORRELIO_SMTP_MAIL"}
            If Directory.Exists(Environment.GetEnvironmentVariable(sVariable)) Then Array.ForEach(Directory.GetFiles(Environment.GetEnvironmentVariable(sVariable)), AddressOf File.Delete)
        Next
        NewDatabase("Email")
        AddClassmate("Ann", "Adams", "ann@example.org", "CV")
        AddClassmate("Bob", "Baker", "bob@example.org", "V")
        AddClassmate("Cal", "Clark", "cal@example.org")
        AddClassmate("Dee", "Dunn", "dee@example.org", "C")
        AddClassmate("Eve", "Evans", "eve@example.org")
        AddClassmate("Gus", "Gone", "gus@example.org", "D")
        AddClassmate("Nat", "Nope", "nat@example.org", "N")
        AddClassmate("Ned", "Nomail", "none")
        MyProject.Forms.frmMDI.EmailCampaignManagerToolStripMenuItem.PerformClick()
        Pump()
    End Sub

    ''' <summary>Gathers with the form's current filter and steps through with Next; the addressees in order.</summary>
    Private Shared Function Gather() As List(Of String)
        Dim lAddressees As New List(Of String)
        With MyProject.Forms.frmEmail
            .cmdMerge.PerformClick()
            Pump()
            If .lblEmailAddressee.Text <> "" Then lAddressees.Add(.lblEmailAddressee.Text)
            Do While .cmdNext.Enabled And lAddressees.Count < 20
                .cmdNext.PerformClick()
                Pump()
                If .cmdNext.Enabled Then lAddressees.Add(.lblEmailAddressee.Text)
            Loop
        End With
        Return lAddressees
    End Function

    ''' <summary>The messages kept in the outbox or the SMTP stand-in's folder since OpenWithClassmates.</summary>
    Private Shared Function Sent(ByVal sVariable As String) As String()
        Dim sFolder As String = Environment.GetEnvironmentVariable(sVariable)
        If Not Directory.Exists(sFolder) Then Return New String() {}
        Return Directory.GetFiles(sFolder, "*.eml").Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Public Shared Sub SendOneAndSendAllThroughOutlook()
        OpenWithClassmates()
        iMenuOptions = 15
        Dim sAttachment As String = Path.Combine(Path.GetTempPath(), "agenda.txt")
        File.WriteAllText(sAttachment, "Picnic at noon")
        With MyProject.Forms.frmEmail
            Check(.SeniorsListView.Items.Count = 5 AndAlso .SeniorsListView.Items(0).Text = "Ann Adams", "contactable classmates listed")
            .txtSubject.Text = "Class news"
            .txtParagraph1.Text = "First paragraph."
            .txtParagraph2.Text = "Second paragraph."
            .chkParagraph2.Checked = False
            .txtParagraph3.Text = "Third paragraph."
            .txtClosing.Text = "The Committee"
            FileAnswers.Enqueue(sAttachment)
            .cmdFindAttachment.PerformClick()
            Pump()
            Check(.lblAttachment.Text = sAttachment, "attachment chosen")
            .cmdMerge.PerformClick()
            Pump()
            .cmdNext.PerformClick()
            Pump()
            Check(.lblSalutation.Text = "Dear Bob," AndAlso .lblRecordCount.Text = "2", "Next shows the second")
            .cmdSend.PerformClick()
            Pump()
            Check(Messages.Last() = "Your email has been sent.", "sent one")
            .cmdSendAll.PerformClick()
            Pump()
            Check(Messages.Last() = "4 Emails Successfully Sent", "sent all from the one shown")
        End With
        Dim aMail As String() = Sent("NORRELIO_OUTBOX")
        Check(aMail.Length = 5 AndAlso aMail.Count(Function(m) m.Contains("To: bob@example.org")) = 2, "Bob, then Bob to Eve, in the outbox")
        Dim sMail As String = aMail.First(Function(m) m.Contains("To: eve@example.org"))
        Check(sMail.Contains("Subject: Class news") AndAlso sMail.Contains("filename=agenda.txt"), "subject and attachment")
        Check(sMail.Contains("Dear Eve," & vbCrLf & vbCrLf & "First paragraph." & vbCrLf & vbCrLf & "Current Last Name:  Evans" & vbCrLf & "Address:  1 Main St"), "salutation, paragraph 1, contact block")
        Check(sMail.Contains("Third paragraph." & vbCrLf & vbCrLf & "The Committee") AndAlso Not sMail.Contains("Second paragraph."), "paragraph 3 and closing, not paragraph 2")
    End Sub

End Class
