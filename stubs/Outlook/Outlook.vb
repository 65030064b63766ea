' Stand-in for the Microsoft.Office.Interop.Outlook interop assembly, for NorreLio under Mono,
' where there is no Office and no COM. It has only the members that NorreLio's SendMail calls.
' Outlook is a host program, so Send does not deliver: it keeps the message, with its
' attachments, as a MIME .eml file in an outbox folder. That folder is the one named by the
' environment variable NORRELIO_OUTBOX or, when it is unset, Documents/NorreLio/Outbox in the
' user's home folder.
'
' The project's RootNamespace is Microsoft.Office.Interop.Outlook, so the types below are
' declared with no Namespace block of their own.

Imports System.IO
Imports System.Net.Mail

Public Enum OlItemType
    olMailItem = 0
End Enum

Public Class Application
    ''' <summary>A new, empty mail message. Only olMailItem is known here.</summary>
    Public Function CreateItem(ByVal ItemType As OlItemType) As MailItem
        If ItemType <> OlItemType.olMailItem Then
            Throw New ArgumentException("Only olMailItem can be created.", "ItemType")
        End If
        Return New MailItem()
    End Function
End Class

Public Class MailItem
    Private ReadOnly _attachments As New Attachments()

    ''' <summary>Recipients, separated by ";" as in Outlook (or ",").</summary>
    Public Property [To] As String = ""
    Public Property BCC As String = ""
    Public Property Subject As String = ""
    Public Property Body As String = ""

    Public ReadOnly Property Attachments As Attachments
        Get
            Return _attachments
        End Get
    End Property

    ''' <summary>
    ''' Writes the message as a new .eml file in the outbox folder. SmtpClient writes the MIME
    ''' text into a folder of its own first, because it leaves the Bcc recipients out of what it
    ''' writes; a Bcc header is added as the file is moved into the outbox.
    ''' </summary>
    Public Sub Send()
        Dim outbox As String = OutboxFolder()
        Directory.CreateDirectory(outbox)
        Dim pickup As String = Path.Combine(Path.GetTempPath(), "NorreLio-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pickup)
        Try
            Dim bccHeader As String = ""
            Using message As New MailMessage()
                message.From = New MailAddress(SenderAddress())
                AddRecipients(message.To, [To])
                AddRecipients(message.Bcc, BCC)
                message.Subject = Subject
                message.Body = Body
                For Each file As String In _attachments.Paths
                    message.Attachments.Add(New Attachment(file))
                Next
                If message.Bcc.Count > 0 Then bccHeader = "Bcc: " & message.Bcc.ToString() & vbCrLf

                Using client As New SmtpClient()
                    client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                    client.PickupDirectoryLocation = pickup
                    client.Send(message)
                End Using
                ' Mono's Attachment.Dispose leaves the file open, so each attachment's stream is closed here.
                For Each sent As Attachment In message.Attachments
                    sent.ContentStream.Close()
                Next
            End Using

            For Each written As String In Directory.GetFiles(pickup, "*.eml")
                Using target As New FileStream(Path.Combine(outbox, Path.GetFileName(written)), FileMode.CreateNew)
                    Dim header As Byte() = Text.Encoding.UTF8.GetBytes(bccHeader)
                    target.Write(header, 0, header.Length)
                    Using source As FileStream = File.OpenRead(written)
                        source.CopyTo(target)
                    End Using
                End Using
            Next
        Finally
            Directory.Delete(pickup, True)
        End Try
    End Sub

    Private Shared Sub AddRecipients(ByVal list As MailAddressCollection, ByVal recipients As String)
        For Each address As String In ("" & recipients).Split(";"c, ","c)
            If address.Trim() <> "" Then list.Add(address.Trim())
        Next
    End Sub

    ''' <summary>NORRELIO_OUTBOX, else Documents/NorreLio/Outbox under the user's home folder.</summary>
    Friend Shared Function OutboxFolder() As String
        Dim folder As String = Environment.GetEnvironmentVariable("NORRELIO_OUTBOX")
        If Not String.IsNullOrEmpty(folder) Then Return Path.GetFullPath(folder)
        Dim documents As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        ' Under Mono on Linux "My Documents" is the home folder itself.
        If documents = home Then documents = Path.Combine(home, "Documents")
        Return Path.Combine(documents, "NorreLio", "Outbox")
    End Function

    ''' <summary>Outlook sends from its own account; here the sender is the user at this computer.</summary>
    Private Shared Function SenderAddress() As String
        Return Environment.UserName & "@localhost"
    End Function
End Class

Public Class Attachments
    Friend ReadOnly Paths As New List(Of String)

    ''' <summary>Attaches the file at Source, a full path; the file must exist.</summary>
    Public Sub Add(ByVal Source As String)
        Dim path As String = Source
        If System.IO.Path.DirectorySeparatorChar = "/"c Then path = path.Replace("\"c, "/"c)
        If Not File.Exists(path) Then Throw New FileNotFoundException("No file to attach.", Source)
        Paths.Add(path)
    End Sub
End Class
