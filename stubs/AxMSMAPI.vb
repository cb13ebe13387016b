' Stand-in for the MAPI ActiveX controls (AxMSMAPI), which cannot be had here: only the members
' that the flyer program calls. A signed-on session lets the messages control compose a mail and
' send it; sending writes the mail, attachment included, as an .eml file into the Outbox folder
' beside the program (System.Net.Mail's pickup directory) instead of handing it to a mail system.
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail

Namespace Global.AxMSMAPI

    Public Class AxMAPISession
        Inherits Control
        Implements ISupportInitialize

        Private Shared lastSession As Integer
        Public Property OcxState As AxHost.State
        Public Property SessionID As Integer

        Public Sub SignOn()
            lastSession += 1
            SessionID = lastSession
        End Sub

        Public Sub SignOff()
            SessionID = 0
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxMAPIMessages
        Inherits Control
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State
        Public Property SessionID As Integer
        Public Property RecipAddress As String
        Public Property MsgSubject As String
        Public Property MsgNoteText As String
        Public Property AttachmentIndex As Integer
        Public Property AttachmentPosition As Integer
        Public Property AttachmentPathName As String

        ''' <summary>Starts a new, empty message.</summary>
        Public Sub Compose()
            RecipAddress = Nothing
            MsgSubject = Nothing
            MsgNoteText = Nothing
            AttachmentPathName = Nothing
        End Sub

        ''' <summary>Throws when the recipient is no mail address.</summary>
        Public Sub ResolveName()
            Dim address As New MailAddress(RecipAddress)
        End Sub

        ''' <summary>Writes the composed mail into Outbox; it needs a signed-on session.</summary>
        Public Sub Send(ByVal vDialog As Boolean)
            If SessionID = 0 Then Throw New InvalidOperationException("No MAPI session is signed on.")
            Dim outbox As String = Path.Combine(Application.StartupPath, "Outbox")
            Directory.CreateDirectory(outbox)
            Using mail As New MailMessage(Environment.UserName & "@localhost", RecipAddress, MsgSubject, MsgNoteText)
                If Not String.IsNullOrEmpty(AttachmentPathName) Then mail.Attachments.Add(New Attachment(AttachmentPathName))
                Dim client As New SmtpClient("localhost")
                client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                client.PickupDirectoryLocation = outbox
                client.Send(mail)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
