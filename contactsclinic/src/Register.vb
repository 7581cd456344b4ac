Option Compare Text
Imports System.IO
Imports System.Net
Imports System.Drawing.Drawing2D

''' <summary>
''' Dialog that shows the licence state and sends the entered email and password to the registration
''' server; a successful reply stores the licence details in ConfigOpt and clears the global trial
''' flags.
''' </summary>
Public Class Register

    Private Sub lblok_Click(sender As Object, e As EventArgs) Handles lblok.Click
        Me.Close()
    End Sub

    Private Sub lblpurchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblpurchase.Click
        OpenWebsite(ourUrl)
    End Sub

    ''' <summary>
    ''' Validates input, makes a blocking web request through GetWebResponse, then either saves the
    ''' registration and closes, or shows the server's message and leaves the form open for another
    ''' try.
    ''' </summary>
    Private Sub lblsubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblsubmit.Click

        Try
            txtstatus.Visible = True
            If txteMailAddress.Text = "" Or txtPwd.Text = "" Then txtstatus.Text = "Please fill all the Details!" : Exit Sub
            ' Only checks that "@" and "." both appear somewhere, so "a.b@c" passes.
            If InStr(txteMailAddress.Text, "@") <= 0 Or InStr(txteMailAddress.Text, ".") <= 0 Then txtstatus.Text = "Enter Valid Email address !" : Exit Sub

            Me.Cursor = Cursors.WaitCursor
            txtstatus.Text = "Contacting Zenvotia.example ...."

            Dim Result As String
            Dim strQueryString As String
            Dim resp As String() = Nothing
            Dim sTmp As String
            ' The affiliate value is empty when the AFLT option is unset.
            Dim strAffiliate As String = ConfigOpt.GetOption("AFLT", "")
            strQueryString = "Name=" & Uri.EscapeDataString(Trim(txteMailAddress.Text)) & "&Pwd=" & Uri.EscapeDataString(Trim(txtPwd.Text)) & "&Com=" & GetMyComputerName() & "&Affiliate=" & strAffiliate
            Result = GetWebResponse("http://www.zenvotia.example/contactsclinic/softregister.php?" & strQueryString)

            ' The success marker may appear anywhere in the reply, matched case-insensitively.
            If InStr(1, Result, "00Z00101", vbTextCompare) > 0 Then

                ' It's OK 
                ConfigOpt.SetOption("Fawoms", "00Z00101")
                ' The id is the second "^"-separated field, e.g. "00Z00101^4711" stores "4711"; a
                ' reply without "^" makes resp(1) fail and the Catch shows "Error".
                resp = Split(Result, "^")
                ConfigOpt.SetOption("MyId", resp(1))
                ConfigOpt.SetOption("Lawoms", Strings.Left(txteMailAddress.Text, 1) & "^" & Strings.Right(txteMailAddress.Text, Len(txteMailAddress.Text) - 1))
                ' Store runs after every SetOption so all the registration values are saved
                ' together.
                ConfigOpt.Store()
                SetCaptionString("")
                GBOLTRL = False
                GBOLEXPIRED = False
                GUSER = txteMailAddress.Text
                MessageBox.Show("Successfully registered to " & Trim(txteMailAddress.Text), PRODUCT_NAME)
                ThisAddIn._instance.BlinkStatus("Registered To : " & txteMailAddress.Text)
            Else
                ' A reply starting with the 14-character product name is a readable server
                ' message, e.g. "CONTACTSCLINICWrong password" shows "Wrong password".
                If UCase(Strings.Left(Result, 14)) = "CONTACTSCLINIC" Then
                    Result = Mid(Result, 15)
                    txtstatus.Text = Result
                Else
                    ' Any other reply, including HTML error pages, goes through ParseError, and
                    ' line breaks are removed so it fits the single status line.
                    sTmp = "Error : " & Trim(ParseError(Result))
                    txtstatus.Text = Trim(Replace(sTmp, vbCrLf, ""))

                End If
                ' Failure paths reset the cursor and keep the form open.
                Me.Cursor = Cursors.Default
                Exit Sub

            End If
            Me.Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            Dim strTranslation As String = "Error"

            txtstatus.Text = strTranslation
            Me.Cursor = Cursors.Default
            Log.LogData(ex)
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Switches the visible panel: code 1 shows the registration panel, code 2 the email panel; any
    ''' other code changes nothing.
    ''' </summary>
    Public Sub Suparam(ByVal pCode As Integer)
        Dim ctrl As Control
        Try
            Select Case pCode
                Case 1
                    txtstatus.Visible = False
                    pnlemail.Visible = False
                    PnlRegister.Visible = True
                Case 2
                    pnlemail.Visible = True
                    PnlRegister.Visible = False
                    txtstatus.Visible = False
            End Select
        Catch ex As Exception
            Log.LogData(ex)
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Performs a synchronous GET using the system default proxy and the current user's credentials
    ''' and returns the whole body as text; network errors are not caught here and reach the
    ''' caller's Catch.
    ''' </summary>
    Public Function GetWebResponse(ByVal Querystring As String) As String
        Dim wrq As WebRequest
        Dim wrs As WebResponse
        Dim ms As Stream
        Dim ws As Stream
        Dim sReader As StreamReader
        Dim readString As String
        wrq = WebRequest.Create(Querystring)
        wrq.Proxy = WebRequest.DefaultWebProxy
        wrq.Credentials = CredentialCache.DefaultCredentials
        wrq.Proxy.Credentials = CredentialCache.DefaultCredentials
        wrs = wrq.GetResponse
        ms = wrs.GetResponseStream

        ws = wrs.GetResponseStream
        sReader = New StreamReader(ws)
        readString = sReader.ReadToEnd()
        Return readString
    End Function
    ''' <summary>
    ''' Turns a raw server reply into status text; an empty reply means no connection was made.
    ''' </summary>
    Private Function ParseError(ByVal pError As String) As String
        Dim sTmp As String
        Dim Spos As Integer
        Try
            If pError <> "" Then
                Spos = InStr(1, pError, "Error Type", vbTextCompare)
                If Spos Then
                    ' Takes the text from 11 characters after "Error Type" up to the next "</li>",
                    ' replaces "<br>" and "</br>" with a separator and drops bold tags. For "x
                    ' Error Type:<b>Bad</b></li>", Spos is 3, the slice starts at 14 with length
                    ' 10, giving "Bad". Without "</li>" the length goes negative, Mid raises an
                    ' error, and it is logged, which leaves the result Nothing.
                    sTmp = Replace(Replace(Replace(Replace(Mid(pError, Spos + 11, (InStr(Spos, pError, "</li>", vbTextCompare)) - Spos - 11), "<br>", "  " & Chr(164) & Chr(164) & "  ", 1, -1, vbTextCompare), "</b>", "", 1, -1, vbTextCompare), "<b>", "", 1, -1, vbTextCompare), "</br>", "  " & Chr(164) & Chr(164) & "  ", 1, -1, vbTextCompare)
                    Return sTmp
                Else
                    Return pError
                End If
            Else
                ParseError = "Connection could not be Established !"
            End If

        Catch ex As Exception
            Log.LogData(ex)

        End Try
    End Function

    Private Sub Register_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try

            Using myPen As Pen = New Pen(ColorTranslator.FromHtml("#319AFF"))
                myPen.DashStyle = DashStyle.Solid
                Using myBrush As LinearGradientBrush = New LinearGradientBrush(Me.ClientRectangle, ColorTranslator.FromHtml("#BDDFFF"), ColorTranslator.FromHtml("#BDDFFF"), LinearGradientMode.Vertical)
                    ' Width - 1 and Height - 1 keep the right and bottom edges of the border
                    ' inside the drawable area.
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))
                End Using
            End Using


        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.Click
        Try
            Me.Close()


        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub Register_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Trial installs show the days left or the expired text; registered ones show the
            ' stored user.
            If GBOLTRL Then
                If GBOLEXPIRED Then
                    lbldays.Text = "ContactsClinic Expired."
                Else
                    lbldays.Text = GINTDAYS & " Days Remaining."
                End If
                lblevl.Text = "Evaluation Version"

            Else

                lblevl.Text = GUSER

            End If
            ToolTip1.SetToolTip(lblImageLink, ourUrl)
            ' The revision part is shown only when it is nonzero, e.g. "Version 2.1" rather than
            ' "Version 2.1.0".
            If GetVersionRevisionNumber() Then
                lblVersion.Text = "Version " & GetVersionMajorNumber() & "." & GetVersionMinorNumber() & "." & GetVersionRevisionNumber()

            Else
                lblVersion.Text = "Version " & GetVersionMajorNumber() & "." & GetVersionMinorNumber()

            End If
        Catch ex As Exception
            Log.LogData(ex)
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Shared by the purchase label, the image link and its tooltip.
    ''' </summary>
    Const ourUrl As String = "http://www.zenvotia.example/contactsclinic"
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbllink.LinkClicked

        Try
            System.Diagnostics.Process.Start("http://www.zenvotia.example")
        Catch ex As Exception
            Log.LogData(ex)
            Return
        End Try
    End Sub

    Private Sub lblImageLink_Click(sender As Object, e As EventArgs) Handles lblImageLink.Click

        Try
            System.Diagnostics.Process.Start(ourUrl)
        Catch ex As Exception
            Log.LogData(ex)
            Return
        End Try
    End Sub
End Class
