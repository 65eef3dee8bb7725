' Emails one file as an attachment, using SMTP settings read from the Email Parameters row for the
' given breed code. MimeKit builds the message and MailKit sends it. Errors after the query are
' caught and shown in a dialog rather than raised to the caller.
Option Explicit On
Option Compare Binary
Imports MimeKit
Imports MailKit.Net.Smtp
Imports System.Net.Security

Module basMessage
    Public Sub Send_Mail(ByVal Title As String, ByVal FileName As String, ByVal Breed_Code As String)
        'This routine will send mail. One of the fields of the TmpTable is the 
        'Breed_Code, allowing the state flag contained within the breed code field 
        'to determine which state specific parameters are extracted and used. 
        Dim rs As New ADODB.Recordset
        ' Single quotes are doubled so the breed code stays one SQL literal. If no row matches,
        ' the field reads below throw and the Catch reports it.
        rs.Open("SELECT * FROM [Email Parameters] WHERE [Breed Code] = '" & Replace(Breed_Code, "'", "''") & "'", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            Dim Mess As New MimeMessage

            Mess.From.Add(New MailboxAddress(Trim(BusName), Trim(rs.Fields("Source Address").Value)))
            Mess.To.Add(New MailboxAddress("", Trim(rs.Fields("Destination Address").Value)))
            ' A CC recipient is added only when that field is nonblank.
            If Trim(rs.Fields("Carbon Copy Address").Value) <> "" Then
                Mess.Cc.Add(New MailboxAddress("", Trim(rs.Fields("Carbon Copy Address").Value)))
            End If
            ' The subject is fixed, and Title only appears in the success dialog.
            Mess.Subject = "Live Data"
            Dim BodyBuilder As New Mimekit.BodyBuilder
            BodyBuilder.Attachments.Add(FileName)
            Mess.Body = BodyBuilder.ToMessageBody()

            Using Smtp As New MailKit.Net.Smtp.SmtpClient
            With Smtp
                ' The server certificate is accepted only if validation reported no SSL policy
                ' errors.
                .ServerCertificateValidationCallback = Function(sender, certificate, chain, errors) errors = SslPolicyErrors.None
            End With
            ' Auto lets MailKit choose between implicit TLS and STARTTLS from the port and server.
            Smtp.Connect(Trim(rs.Fields("SMTP Mail Server").Value), CInt(rs.Fields("Port Number").Value), MailKit.Security.SecureSocketOptions.Auto)
            If CBool(rs.Fields("Authentication Required").Value) Then Smtp.Authenticate(Trim(rs.Fields("Username").Value), Trim(rs.Fields("Password").Value))
            Smtp.Send(Mess)
            Smtp.Disconnect(True)
            End Using
            MessageBox.Show("Your " & Title & " were successfully sent.", "Mail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("The following problem occurred when attempting to send your email: " & ex.Message, "Send Mail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached on both success and failure, because the Catch does not rethrow.
        rs.Close()
    End Sub
End Module
