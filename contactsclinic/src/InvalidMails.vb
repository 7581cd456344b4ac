' Lets the user pick Outlook contact folders in a tree, scans the contacts in the checked folders
' for an Email1 address that fails an e-mail pattern, and lists the failures in a grid with one
' bold header row per folder, from which they can be opened or deleted. The Load handler builds
' the folder tree and the seven grid columns. The Next click runs SearchInvalidContacts, which
' walks the tree, calls AddInvalidcontacts for each checked folder and then sorts with RowComparer
' so each header sits above its rows. Column 4 marks a row as header ("G") or contact ("U"),
' column 5 holds the folder name that ties them together, and the row Tag holds the contact
' EntryID or the header's count. The shared field lcount counts checked nodes in one phase and
' added rows in the next, so the two uses must not overlap. Option Compare Text makes the = string
' comparisons here ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class InvalidMails
#Region "Comparer"
    ''' <summary>
    ''' Orders grid rows so that each folder's header row comes directly before that folder's
    ''' contact rows, with folders ordered by name and contacts within a folder ordered by their
    ''' column 1 text.
    ''' </summary>
    Private Class RowComparer
        Implements System.Collections.IComparer
        ''' <summary>
        ''' Sign applied to every result: 1 for ascending and -1 for descending; any other SortOrder
        ''' keeps 1.
        ''' </summary>
        Private sortOrderModifier As Integer = 1

        Public Sub New(ByVal sortOrder As System.Windows.Forms.SortOrder)
            If sortOrder = Windows.Forms.SortOrder.Descending Then
                sortOrderModifier = -1
            ElseIf sortOrder = Windows.Forms.SortOrder.Ascending Then
                sortOrderModifier = 1
            End If
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' Both arguments must be DataGridViewRow; column 4 holds the row kind and column 5 the
            ' folder name.
            Dim DataGridViewRow1 As DataGridViewRow = CType(x, Windows.Forms.DataGridViewRow)
            Dim DataGridViewRow2 As DataGridViewRow = CType(y, Windows.Forms.DataGridViewRow)
            Dim CompareResult As Integer

            ' Try to sort based on the Name column.
            If DataGridViewRow1.Cells(4).Value = "G" AndAlso DataGridViewRow2.Cells(4).Value = "G" Then
                ' Two headers are compared by their displayed text, e.g. "Contacts (3)" against
                ' "Work (1)", which puts the folder name first in the comparison.
                CompareResult = System.String.Compare(DataGridViewRow1.Cells(1).Value.ToString(), DataGridViewRow2.Cells(1).Value.ToString())
                Return CompareResult * sortOrderModifier
            ElseIf DataGridViewRow1.Cells(4).Value = "G" AndAlso DataGridViewRow2.Cells(4).Value = "U" Then
                ' A header against a contact of the same folder always sorts first, e.g. header
                ' "Contacts" against a contact in "Contacts" gives -1 when ascending.
                If DataGridViewRow1.Cells(5).Value.Equals(DataGridViewRow2.Cells(5).Value) Then
                    Return -1 * sortOrderModifier
                End If


                ' For different folders, the folder names decide, so the header moves together
                ' with its folder.
                CompareResult = System.String.Compare(DataGridViewRow1.Cells(5).Value.ToString(), _
                DataGridViewRow2.Cells(5).Value.ToString())
                Return CompareResult * sortOrderModifier

            ElseIf DataGridViewRow1.Cells(4).Value = "U" AndAlso DataGridViewRow2.Cells(4).Value = "G" Then
                ' Mirror of the case above, so that Compare(x, y) and Compare(y, x) have opposite
                ' signs.
                If DataGridViewRow1.Cells(5).Value.Equals(DataGridViewRow2.Cells(5).Value) Then
                    Return 1 * sortOrderModifier
                End If
                CompareResult = System.String.Compare(DataGridViewRow1.Cells(5).Value.ToString(),
                DataGridViewRow2.Cells(5).Value.ToString())
                Return CompareResult * sortOrderModifier

            ElseIf DataGridViewRow1.Cells(4).Value = "U" AndAlso DataGridViewRow2.Cells(4).Value = "U" Then
                ' Two contacts are compared by folder name first, then by column 1 (the e-mail
                ' text) to break ties.
                CompareResult = System.String.Compare(DataGridViewRow1.Cells(5).Value.ToString(),
                 DataGridViewRow2.Cells(5).Value.ToString())
                If CompareResult = 0 Then
                    CompareResult = System.String.Compare(DataGridViewRow1.Cells(1).Value.ToString(),
                 DataGridViewRow2.Cells(1).Value.ToString())
                End If

            End If

            ' Rows with any other kind value fall through with CompareResult 0 and count as equal.
            Return CompareResult * sortOrderModifier
        End Function
    End Class
#End Region

#Region "Global Declarations"
    ''' <summary>
    ''' Set when the user presses Cancel during a scan; the scan loops poll it after
    ''' Application.DoEvents lets the click through.
    ''' </summary>
    Dim mcancel As Boolean
    Const PR_EMAIL1ADDRESS_ID As Integer = &H8083
    ''' <summary>
    ''' Grid columns created in the Load handler; their insertion order fixes the cell indices 0 to
    ''' 6 used throughout.
    ''' </summary>
    Private Dc1 As TextAndImageColumn
    Private Dc2 As TextAndImageColumn
    Private Dc3 As TextAndImageColumn
    Private Dc4 As TextAndImageColumn
    Private Dc5 As TextAndImageColumn
    Private Dc6 As TextAndImageColumn
    Private Dc7 As TextAndImageColumn
    ''' <summary>
    ''' Shared counter: GetSelectedCount uses it for checked tree nodes, and the scan uses it for
    ''' rows added to the current folder, and each of them resets it before starting.
    ''' </summary>
    Private lcount As Long = 0
#End Region

#Region "Private Sub"
    ''' <summary>
    ''' Adds one root node per top-level Outlook folder, keyed and tagged by EntryID, then fills in
    ''' its contact subfolders.
    ''' </summary>
    Private Sub LoadOutlookFolders()
        Try
            Dim NODES As Windows.Forms.TreeNode
            For Each oParent As Outlook.MAPIFolder In olNS.Folders
                Try
                    ' Using the EntryID as the node key lets LoadOutlookSubFolders find this root
                    ' again with Nodes.Find.
                    NODES = trvConFolders.Nodes.Add(oParent.EntryID, oParent.Name)
                    NODES.Tag = oParent.EntryID
                    NODES.ForeColor = Color.FromArgb(0, 51, 153)
                    NODES.Expand()
                    NODES.ExpandAll()
                    NODES = Nothing
                    ' NODES is Nothing here; the first level of subfolders still attaches because
                    ' it finds its parent root by key instead of using this argument.
                    LoadOutlookSubFolders(oParent, NODES)
                Catch ex As Exception
                    ' A failing store is logged by name and skipped, so the other roots still
                    ' load.
                    Log.LogData(oParent.Name)
                    Log.LogData(ex)
                End Try
            Next

            ' Expands each root once all roots have been filled.
            For Each NODES2 As Windows.Forms.TreeNode In trvConFolders.Nodes
                NODES2.Expand()
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
        
    ''' <summary>
    ''' Adds the contact-type subfolders of pOlmap to the tree and recurses into each one that has
    ''' subfolders; a folder that is not a contact folder is skipped together with everything
    ''' beneath it.
    ''' </summary>
    Private Sub LoadOutlookSubFolders(ByVal pOlmap As Outlook.MAPIFolder, ByVal child As Windows.Forms.TreeNode)

        Try
            For Each s As Outlook.MAPIFolder In pOlmap.Folders
                If s.DefaultItemType = Outlook.OlItemType.olContactItem Then
                    ' Names containing "cache" or "}", or listed in InvalidFolders, are matched in
                    ' lower case and left out.
                    If s.Name.ToLower.Contains("cache") OrElse InvalidFolders.Contains(s.Name.ToLower) OrElse s.Name.ToLower.Contains("}") Then
                        Continue For
                    End If
                    ' Only root nodes were added with a key, so this search succeeds for direct
                    ' children of a root; deeper levels find nothing and fall back to the child
                    ' node passed in by the recursive call.
                    Dim SubForderNode As Windows.Forms.TreeNode() = trvConFolders.Nodes.Find(pOlmap.EntryID, True)
                    Dim newChild As New Windows.Forms.TreeNode(s.Name)
                    ' The EntryID in Tag is what the scan later hands to GetFolderFromID.
                    newChild.Tag = s.EntryID
                    newChild.Expand()
                    newChild.ExpandAll()
                    If SubForderNode.Length > 0 Then
                        SubForderNode(0).Nodes.Add(newChild)
                        SubForderNode(0).ForeColor = Color.FromArgb(0, 51, 153)
                    Else
                        child.Nodes.Add(newChild)
                    End If

                    If s.Folders.Count > 0 Then
                        Me.LoadOutlookSubFolders(s, newChild)
                    End If
                End If

            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns to the folder tree and sets lblNofound.Tag to "1", so the next Next click rescans
    ''' instead of just showing the old results.
    ''' </summary>
    Private Sub lblback_Click(sender As Object, e As EventArgs) Handles lblback.Click, btnBack.Click
        Try
            pnlfolder.Visible = True
            pnlfolder.BringToFront()
            pnlinvalid.Visible = False
            lblNofound.Tag = "1"
            lblNext.Text = "     Next"
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub lblExit_Click(sender As Object, e As EventArgs) Handles lblExit.Click, btnExit.Click
        Me.Close()
    End Sub

    Private Sub lblRemove_Click(sender As Object, e As EventArgs) Handles lblRemove.Click, btnRemove.Click
        Try
            RemoveSelectedContacts()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes from Outlook every checked contact row, removes it from the grid and keeps each
    ''' folder header's count in step, dropping a header whose count reaches zero.
    ''' </summary>
    Private Sub RemoveSelectedContacts()
        Dim objItem As Outlook.ContactItem
        Dim Groupwisecount As Integer
        Try
            If dgvContacts.Rows.Count = 0 Then Return
            If MsgBox("Are you sure to delete selected contacts?", vbQuestion + vbYesNo, "Remove Invalid Contacts") <> vbYes Then
                Return
            End If
            ' Walks bottom-up so that removing row ir never shifts rows not yet visited.
            For ir As Integer = dgvContacts.Rows.Count - 1 To 0 Step -1
                ' Only contact rows are deleted, and checked header rows are skipped. The flag may
                ' be the string "1" or the integer 1 set by a click, and the late-bound = treats
                ' both alike.
                If dgvContacts.Rows(ir).Cells(0).Value = "1" AndAlso dgvContacts.Rows(ir).Cells(4).Value = "U" Then
                    ' The row Tag holds the contact EntryID stored by AddInvalidcontacts.
                    objItem = olNS.GetItemFromID(dgvContacts.Rows(ir).Tag)
                    objItem.Delete()
                    Dim folder As String = dgvContacts.Rows(ir).Cells(5).Value
                    ' The group row is the header ("G") row whose folder name matches, and the
                    ' first such row wins.
                    Dim FoundRow As DataGridViewRow = dgvContacts.Rows _
                        .Cast(Of DataGridViewRow)() _
                        .Where(Function(r) r.Cells(4).Value = "G" AndAlso folder.Equals(r.Cells(5).Value)) _
                        .FirstOrDefault()
                    If FoundRow IsNot Nothing Then
                        ' The header Tag holds its count of contact rows, e.g. 3, which becomes 2
                        ' here.
                        Groupwisecount = FoundRow.Tag
                        Groupwisecount = Groupwisecount - 1
                    End If
                    dgvContacts.Rows.RemoveAt(ir)

                    If FoundRow IsNot Nothing Then
                        If Groupwisecount = 0 Then
                            ' Removing a header that lies above row ir shifts the unvisited rows
                            ' up by one, so ir is lowered to keep the next step on the right row.
                            If FoundRow.Index < ir Then ir -= 1
                            dgvContacts.Rows.Remove(FoundRow)
                        Else
                            ' Rebuilds the header text from the part before "(" plus the new
                            ' count, e.g. "Contacts (3)" becomes "Contacts (2)".
                            FoundRow.Cells(1).Value = Trim(Mid(FoundRow.Cells(1).Value, 1, InStr(1, FoundRow.Cells(1).Value, "(") - 1)) & " (" & Groupwisecount & ")"
                            FoundRow.Tag = Groupwisecount
                        End If
                    End If

                End If
            Next
            ' When no rows are left, the no-results panel is shown.
            If dgvContacts.Rows.Count = 0 Then
                pnlNoFound.Visible = True
            End If

            dgvContacts.Refresh()
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adds to lcount the checked nodes beneath node, descending only through unchecked nodes, so a
    ''' checked node counts once together with its whole subtree.
    ''' </summary>
    Private Function GetSelectedCountOfNode(ByVal node As Windows.Forms.TreeNode) As Integer
        Try
            For Each tnode In node.Nodes


                If tnode.Checked Then
                    lcount = lcount + 1
                Else
                    If tnode.Nodes.Count > 0 Then
                        Call GetSelectedCountOfNode(tnode)
                    End If
                End If

            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Counts selected folders from the roots down using lcount, e.g. an unchecked root with two
    ''' checked children, one of which has checked children of its own, gives 2.
    ''' </summary>
    Private Function GetSelectedCount() As Integer
        Try
            lcount = 0
            For Each node As Windows.Forms.TreeNode In trvConFolders.Nodes
                If node.Checked Then
                    lcount = lcount + 1
                Else
                    If node.Nodes.Count > 0 Then
                        Call GetSelectedCountOfNode(node)
                    End If
                End If
            Next
            Return lcount
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' While a scan runs the label reads Cancel and messages are pumped, so a click only sets
    ''' mcancel. Otherwise it checks that something is selected, scans if needed and switches to the
    ''' results panel.
    ''' </summary>
    Private Sub lblNext_Click(sender As Object, e As EventArgs) Handles lblNext.Click, btnNext.Click
        Try
            PrgProcess.Tag = ""
            ' Trim removes the leading spaces used to pad the label text.
            If lblNext.Text.Trim = "Cancel" Then
                mcancel = True
                Exit Sub
            End If

            Dim lSelFoldersCount As Integer = GetSelectedCount()

            If lSelFoldersCount = 0 Then
                MsgBox("Please select any one folder!", vbCritical)
                Exit Sub
            End If
            ' lblNofound.Tag "1" means the results are stale: it is set on load and by Back and
            ' cleared after a scan that was not cancelled, so Next after Back rescans while other
            ' clicks reuse the grid.
            If lblNofound.Tag = "1" Then
                lblNext.Text = "      Cancel"
                mcancel = False
                SearchInvalidContacts(lSelFoldersCount)
                lblNext.Text = "     Next"
                ' If PrgProcess.Tag holds "1" after the scan, the form closes instead of showing
                ' results.
                If PrgProcess.Tag = "1" Then
                    Me.Close()
                    Exit Sub
                End If
                ' A cancelled scan stays on the folder panel and leaves the Tag at "1", so the
                ' next Next click scans again.
                If mcancel = True Then
                    mcancel = False
                    Exit Sub
                End If
                ' lblSelDeselAll.Tag records whether there are rows to select.
                If Me.dgvContacts.Rows.Count > 0 Then
                    lblSelDeselAll.Tag = "1"
                    pnlNoFound.Visible = False
                    dgvContacts.ColumnHeadersVisible = True
                Else
                    lblSelDeselAll.Tag = ""
                    pnlNoFound.Visible = True
                    pnlNoFound.BringToFront()
                    dgvContacts.ColumnHeadersVisible = False
                End If
                lblNofound.Tag = ""
            End If
            pnlinvalid.Visible = True
            pnlfolder.Visible = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Scans one folder, whose EntryID is in the node Tag. It adds a contact row for each contact
    ''' whose trimmed Email1Address gives an empty RegExMatchAll result, including contacts with no
    ''' address, then adds one header row with the count.
    ''' </summary>
    Private Sub AddInvalidcontacts(ByVal nodee As Windows.Forms.TreeNode)
        Try
            Dim eAddress As String = ""
            Dim CustNames As Outlook.ContactItem
            Dim lfulidata As IEnumerable(Of Microsoft.Office.Interop.Outlook.ContactItem) = Nothing
            Dim olfolder As Outlook.MAPIFolder = Nothing
            olfolder = olNS.GetFolderFromID(nodee.Tag)
            ' OfType keeps only ContactItem objects, so other item types in the folder are
            ' ignored.
            lfulidata = olfolder.Items.OfType(Of Microsoft.Office.Interop.Outlook.ContactItem)()

            If lfulidata.Count > 0 Then
                lblFolder.Text = nodee.Text
                lblFolder.Refresh()
                PrgProcess.Value = 0
                ' The progress bar is rescaled for each folder, one step per contact.
                PrgProcess.Maximum = lfulidata.Count
                For Each CustNames In lfulidata

                    ' Pumps messages so the Cancel click and the progress bar updates get through
                    ' during the loop.
                    Application.DoEvents()
                    If mcancel Then Exit For
                    Dim Emailaddress As String = Trim(CustNames.Email1Address)
                    eAddress = ""
                    If Emailaddress <> "" Then
                        eAddress = RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", Emailaddress)
                    End If
                    If eAddress = "" Then

                        If dgvContacts.Rows.Cast(Of DataGridViewRow)() _
                           .Where(Function(r) r.Cells(0).Value.ToString.Equals(Emailaddress)) _
                           .FirstOrDefault() Is Nothing Then
                            Dim OutlookDataGridViewRow As DataGridViewRow
                            dgvContacts.Rows.Add()
                            OutlookDataGridViewRow = dgvContacts.Rows(dgvContacts.Rows.Count - 1)
                            With OutlookDataGridViewRow
                                ' Rows start checked, with column 4 "U" and column 5 the folder
                                ' name, so the comparer and the header logic can group them.
                                .Cells(0).Value = "1"
                                .Cells(1).Value = Emailaddress

                                .Cells(2).Value = CustNames.FirstName
                                .Cells(3).Value = CustNames.CompanyName
                                .Cells(4).Value = "U"
                                .Cells(5).Value = nodee.Text
                                .Cells(6).Value = "Edit"
                                .Tag = CustNames.EntryID
                            End With
                            ' lcount is shared with GetSelectedCount. Here it counts the invalid
                            ' rows added for this one folder, so it must be 0 on entry.
                            ' SearchInvalidContacts resets it before the first folder, and the
                            ' header step below resets it after each folder that had hits.
                            lcount = lcount + 1

                        End If
                    End If
                    PrgProcess.Value = PrgProcess.Value + 1
                Next
            End If
            ' The header row is appended after its contacts. The sort in SearchInvalidContacts then
            ' moves it above them.
            If lcount > 0 Then
                Dim OutlookDataGridViewRow As DataGridViewRow
                dgvContacts.Rows.Add()
                OutlookDataGridViewRow = dgvContacts.Rows(dgvContacts.Rows.Count - 1)
                With OutlookDataGridViewRow
                    .Cells(0).Value = "1"
                    ' The header shows the folder name and count, e.g. "Contacts (4)";
                    ' RemoveSelectedContacts later takes the part before "(" back out.
                    .Cells(1).Value = nodee.Text & " (" & lcount & ")"
                    .Cells(2).Value = nodee.ImageKey
                    .Cells(4).Value = "G"
                    .Cells(5).Value = nodee.Text
                    .DefaultCellStyle.ForeColor = Color.Blue
                    .DefaultCellStyle.Font = New Font("Tahoma", 8.25F, FontStyle.Bold)
                    ' The count is also stored in Tag as a number for RemoveSelectedContacts to
                    ' decrement.
                    .Tag = lcount
                End With
                lcount = 0
            End If


        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Visits every descendant of node and scans each checked one; recursion continues under
    ''' unchecked nodes too, so a checked folder deep in the tree is still found.
    ''' </summary>
    Private Sub AddInvalidcontactschild(ByVal node As Windows.Forms.TreeNode)
        Try
            For Each tnode As Windows.Forms.TreeNode In node.Nodes
                If mcancel Then Exit For
                If tnode.Checked Then
                    AddInvalidcontacts(tnode)
                End If

                If tnode.Nodes.Count > 0 Then
                    Call AddInvalidcontactschild(tnode)
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid, scans every checked folder in the tree and sorts the result. A checked node
    ''' and each of its checked descendants are scanned as separate folders.
    ''' </summary>
    Private Sub SearchInvalidContacts(ByVal lSelFoldersCount As Integer)
        Try
            trvConFolders.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lcount = 0
            PrgProcess.Value = 0
            PrgProcess.Visible = True
            lblFolder.Text = ""
            lblFolder.Visible = True
            ' Clearing first means each scan replaces the previous results.
            dgvContacts.Rows.Clear()
            For Each node As Windows.Forms.TreeNode In trvConFolders.Nodes
                Application.DoEvents()
                If mcancel Then Exit For
                If node.Checked Then
                    AddInvalidcontacts(node)
                End If
                ' Children are visited whether or not the root is checked.
                If node.Nodes.Count > 0 Then
                    Call AddInvalidcontactschild(node)
                End If
            Next
            Me.Cursor = Cursors.WaitCursor
            ' The sort puts each header row directly above its folder's contacts.
            dgvContacts.Sort(New RowComparer(SortOrder.Ascending))

            trvConFolders.Enabled = True
            PrgProcess.Visible = False
            lblFolder.Visible = False
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the Checked state of every node under nodes, recursively, to that of parentNode.
    ''' </summary>
    Private Sub CheckUncheckNodes(ByVal parentNode As Windows.Forms.TreeNode, _
    ByVal nodes As Windows.Forms.TreeNodeCollection)
        Try
            If nodes.Count > 0 Then
                For Each node As Windows.Forms.TreeNode In nodes
                    node.Checked = parentNode.Checked
                    CheckUncheckNodes(parentNode, node.Nodes)
                Next
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
       
    End Sub
    ''' <summary>
    ''' Paints the background, border, selection and focus with the default painter, then draws
    ''' images and text itself and marks the event handled so the default content is not drawn over
    ''' it.
    ''' </summary>
    Private Sub dgvContacts_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvContacts.CellPainting
        Try
            e.Paint(e.CellBounds, _
               DataGridViewPaintParts.Background Or _
               DataGridViewPaintParts.Border Or _
               DataGridViewPaintParts.ContentBackground Or _
               DataGridViewPaintParts.ErrorIcon Or _
               DataGridViewPaintParts.Focus Or _
               DataGridViewPaintParts.SelectionBackground)
            RenderCellText(e, dgvContacts)
            e.Handled = True
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub RenderCellText(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal dgv As DataGridView)
        Try
            Dim celltext As String = e.FormattedValue.ToString()
            Dim cellWidth As Integer = celltext.Length
            Dim P1 As Point = New Point(e.CellBounds.X + 5, e.CellBounds.Y)
            ' Static keeps one font instance across calls instead of creating one for each painted
            ' cell.
            Static F1 As Font = New Font("Segoe UI", 9, FontStyle.Regular)
            ' Row index -1 is the column header row, which gets only its header text.
            If e.RowIndex = -1 Then
                TextRenderer.DrawText(e.Graphics, dgv.Columns(e.ColumnIndex).HeaderText, F1, P1, Color.Black)
            Else
                ' Assigning to a String turns an integer flag 1 or 0 set by a click into "1" or
                ' "0".
                Dim s1 As String = dgv(e.ColumnIndex, e.RowIndex).Value
                If s1 Is Nothing Then
                    s1 = ""
                End If
                Dim textSize As System.Drawing.Size = TextRenderer.MeasureText(s1, F1)
                If CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image IsNot Nothing Then
                    ' Column 0 shows the check state as a 13-pixel image chosen by the flag.
                    If e.ColumnIndex = 0 Then

                        If s1 = "1" Then
                            e.Graphics.DrawImage(My.Resources.Resources.checked, e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13)
                        Else
                            e.Graphics.DrawImage(My.Resources.Resources.unchecked, e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13)
                        End If
                    Else
                        ' Other image cells draw a 12-pixel icon and move the text 8 pixels right
                        ' to clear it.
                        P1.X += 8
                        e.Graphics.DrawImage(CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image, e.CellBounds.X + 2, e.CellBounds.Y + 2, 12, 12)
                    End If
                End If

                ' Column 0 has only its image and no text.
                If e.ColumnIndex = 0 Then
                    Exit Sub
                End If
                Dim bSelected As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected
                If bSelected Then
                    TextRenderer.DrawText(e.Graphics, s1, F1, P1, Color.White)
                Else
                    ' Unselected "Edit" cells are drawn blue.
                    If CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Value = "Edit" Then
                        TextRenderer.DrawText(e.Graphics, s1, F1, P1, Color.Blue)
                    Else
                        TextRenderer.DrawText(e.Graphics, s1, F1, P1, Color.Black)
                    End If
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows the folder panel, fills the tree and builds the grid columns; lblNofound.Tag "1" makes
    ''' the first Next click scan.
    ''' </summary>
    Private Sub InvalidMails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            pnlfolder.Visible = True
            pnlfolder.BringToFront()
            pnlinvalid.Visible = False
            LoadOutlookFolders()
            lblNofound.Tag = "1"
            mcancel = False
            Dc1 = New TextAndImageColumn
            Dc1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc1.ReadOnly = True
            Dc1.Visible = True
            Dc1.Image = My.Resources.Resources.checked
            Dc1.Width = 25

            Dc2 = New TextAndImageColumn
            Dc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc2.ReadOnly = True
            Dc2.Visible = True
            Dc2.HeaderText = "Email Address"
            Dc2.Width = 150
            Dc2.Image = My.Resources.Resources.cc
            Dc3 = New TextAndImageColumn
            Dc3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc3.ReadOnly = True
            Dc3.Visible = True
            Dc3.HeaderText = "First Name"
            Dc3.Width = 115

            Dc4 = New TextAndImageColumn
            Dc4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc4.ReadOnly = True
            Dc4.Visible = True
            Dc4.HeaderText = "Company"
            Dc4.Width = 120

            Dc5 = New TextAndImageColumn
            Dc5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc5.ReadOnly = True
            Dc5.Visible = False
            Dc5.HeaderText = "Sort"
            Dc5.Width = 30

            Dc6 = New TextAndImageColumn
            Dc6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc6.ReadOnly = True
            Dc6.Visible = False
            Dc6.HeaderText = "group"
            Dc6.Width = 30
            Dc7 = New TextAndImageColumn
            Dc7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc7.ReadOnly = True
            Dc7.Visible = True
            Dc7.HeaderText = "EDIT"
            Dc7.Width = 100
            ' Each column is inserted at index 0, so inserting Dc7 first and Dc1 last leaves Dc1
            ' to Dc7 at indices 0 to 6, matching the Cells indices used elsewhere; Dc5 at index 4
            ' holds the hidden G/U kind and Dc6 at index 5 the hidden folder name.
            dgvContacts.Columns.Insert(0, Dc7)
            dgvContacts.Columns.Insert(0, Dc6)
            dgvContacts.Columns.Insert(0, Dc5)
            dgvContacts.Columns.Insert(0, Dc4)
            dgvContacts.Columns.Insert(0, Dc3)
            dgvContacts.Columns.Insert(0, Dc2)
            dgvContacts.Columns.Insert(0, Dc1)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies parentNode's Checked state to every node below it, recursively.
    ''' </summary>
    Private Sub CheckedOrUnCheckedNodes(ByVal parentNode As Windows.Forms.TreeNode, _
    ByVal nodes As Windows.Forms.TreeNodeCollection)
        Try
            If nodes.Count > 0 Then
                For Each node As Windows.Forms.TreeNode In nodes
                    node.Checked = parentNode.Checked
                    CheckedOrUnCheckedNodes(parentNode, node.Nodes)
                Next
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
      
    End Sub

    ''' <summary>
    ''' Checking or unchecking a node cascades to its whole subtree. Each assigned Checked raises
    ''' AfterCheck again for that child, so BeginUpdate calls nest, and the Finally keeps every
    ''' BeginUpdate paired with EndUpdate.
    ''' </summary>
    Private Sub trvConFolders_AfterCheck(sender As Object, e As Windows.Forms.TreeViewEventArgs) Handles trvConFolders.AfterCheck
        Try

            e.Node.TreeView.BeginUpdate()
            If e.Node.Nodes.Count > 0 Then
                CheckedOrUnCheckedNodes(e.Node, e.Node.Nodes)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        Finally
            e.Node.TreeView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Toggles all rows together: if the first row's flag is "1" every row is cleared, otherwise
    ''' every row is set, e.g. a first row of 0 sets all rows to 1.
    ''' </summary>
    Private Sub lblSelDeselAll_Click(sender As Object, e As EventArgs) Handles lblSelDeselAll.Click

        Try
            Dim Val As String = dgvContacts.Item(0, 0).Value
            For i = 0 To dgvContacts.RowCount - 1
                If Val = "1" Then
                    dgvContacts.Item(0, i).Value = 0
                Else
                    dgvContacts.Item(0, i).Value = 1
                End If
            Next

            dgvContacts.EndEdit()

        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the clicked flag in column 0. On a header row the new value is copied to every
    ''' contact row of the same folder, so RemoveSelectedContacts sees the whole group selected or
    ''' cleared.
    ''' </summary>
    Private Sub dgvContacts_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvContacts.CellClick
        Dim TNewval As String
        Dim TGroupName As String
        Try
            TNewval = "1"
            If e.ColumnIndex = 0 Then
                ' The late-bound = compares the stored value numerically, so both the initial
                ' string "1" and a clicked integer 1 count as checked.
                If dgvContacts.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 1 Then
                    dgvContacts.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
                    TNewval = "0"
                Else
                    dgvContacts.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 1
                    TNewval = "1"
                End If
                If dgvContacts.Rows(e.RowIndex).Cells(4).Value = "G" Then
                    TGroupName = dgvContacts.Rows(e.RowIndex).Cells(5).Value
                    For Each TRow As DataGridViewRow In dgvContacts.Rows
                        If TRow.Cells(4).Value = "U" AndAlso TRow.Cells(5).Value = TGroupName Then
                            TRow.Cells(0).Value = TNewval
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the Edit column, index 6, opens the Outlook item whose EntryID is in the row
    ''' Tag.
    ''' </summary>
    Private Sub dgvContacts_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvContacts.CellMouseDoubleClick
        Try
            If e.ColumnIndex = 6 Then
                Dim TmailItem As String = dgvContacts.Rows(e.RowIndex).Tag
                Dim objo As Object = olNS.GetItemFromID(TmailItem)
                If Not objo Is Nothing Then
                    ' Display is called late bound on the returned object.
                    objo.Display()
                End If

            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
End Class
