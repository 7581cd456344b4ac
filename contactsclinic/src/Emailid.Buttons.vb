' Handles the user's actions on a settings form. Closing by the user hides the form instead of
' disposing it. Label clicks pass to the form's add, delete and default-list routines. Choosing
' the cache tab writes the contacts text into an HTML view, once per form instance, guarded by
' mbolLoad. A grid switches toolbar buttons on and off, and the frmupdaterset field holds the
' single updater dialog until its FormClosed handler clears it.
Option Compare Text

Partial Public Class Emailid
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Form-Closing"

    ''' <summary>
    ''' Only closes started by the user are cancelled, so the instance and its control state survive
    ''' for reuse; closes for any other reason go ahead.
    ''' </summary>
    Private Sub Emailid_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Me.Hide()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

#End Region

    Private Sub lblAddSwipe_Click(sender As System.Object, e As System.EventArgs) Handles lblAddSwipe.Click
        AddSwipeFilter()
    End Sub

    Private Sub lblDeleteSwipe_Click(sender As System.Object, e As System.EventArgs) Handles lblDeleteSwipe.Click
        DeleteFilter()
    End Sub

    Private Sub lblAddUndeliverable_Click(sender As System.Object, e As System.EventArgs) Handles lblAddUndeliverable.Click
        AddUndeliver()
    End Sub

    Private Sub lbldeleteUndeliverable_Click(sender As System.Object, e As System.EventArgs) Handles lbldeleteUndeliverable.Click
        DeleteUndeliver()
    End Sub

    Private Sub lblUseDefault_Click(sender As System.Object, e As System.EventArgs) Handles lblUseDefault.Click
        ' The Tag is set before the prompt, so it stays 1 even if the user answers No.
        lblUseDefault.Tag = 1
        If MsgBox("Are you sure to use defaults mailbox full words?", vbQuestion + vbYesNo) = vbYes Then
            ' Argument 1 is passed only when the undeliverable tab is selected; any other tab gets
            ' 2, the same value lblDefaultWords always uses.
            If TabWords.SelectedTab Is TabUndeliverableMails Then
                ModifyUndeliverMailList(1)
            Else
                ModifyUndeliverMailList(2)
            End If
        End If
    End Sub

    Private Sub pnlbottomCache_Paint(sender As Object, e As PaintEventArgs) Handles pnlbottomCache.Paint
        Using borderPen As New Pen(Color.LightGray, 1)
            ' The size is reduced by one because a 1-pixel pen draws the right and bottom edges
            ' one pixel past the given width and height, where the panel would clip them.
            e.Graphics.DrawRectangle(borderPen, New Rectangle(0, 0, pnlbottomCache.Width - 1, pnlbottomCache.Height - 1))
        End Using
    End Sub

    Private Sub lblDeleteWords_Click(sender As System.Object, e As System.EventArgs) Handles lblDeleteWords.Click
        DeleteMailBox()
    End Sub

    Private Sub lblDefaultWords_Click(sender As System.Object, e As System.EventArgs) Handles lblDefaultWords.Click
        Try
            lblDefaultWords.Tag = 1
            If MsgBox("Are you sure to use defaults mailbox full words?", vbQuestion + vbYesNo) = vbYes Then
                ModifyUndeliverMailList(2)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub Tabopt_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tabopt.SelectedIndexChanged
        If Tabopt.SelectedTab Is TabContactsCache Then
            Try
                ' HtmlEncode escapes characters such as < and &, so contact text shows literally
                ' inside the Pre block and is not parsed as markup.
                If mbolLoad = False Then
                    _htmlDocument.body.innerHTML = "<Pre><Font face=verdana size=1>" & System.Net.WebUtility.HtmlEncode(GSTRCONTS) & "</Font></Pre>"
                    mbolLoad = True
                End If
            Catch ex As Exception
                Log.LogData(ex)
            End Try
        End If
    End Sub

    Private Sub lblRefresh_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRefresh.LinkClicked
        Try
            lblRefresh.Enabled = False
            lblOk.Enabled = False
            lblcancel.Enabled = False
            lblTotContacts.Visible = False
            lblTotVal.Visible = False
            ' BeginInvoke only queues LoadCache on this form's message loop, so it runs after this
            ' handler returns: after SaveEmailsToFile and after Finally has re-enabled the
            ' controls.
            Me.BeginInvoke(New MethodInvoker(AddressOf LoadCache))
            SaveEmailsToFile()
        Catch ex As System.Exception
            Log.LogData(ex)
        Finally
            lblRefresh.Enabled = True
            lblOk.Enabled = True
            lblcancel.Enabled = True
            lblTotContacts.Visible = True
            lblTotVal.Visible = True
        End Try
    End Sub

    Private Sub updatersetformclosed(sender As Object, e As FormClosedEventArgs)
        Try
            ' With the field cleared, the next click on lblChange creates a new dialog.
            frmupdaterset = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lblChange_Click(sender As Object, e As EventArgs) Handles lblChange.Click, btnchange.Click
        Try
            If frmupdaterset Is Nothing Then
                frmupdaterset = New UpdaterSet
                AddHandler frmupdaterset.FormClosed, AddressOf updatersetformclosed
                ' ShowDialog blocks until the dialog closes, and its FormClosed handler may
                ' already have set the field to Nothing, hence the check before BringToFront.
                frmupdaterset.ShowDialog()
                If frmupdaterset IsNot Nothing Then frmupdaterset.BringToFront()
            Else
                frmupdaterset.ShowDialog()
                frmupdaterset.BringToFront()
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub

    Private Sub dgvTools_CellPainting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvTools.CellPainting
        ' Every part except the content foreground is painted here; RenderToolsCellText draws the
        ' text, and Handled stops the default painting from drawing over it.
        e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
        RenderToolsCellText(e, dgvTools)
        e.Handled = True
    End Sub

    Private Sub dgvTools_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTools.CellMouseClick
        Try
            ' Tag "US" marks an unticked row and "S" a ticked one. Each click flips the tag and
            ' the image, and shows or hides the toolbar button with the same index as the row.
            ' Under Option Compare Text, "us" would also match.
            If CType(dgvTools(0, e.RowIndex), TextAndImageCell).Tag = "US" Then
                CType(dgvTools(0, e.RowIndex), TextAndImageCell).Tag = "S"
                CType(dgvTools(0, e.RowIndex), TextAndImageCell).Image = My.Resources.tick
                ThisAddIn.Instance.VisibleToolbarButtons(e.RowIndex, True)
            Else
                CType(dgvTools(0, e.RowIndex), TextAndImageCell).Tag = "US"
                CType(dgvTools(0, e.RowIndex), TextAndImageCell).Image = My.Resources.untick
                ThisAddIn.Instance.VisibleToolbarButtons(e.RowIndex, False)
            End If

            ' The forced repaint makes the new tick image appear at once.
            dgvTools.Refresh()
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub chksmartmix_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chksmartmix.CheckedChanged
        Try
            ' Each change is written as "1" or "0" and stored at once.
            If chksmartmix.Checked = True Then
                ConfigOpt.SetOption("SmartMix", "1")
                ConfigOpt.Store()
            Else
                ConfigOpt.SetOption("SmartMix", "0")
                ConfigOpt.Store()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the total changes nothing.
    ''' </summary>
    Private Sub lblTotVal_Click(sender As Object, e As EventArgs) Handles lblTotVal.Click

    End Sub

End Class
