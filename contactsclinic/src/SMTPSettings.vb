' Edits and tests the outgoing mail settings held in the shared gSMTP object. On load, gSMTP
' values fill the controls. OK validates the input, writes it back to gSMTP, passes each value to
' SetOption, then calls Store and closes the form. SendMail builds an HTML message from gSMTP's
' server settings and returns either "Successful<BR>" or the exception message. Option Compare
' Text makes comparisons like Authentication = "1" and the "Successful<BR>" check
' case-insensitive.
Option Compare Text

Imports System.Net
Imports System.Data.SqlTypes
Imports System.Net.Mail

Public Class SMTPSettings
    ''' <summary>
    ''' Callers detect success only by the exact "Successful&lt;BR&gt;" return value. Any error text
    ''' is returned instead of being thrown, and toList and ccList go to MailAddressCollection.Add,
    ''' which accepts a comma-separated list.
    ''' </summary>
    Public Function SendMail(ByVal toList As String, ByVal from As String, ByVal ccList As String, ByVal subject As String, ByVal body As String) As String
        Dim message As New System.Net.Mail.MailMessage()
        Dim client As New System.Net.Mail.SmtpClient()

        SendMail = String.Empty
        Try
            Dim fromAddress As New MailAddress(from)
            message.From = fromAddress
            message.To.Add(toList)

            ' The CC list is only added when it has text, because Add throws on an empty string.
            If ccList IsNot Nothing AndAlso Not ccList = String.Empty Then
                message.CC.Add(ccList)
            End If

            message.Subject = subject
            message.IsBodyHtml = True
            message.Body = body

            client.Host = gSMTP.SMTPAddress
            ' A non-numeric SMTPPort makes CInt throw, and that message becomes the return value.
            client.Port = CInt(gSMTP.SMTPPort)
            client.EnableSsl = True
            ' Order matters here: UseDefaultCredentials is set first, so the NetworkCredential
            ' assigned below replaces the default credentials when Authentication is "1".
            client.UseDefaultCredentials = True
            If gSMTP.Authentication = "1" Then
                client.Credentials = New NetworkCredential(gSMTP.UserID, gSMTP.Pwd)
            End If
            client.Send(message)

            SendMail = "Successful<BR>"
        Catch ex As Exception
            SendMail = ex.Message

        Finally
            ' Runs on both success and failure, so the message and client are always released.
            message.Dispose()
            client.Dispose()
        End Try

    End Function

    Private Sub EnableAuth()
        Try
            ' The account and password boxes can only be edited while authentication is checked.
            If chkAuth.Checked = True Then
                txtaccount.Enabled = True
                txtpassword.Enabled = True
            Else
                txtaccount.Enabled = False
                txtpassword.Enabled = False
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim result As String = SendMail("mailer@contacts.example", "mailer@contacts.example", "", "subject", "body")
        ' Only a failed send is reported; a successful one shows nothing.
        If result <> "Successful<BR>" Then
            MsgBox(result, MsgBoxStyle.Critical, "ContactsClinic")
        End If
    End Sub

    Private Sub chkAuth_CheckedChanged(sender As Object, e As EventArgs) Handles chkAuth.CheckedChanged
        EnableAuth()
    End Sub

    Private Sub SMTPSettings_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then 'close the form on press of "escape"
            Me.Close()
        End If
    End Sub


    Private Sub SMTPSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            With gSMTP
                txtDisplayname.Text = .FromName
                txtemail.Text = .FromEmail
                txtreplyemail.Text = .ReplyEmail
                txtsmtp.Text = .SMTPAddress
                txtport.Text = .SMTPPort
                ' Only "1" counts as authentication on; any other stored value leaves the box
                ' unchecked.
                If .Authentication = "1" Then chkAuth.Checked = True Else chkAuth.Checked = False
                txtaccount.Text = .UserID
                txtpassword.Text = .Pwd
                ' This raises the stored value itself, so a saved Interval of 10 becomes 30 both
                ' in gSMTP and on the trackbar.
                If .Interval < 30 Then .Interval = 30
                tbrserver.Value = .Interval
                lblsec.Text = tbrserver.Value & " Seconds"
                ' Called directly because setting Checked to the value it already has raises no
                ' CheckedChanged event.
                EnableAuth()
            End With
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the OK-button checks without messages. Or evaluates every operand. If an exception
    ''' is caught, the function returns its default value, False.
    ''' </summary>
    Private Function ChkValidity() As Boolean
        Try
            If InStr(txtemail.Text, "@") = 0 Or txtsmtp.Text = "" Or txtport.Text = "" Then Return False
            If chkAuth.Checked = True Then
                If txtaccount.Text = "" Or txtpassword.Text = "" Then Return False
            End If
            Return True
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Checks run in order. The first failure shows a message and exits before anything is saved.
    ''' </summary>
    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click
        Try
            If InStr(txtemail.Text, "@") = 0 Then
                MsgBox("Please specify your valid Email Address!", MsgBoxStyle.Critical, "ContactsClinic")
                txtemail.Focus()
                Exit Sub
            End If
            If txtsmtp.Text = "" Then
                MsgBox("Please specify your outgoing Mail(SMTP) server!", MsgBoxStyle.Critical, "ContactsClinic")
                txtsmtp.Focus()
                Exit Sub
            End If
            If txtport.Text = "" Then
                MsgBox("Please specify SMTP port!", MsgBoxStyle.Critical, "ContactsClinic")
                txtport.Focus()
                Exit Sub
            End If
            If chkAuth.Checked = True Then
                If txtaccount.Text = "" Or txtpassword.Text = "" Then
                    MsgBox("Please fill Authentication details!", MsgBoxStyle.Critical, "ContactsClinic")
                    Exit Sub
                End If
            End If
            ' gSMTP is updated first and then persisted. Store runs only after every SetOption
            ' call, so a throw partway through skips Store and leaves the form open.
            With gSMTP
                .FromEmail = Trim(txtemail.Text)
                .FromName = Trim(txtDisplayname.Text)
                .ReplyEmail = Trim(txtreplyemail.Text)
                .SMTPAddress = Trim(txtsmtp.Text)
                .SMTPPort = Trim(txtport.Text)
                .Interval = tbrserver.Value
                If chkAuth.Checked = True Then .Authentication = "1" Else .Authentication = "0"
                ' Unlike the other fields, the account and password are not trimmed, and they are
                ' saved even when authentication is off.
                .UserID = txtaccount.Text
                .Pwd = txtpassword.Text

                SetOption("FromName", .FromName)
                SetOption("ReplyMail", .ReplyEmail)
                SetOption("FromMail", .FromEmail)
                SetOption("SMTPServer", .SMTPAddress)
                SetOption("SMTPPort", .SMTPPort)
                SetOption("Interval", .Interval)
                SetOption("ChkAth", .Authentication)
                SetOption("User", .UserID)
                SetOption("Pwd", .Pwd)
                Store()
            End With


            Me.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub btncancel_Click(sender As Object, e As EventArgs) Handles btncancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub tbrserver_ValueChanged(sender As Object, e As EventArgs) Handles tbrserver.ValueChanged
        Try
            ' Keeps the label in step with the trackbar while it is dragged.
            lblsec.Text = tbrserver.Value & " seconds"
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

End Class
