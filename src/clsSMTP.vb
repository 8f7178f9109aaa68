' Sends a MailMessage through an SMTP server and reports the outcome as a Boolean plus accumulated
' text. Initialize must be called first, because it stores the server, port, SSL flag and
' credentials in a shared structure that SendSMTP reads. SendSMTP starts an asynchronous send and
' keeps pumping the message loop until the completion handler sets the result and completion
' flags. Error and status text from every step is appended to one buffer that Response returns and
' clears.
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Mail

Public Class clsSMTP
    ' Purpose : A class that contains methods & properties for SMTP email functions
    Private Const MODULENAME As String = "clsSMTP"

    ''' <summary>
    ''' Set False before each send and True by the completion handler; SendSMTP waits on it.
    ''' </summary>
    Private bolCompleted As Boolean
    ''' <summary>
    ''' Result of the latest completed send, which SendSMTP returns.
    ''' </summary>
    Private bolResponse As Boolean
    ''' <summary>
    ''' Accumulates text across calls until Response is called.
    ''' </summary>
    Private strResponse As String = ""

    Private SetupSMTP As structSMTP

    Private Structure structSMTP
        Public strServer As String
        Public intPort As Integer
        Public bolSSL As Boolean
        Public strUsername As String
        Public strPassword As String
    End Structure

    ''' <summary>
    ''' Returns everything gathered since the last call, then empties the buffer, so each message is
    ''' reported once.
    ''' </summary>
    Public Function Response() As String
        Dim strTemp As String = strResponse
        strResponse = ""
        Return strTemp
    End Function

    Public Function Initialize(ByRef strCalledFrom As String, strServer As String, intPort As Integer, bolSSL As Boolean,
                               strUsername As String, strPassword As String) As Boolean
        Try
            SetupSMTP.strServer = strServer
            SetupSMTP.intPort = intPort
            SetupSMTP.bolSSL = bolSSL
            SetupSMTP.strUsername = strUsername
            SetupSMTP.strPassword = strPassword

            Return True

        Catch ex As Exception
            strResponse &= "clsSMTP.Initialize called from " & strCalledFrom & ": " & vbNewLine & ex.Message & vbNewLine
            Return False
        End Try
    End Function

    Public Function SendSMTP(ByRef strCalledFrom As String, MessageSMTP As System.Net.Mail.MailMessage) As Boolean
        Dim MailClient As New SmtpClient(SetupSMTP.strServer)
        ' The message itself is the user token, so the completion handler can read its subject.
        Dim UserToken As Object = MessageSMTP

        Try
            AddHandler MailClient.SendCompleted, AddressOf SmtpClient_OnCompleted
            MailClient.Port = SetupSMTP.intPort
            MailClient.EnableSsl = SetupSMTP.bolSSL
            MailClient.Credentials = New NetworkCredential(SetupSMTP.strUsername, SetupSMTP.strPassword)

            ' Reset before starting, so a True left from an earlier send does not end the wait at
            ' once.
            bolCompleted = False
            MailClient.SendAsync(MessageSMTP, UserToken)

            ' Keeps the message loop running so the completion event can be raised; control
            ' returns only after the handler sets the flag.
            Do
                Application.DoEvents()
            Loop Until bolCompleted = True

            Return bolResponse

        Catch ex As SmtpFailedRecipientsException
            strResponse &= "clsSMTP.SendSMTP called from " & strCalledFrom & ": " & vbNewLine & ex.Message & vbNewLine
            Return False

        Catch ex As SmtpException
            strResponse &= "clsSMTP.SendSMTP called from " & strCalledFrom & ": " & vbNewLine & ex.Message & vbNewLine
            Return False

        Catch ex As Exception
            strResponse &= "clsSMTP.SendSMTP called from " & strCalledFrom & ": " & vbNewLine & ex.Message & vbNewLine
            Return False

        Finally
            ' Runs after the wait ends or after an exception, so the client is released in both
            ' cases.
            MailClient.Dispose()
        End Try
    End Function

    Private Sub SmtpClient_OnCompleted(sender As Object, e As AsyncCompletedEventArgs)
        ' Get the unique identifier for this asynchronous operation
        Dim TaskMessage As MailMessage = e.UserState

        ' Cancellation is checked first, then a non-null error, which also appends the full error
        ' text; only the remaining case counts as sent.
        If e.Cancelled Then
            strResponse &= "clsSMTP.SmtpClient_OnCompleted: " & vbTab & TaskMessage.Subject & vbTab & e.Error.Message & vbNewLine
            bolResponse = False
        ElseIf (e.Error IsNot Nothing) Then
            strResponse &= "clsSMTP.SmtpClient_OnCompleted: " & vbTab & TaskMessage.Subject & vbTab & e.Error.Message & vbNewLine & e.Error.ToString() & vbNewLine
            bolResponse = False
        Else
            strResponse &= "Message sent" & vbNewLine
            bolResponse = True
        End If
        ' Set last, so SendSMTP reads bolResponse only after it has been updated.
        bolCompleted = True
    End Sub

End Class
