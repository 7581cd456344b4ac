' Builds and drives the contact-selection grid of the Contacts form, along with several wizard
' navigation handlers. FillcolumnHeaders lays out dgvContacts in one of two ways: a fixed set of
' name, company, city and country columns when SelectiveFrame is set, or one column per field
' listed in dgvRight. With fill False it then calls FillScannedListView, which scans the checked
' folders of trvFolders, recursing through FillScannedListViewOfNode, and passes each Outlook
' contact to AddContactsRow. The scan keeps cc, precontacts and the progress bar in shared state
' across the recursion, and grid changes set MbolTouch. lblAdd_Click and lblRemove_Click move
' field names between dgvLeft and dgvRight, and CheckRefresh reports whether the grid columns
' still match dgvRight. Option Compare Text makes the = and <> string tests here ignore case.
Option Compare Text
Imports System.Drawing.Imaging
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft
Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts the chosen picture into the webFooter editor at its current selection through the
    ''' document's insertImage command, passing the selected file path as the image source. Nothing
    ''' happens while toolbuttonsdisable is set, and cancelling the dialog leaves the document
    ''' unchanged.
    ''' </summary>
    Private Sub lblInsertPicture2_Click(sender As Object, e As EventArgs) Handles lblInsertPicture2.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            Dim ofile As New OpenFileDialog
            ofile.Filter = "Image files (*.jpg, *.jpeg, *.jpe, *.jfif, *.png) | *.jpg; *.jpeg; *.jpe; *.jfif; *.png"
            ofile.Title = "Please select an image file"
            If ofile.ShowDialog() = DialogResult.OK Then
                webFooter.Document.ExecCommand("insertImage", False, ofile.FileName)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each new recipient selection reloads the mail body through LoadMailBody. Index -1, where
    ''' nothing is selected, is skipped.
    ''' </summary>
    Private Sub cboTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTo.SelectedIndexChanged
        Try
            If cboTo.SelectedIndex = -1 Then Exit Sub
            LoadMailBody()

        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the recipient selection back one place and stops at the first item. Setting
    ''' SelectedIndex raises cboTo_SelectedIndexChanged, which reloads the body for the new
    ''' recipient.
    ''' </summary>
    Private Sub lblRecPrevious_Click(sender As Object, e As EventArgs) Handles lblRecPrevious.Click
        Try
            If cboTo.Items.Count > 0 Then
                If cboTo.SelectedIndex > 0 Then cboTo.SelectedIndex = cboTo.SelectedIndex - 1
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves forward one recipient and stops at the last one. For example, with 3 items and index 2
    ''' selected, nothing changes.
    ''' </summary>
    Private Sub lblRecNext_Click(sender As Object, e As EventArgs) Handles lblRecNext.Click
        Try
            If cboTo.Items.Count > 0 Then
                If cboTo.SelectedIndex < cboTo.Items.Count - 1 Then cboTo.SelectedIndex = cboTo.SelectedIndex + 1
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    Private Sub lblBack_Click(sender As Object, e As EventArgs) Handles lblBack.Click, btnback.Click
        Try
            PrgConProcess.Visible = False
            EnableFrame(1)
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The Cancel flag makes a second click return at once, so Close runs only once per
    ''' cancellation.
    ''' </summary>
    Private Sub lblCancel2_Click(sender As Object, e As EventArgs) Handles lblCancel2.Click, btncancel2.Click
        Try
            If Cancel Then Exit Sub
            Cancel = True
            Me.Close()
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns to frame 1 only after lblCancel2 reads "Finish". Under Option Compare Text this
    ''' match ignores case.
    ''' </summary>
    Private Sub lblBack3_Click(sender As Object, e As EventArgs) Handles lblBack3.Click, btnBack3.Click
        Try
            If lblCancel2.Text = "Finish" Then
                EnableFrame(1)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds dgvContacts from scratch in this order: the image column, the tick column at index
    ''' 1, Email1Address at index 2, then either the four fixed columns or one column per dgvRight
    ''' field, then Folder, LastUpdated and the hidden sort column. As a result, index 3 holds
    ''' FullName only in the fixed layout, and lblUpdate2_Click and lblUpdate3_Click test for that.
    ''' With fill False the checked folders are scanned into the new grid straight away.
    ''' </summary>
    Private Sub FillcolumnHeaders(pPrgBar As ProgressBar, Optional fill As Boolean = False)
        Try
            dgvContacts.Rows.Clear()
            dgvContacts.Columns.Clear()
            ' New rows: the recipients are rebuilt from them on the next Next.
            MbolTouch = True
            Dim colImg As New DataGridViewImageColumn()
            Dim colCheck As New DataGridViewCheckBoxColumn()
            Dim colEmail1Address As New DataGridViewTextBoxColumn()
            Dim col As New DataGridViewTextBoxColumn()
            Dim col1 As New DataGridViewTextBoxColumn()
            Dim col2 As New DataGridViewTextBoxColumn()
            Dim col3 As New DataGridViewTextBoxColumn()
            Dim col4 As New DataGridViewTextBoxColumn()
            Dim col5 As New DataGridViewTextBoxColumn()
            Dim col6 As New DataGridViewTextBoxColumn()

            colImg.HeaderText = ""
            colImg.Image = My.Resources.cc
            colImg.Name = "Column1"
            colImg.ReadOnly = True
            colImg.Width = 25
            dgvContacts.Columns.Add(colImg)


            ' Cells are written as 0 and 1, while TrueValue and FalseValue describe the ticked and
            ' unticked states as "1" and "0". The column is read-only, so ticks change only
            ' through dgvContacts_CellClick.
            colCheck.FalseValue = "0"
            colCheck.FlatStyle = FlatStyle.System
            colCheck.HeaderText = ""
            colCheck.Name = "EmailCheckBox"
            colCheck.ReadOnly = True
            colCheck.TrueValue = "1"
            colCheck.Width = 25
            dgvContacts.Columns.Add(colCheck)

            ' Email1Address is added in both layouts and, unlike the other data columns, is left
            ' editable.
            colEmail1Address.HeaderText = "Email1Address"
            colEmail1Address.Name = "Email1Address"
            colEmail1Address.Width = 200
            dgvContacts.Columns.Add(colEmail1Address)

            If SelectiveFrame Then
                col.HeaderText = "FullName"
                col.Name = "FullName"
                col.ReadOnly = True
                col.Width = 150
                dgvContacts.Columns.Add(col)
                col1.HeaderText = "CompanyName"
                col1.Name = "CompanyName"
                col1.ReadOnly = True
                col1.Width = 150
                dgvContacts.Columns.Add(col1)
                col2.HeaderText = "CityName"
                col2.Name = "CityName"
                col2.ReadOnly = True
                col2.Width = 150
                dgvContacts.Columns.Add(col2)
                col3.HeaderText = "CountryName"
                col3.Name = "CountryName"
                col3.ReadOnly = True
                col3.Width = 150
                dgvContacts.Columns.Add(col3)
                ' Records which folder selection the fixed-layout grid of all contacts was built
                ' for. lblUpdate2_Click compares it to skip a rebuild. A grid that the caller fills
                ' with fewer contacts (fill True) records none, so lblUpdate2_Click reloads it.
                dgvContacts.Tag = IIf(fill, "", lblSelFolder2.Text)
            Else
                ' Custom layout: each dgvRight row supplies one field name, used as both the
                ' header and the column name. AddContactsRow fills only the names it recognises,
                ' so any other name gives an empty column.
                Dim d As DataGridViewTextBoxColumn
                Dim Int As Integer
                For Int = 0 To dgvRight.Rows.Count - 1
                    d = New DataGridViewTextBoxColumn()
                    d.HeaderText = CStr(dgvRight.Item(0, Int).Value)
                    d.Name = CStr(dgvRight.Item(0, Int).Value)
                    d.ReadOnly = True
                    d.Width = 150
                    dgvContacts.Columns.Add(d)
                Next
            End If

            col4.HeaderText = "Folder"
            col4.Name = "Folder"
            col4.ReadOnly = True
            col4.Width = 150
            dgvContacts.Columns.Add(col4)

            col5.HeaderText = "Last Updated"
            col5.Name = "LastUpdated"
            col5.ReadOnly = True
            col5.Width = 150
            dgvContacts.Columns.Add(col5)

            ' This column is hidden but still counts among the six non-field columns that
            ' CheckRefresh subtracts.
            col6.HeaderText = "sort"
            col6.Name = "sort"
            col6.Visible = False
            dgvContacts.Columns.Add(col6)

            ' A new header check box is placed over the header cell of column 1 (row -1), moved 4
            ' px right and 3 px down so it sits inside that cell. Freezing the tick column stops
            ' that header cell from scrolling away from the control laid over it.
            ckBox = New CheckBox
            Dim Rect As Rectangle = dgvContacts.GetCellDisplayRectangle(1, -1, True)
            ckBox.Size = New Size(16, 16)
            Rect.X = Rect.X + 4
            Rect.Y = Rect.Y + 3
            ckBox.BackColor = Color.White
            ckBox.Location = Rect.Location
            AddHandler ckBox.CheckedChanged, AddressOf ckBoxcheckedchanged
            dgvContacts.Columns("EmailCheckBox").Frozen = True
            dgvContacts.Controls.Add(ckBox)
            If Not fill Then FillScannedListView(pPrgBar)

        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Copies one Outlook contact into an existing grid row. A cell is written only when its column
    ''' exists, so the same call serves both the fixed and the custom layout. The tick starts at 0,
    ''' and its Tag keeps the contact's EntryID, the same key under which the contact is stored in
    ''' precontacts. A failing property read is logged and leaves the remaining cells of the row
    ''' blank.
    ''' </summary>
    Private Sub AddContactsRow(row As DataGridViewRow, dr As Outlook.ContactItem)

        Try


            If dgvContacts.Columns.Contains("EmailCheckBox") Then row.Cells("EmailCheckBox").Value = 0 : row.Cells("EmailCheckBox").Tag = dr.EntryID

            If dgvContacts.Columns.Contains("Email1Address") Then row.Cells("Email1Address").Value = dr.Email1Address

            If dgvContacts.Columns.Contains("FirstName") Then row.Cells("FirstName").Value = dr.FirstName

            If dgvContacts.Columns.Contains("MiddleName") Then row.Cells("MiddleName").Value = dr.MiddleName

            If dgvContacts.Columns.Contains("LastName") Then row.Cells("LastName").Value = dr.LastName

            If dgvContacts.Columns.Contains("Email2Address") Then row.Cells("Email2Address").Value = dr.Email2Address

            If dgvContacts.Columns.Contains("Email3Address") Then row.Cells("Email3Address").Value = dr.Email3Address

            If dgvContacts.Columns.Contains("HomeAddressStreet") Then row.Cells("HomeAddressStreet").Value = dr.HomeAddressStreet

            If dgvContacts.Columns.Contains("HomeAddressCity") Then row.Cells("HomeAddressCity").Value = dr.HomeAddressCity

            If dgvContacts.Columns.Contains("HomeAddressState") Then row.Cells("HomeAddressState").Value = dr.HomeAddressState

            If dgvContacts.Columns.Contains("HomeAddressPostalCode") Then row.Cells("HomeAddressPostalCode").Value = dr.HomeAddressPostalCode

            If dgvContacts.Columns.Contains("HomeAddressCountry") Then row.Cells("HomeAddressCountry").Value = dr.HomeAddressCountry

            If dgvContacts.Columns.Contains("HomeFaxNumber") Then row.Cells("HomeFaxNumber").Value = dr.HomeFaxNumber

            If dgvContacts.Columns.Contains("HomeTelephoneNumber") Then row.Cells("HomeTelephoneNumber").Value = dr.HomeTelephoneNumber

            If dgvContacts.Columns.Contains("MobileTelephoneNumber") Then row.Cells("MobileTelephoneNumber").Value = dr.MobileTelephoneNumber

            If dgvContacts.Columns.Contains("BusinessAddressStreet") Then row.Cells("BusinessAddressStreet").Value = dr.BusinessAddressStreet

            If dgvContacts.Columns.Contains("BusinessAddressCity") Then row.Cells("BusinessAddressCity").Value = dr.BusinessAddressCity

            If dgvContacts.Columns.Contains("BusinessAddressState") Then row.Cells("BusinessAddressState").Value = dr.BusinessAddressState

            If dgvContacts.Columns.Contains("BusinessAddressPostalCode") Then row.Cells("BusinessAddressPostalCode").Value = dr.BusinessAddressPostalCode

            If dgvContacts.Columns.Contains("BusinessAddressCountry") Then row.Cells("BusinessAddressCountry").Value = dr.BusinessAddressCountry

            If dgvContacts.Columns.Contains("BusinessFaxNumber") Then row.Cells("BusinessFaxNumber").Value = dr.BusinessFaxNumber

            If dgvContacts.Columns.Contains("BusinessTelephoneNumber") Then row.Cells("BusinessTelephoneNumber").Value = dr.BusinessTelephoneNumber

            If dgvContacts.Columns.Contains("FullName") Then row.Cells("FullName").Value = dr.FullName

            If dgvContacts.Columns.Contains("CompanyName") Then row.Cells("CompanyName").Value = dr.CompanyName

            ' In the fixed layout, CityName and CountryName show the business address, not the
            ' home address.
            If dgvContacts.Columns.Contains("CityName") Then row.Cells("CityName").Value = dr.BusinessAddressCity

            If dgvContacts.Columns.Contains("CountryName") Then row.Cells("CountryName").Value = dr.BusinessAddressCountry

            ' The Folder column shows only the last segment of the parent folder's path. For
            ' example, a FolderPath ending in \Contacts\Friends gives Friends.
            Dim oldfolder As Outlook.MAPIFolder = CType(dr.Parent, Outlook.MAPIFolder)
            Dim folderName As String = (New DirectoryInfo(oldfolder.FolderPath)).Name
            If dgvContacts.Columns.Contains("Folder") Then row.Cells("Folder").Value = folderName

            If dgvContacts.Columns.Contains("LastUpdated") Then row.Cells("LastUpdated").Value = dr.LastModificationTime
            ' "1" marks a contact that was never updated (the test of the "never been updated"
            ' choice), which SelDeselUpdate ticks.
            If dgvContacts.Columns.Contains("sort") Then row.Cells("sort").Value = IIf(dr.CreationTime = dr.LastModificationTime, "1", "0")
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Depth-first walk over the children of nodee, using the same per-folder steps as
    ''' FillScannedListView. Children are visited whether or not their parent is checked. Because
    ''' cc, precontacts and the progress bar are shared, totals build up across the whole tree.
    ''' </summary>
    Private Sub FillScannedListViewOfNode(pPrgBar As ProgressBar, nodee As TreeNode)
        Try
            Dim contactcoll As IEnumerable(Of Outlook.ContactItem) = Nothing, folder As Outlook.MAPIFolder = Nothing
            For Each node As TreeNode In nodee.Nodes
                If (node.Checked) AndAlso (node.ImageKey <> "") Then
                    folder = olNs.GetFolderFromID(node.ImageKey)
                    ' OfType keeps only ContactItem entries, so other item types in the folder are
                    ' skipped. Count walks the items once, and the loop walks them again.
                    contactcoll = folder.Items.OfType(Of Outlook.ContactItem)()
                    ' Each folder adds its contact count plus one to Maximum, while Value rises by
                    ' one per contact, so Value stays below Maximum. For example, folders of 3 and
                    ' 5 contacts on top of the starting Maximum of 1 give Maximum 11 and a final
                    ' Value of 8.
                    pPrgBar.Maximum += contactcoll.Count + 1
                    For Each contact As Outlook.ContactItem In contactcoll
                        ' The row is added and counted before the Nothing check, so a skipped item
                        ' still leaves an empty row and still raises cc and the bar.
                        dgvContacts.Rows.Add()
                        cc += 1
                        pPrgBar.Value += 1
                        Dim row = dgvContacts.Rows(dgvContacts.RowCount - 1)
                        Try
                            If contact Is Nothing Then
                                Continue For
                            End If
                        Catch ex As Exception
                            Log.LogData(ex)
                            Continue For
                        End Try
                        AddContactsRow(row, contact)
                        precontacts.Add(contact.EntryID, contact)
                    Next
                End If
                If node.Nodes.Count > 0 Then FillScannedListViewOfNode(pPrgBar, node)
            Next
        Catch ex As Exception
            ' Any failure inside the loop ends the walk of this node's remaining children. The
            ' calling level goes on with its own siblings because the error is caught here and not
            ' passed up.
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Resets cc, precontacts and the progress bar, scans the checked top-level folders, and then
    ''' shows the total. On a failure the error is logged, the rows added so far stay in the grid,
    ''' and lblTotal is not updated.
    ''' </summary>
    Private Sub FillScannedListView(pPrgBar As ProgressBar)
        Try
            Dim contactcoll As IEnumerable(Of Outlook.ContactItem) = Nothing, folder As Outlook.MAPIFolder = Nothing
            cc = 0
            precontacts.Clear()
            pPrgBar.Maximum = 1
            pPrgBar.Value = 0
            ' Only top-level nodes are handled here. Nested folders go through
            ' FillScannedListViewOfNode so that cc, the progress bar and precontacts carry over.
            For Int As Integer = 0 To trvFolders.Nodes.Count - 1
                ' A node's ImageKey holds its folder EntryID. Nodes with an empty key are not
                ' loaded, but their children are still visited below.
                If (trvFolders.Nodes(Int).Checked) AndAlso (trvFolders.Nodes(Int).ImageKey <> "") Then
                    folder = olNs.GetFolderFromID(trvFolders.Nodes(Int).ImageKey)
                    contactcoll = folder.Items.OfType(Of Outlook.ContactItem)()
                    pPrgBar.Maximum += contactcoll.Count + 1
                    For Each contact As Outlook.ContactItem In contactcoll
                        dgvContacts.Rows.Add()
                        cc += 1
                        pPrgBar.Value += 1
                        Dim row = dgvContacts.Rows(dgvContacts.RowCount - 1)
                        AddContactsRow(row, contact)
                        precontacts.Add(contact.EntryID, contact)
                    Next
                End If
                If trvFolders.Nodes(Int).Nodes.Count > 0 Then FillScannedListViewOfNode(pPrgBar, trvFolders.Nodes(Int))
            Next
            ' cc counts every row added, including rows from nested folders.
            lblTotal.Text = "Total contacts : " & cc
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Switches to the fixed layout. The grid is rebuilt only when it is empty, when it currently
    ''' has the custom layout (its Tag is cleared so the comparison fails), or when its Tag differs
    ''' from the trimmed folder selection. Otherwise the existing rows and ticks are kept.
    ''' </summary>
    Private Sub lblUpdate2_Click(sender As Object, e As EventArgs) Handles lblUpdate2.Click
        Try
            SelectiveFrame = True
            If dgvContacts.RowCount > 0 Then
                If dgvContacts.Columns(3).Name <> "FullName" Then
                    dgvContacts.Tag = ""
                End If
            End If
            If dgvContacts.Tag <> Trim(lblSelFolder2.Text) Or dgvContacts.RowCount = 0 Then FillcolumnHeaders(PrgScanProcess)
            EnableFrame(4)
            StrCon = ""

        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub


    ''' <summary>
    ''' The column is read-only, so the tick is toggled here rather than by the grid. Any value
    ''' other than 1, such as 0 or empty, becomes 1.
    ''' </summary>
    Private Sub dgvContacts_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvContacts.CellClick
        Try
            If (e.ColumnIndex = 1) Then
                Dim chec As DataGridViewCheckBoxCell = CType(dgvContacts.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell)
                If chec.Value = 1 Then
                    chec.Value = 0
                Else
                    chec.Value = 1
                End If
                ' The recipients are rebuilt from the ticks on the next Next.
                MbolTouch = True
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Replaces the header of the image column. The usual parts are painted except the content,
    ''' then a 14x14 blank image is drawn 4 px in and 2 px down, and Handled stops the grid from
    ''' painting the default header over it.
    ''' </summary>
    Private Sub dgvContacts_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvContacts.CellPainting
        Try
            If e.RowIndex = -1 AndAlso e.ColumnIndex = 0 Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
                Dim w As Integer = 14
                Dim h As Integer = 14
                Dim x As Integer = e.CellBounds.X + 4
                Dim y As Integer = e.CellBounds.Y + 2
                e.Graphics.DrawImage(My.Resources.blank, New Rectangle(x, y, w, h))
                e.Handled = True
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try


    End Sub


    ''' <summary>
    ''' Goes back to frame 0 from the fixed-layout grid, or to frame 5 from the custom one, keeping
    ''' the folder selection text in strText for that frame.
    ''' </summary>
    Private Sub lblBack6_Click(sender As Object, e As EventArgs) Handles lblBack6.Click, btnback6.Click

        Try
            If SelectiveFrame Then
                EnableFrame(0)
            Else
                EnableFrame(5)
                strText = lblSelFolder2.Text
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Continues to frame 1 only when AnyLsvCheck reports a ticked contact. Otherwise the user is
    ''' asked to pick one.
    ''' </summary>
    Private Sub lblNext6_Click(sender As Object, e As EventArgs) Handles lblNext6.Click, btnnext6.Click
        Try
            If AnyLsvCheck() Then
                EnableFrame(1)
            Else
                MessageBox.Show("Please select any contact", PRODUCT_NAME)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lblSelect2_Click(sender As Object, e As EventArgs) Handles lblSelect2.Click
        SelDeselAll()
    End Sub
    Private Sub lblSelect3_Click(sender As Object, e As EventArgs) Handles lblSelect3.Click
        SelDeselUpdate()
    End Sub
    ''' <summary>
    ''' Opens frame 5. StrFolders is emptied only when the grid currently holds the fixed layout,
    ''' while StrCon is emptied in both cases.
    ''' </summary>
    Private Sub lblUpdate3_Click(sender As Object, e As EventArgs) Handles lblUpdate3.Click
        Try
            EnableFrame(5)
            If dgvContacts.Columns.Count > 0 Then
                If dgvContacts.Columns(3).Name = "FullName" Then
                    StrFolders = ""
                End If
            End If
            StrCon = ""
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Moves each selected field name from dgvLeft to dgvRight as a read-only row 25 px high. Int
    ''' is read before the Add, so it indexes the new row. TabSend.Tag is set to "1" even when
    ''' nothing was selected.
    ''' </summary>
    Private Sub lblAdd_Click(sender As Object, e As EventArgs) Handles lblAdd.Click
        Try
            If dgvLeft.SelectedRows.Count > 0 Then
                Dim Int As Integer, dfont As Font
                Dim values() As String
                For Each Row As DataGridViewRow In dgvLeft.SelectedRows
                    dfont = New Font("Segoe UI", 9, FontStyle.Regular)
                    values = {dgvLeft.Item(0, Row.Index).Value}
                    Int = dgvRight.Rows.Count
                    dgvRight.Rows.Add(values)
                    dgvRight.Rows.Item(Int).Height = 25
                    dgvRight.Item(0, Int).ReadOnly = True
                    dgvRight.Item(0, Int).Style.ForeColor = Color.Black
                    dgvRight.Item(0, Int).Style.Font = dfont
                    dgvLeft.Rows.Remove(Row)
                Next

            End If
            TabSend.Tag = "1"
        Catch ex As Exception
            Log.LogData(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Works the same way as lblAdd_Click in the other direction: selected fields go back to
    ''' dgvLeft as rows 20 px high.
    ''' </summary>
    Private Sub lblRemove_Click(sender As Object, e As EventArgs) Handles lblRemove.Click
        Try
            If dgvRight.SelectedRows.Count > 0 Then
                Dim Int As Integer, dfont As Font
                Dim values() As String
                For Each Row As DataGridViewRow In dgvRight.SelectedRows
                    dfont = New Font("Segoe UI", 9, FontStyle.Regular)
                    values = {dgvRight.Item(0, Row.Index).Value}
                    Int = dgvLeft.Rows.Count
                    dgvLeft.Rows.Add(values)
                    dgvLeft.Rows.Item(Int).Height = 20
                    dgvLeft.Item(0, Int).ReadOnly = True
                    dgvLeft.Item(0, Int).Style.ForeColor = Color.Black
                    dgvLeft.Item(0, Int).Style.Font = dfont
                    dgvRight.Rows.Remove(Row)
                Next

            End If

            TabSend.Tag = "1"
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub
    Private Sub lblBack2_Click(sender As Object, e As EventArgs) Handles lblBack2.Click, btnback2.Click
        EnableFrame(0)
    End Sub

    ''' <summary>
    ''' Returns True when the grid must be rebuilt for the fields in dgvRight. That happens when the
    ''' grid has no columns, when a chosen field matches no collected column name, or when the field
    ''' count differs from the column count minus six. Names are collected from index 3 to Count-3,
    ''' each followed by DELIMETER. For example, fields FirstName and LastName give 8 columns, names
    ''' are taken from indexes 3 to 5, and 2 = 8-6, so the result is False. An exception is logged
    ''' and the function ends with its default value, False.
    ''' </summary>
    Private Function CheckRefresh() As Boolean
        Try
            Dim strRight As String, int As Integer
            strRight = ""
            If dgvContacts.Columns.Count = 0 Then Return True

            For int = 3 To dgvContacts.Columns.Count - 3
                strRight = strRight & dgvContacts.Columns(int).Name & DELIMETER
            Next
            For int = 0 To dgvRight.Rows.Count - 1
                If strRight.IndexOf(dgvRight.Item(0, int).Value & DELIMETER) < 0 Then
                    Return True
                End If
            Next
            ' For example, a grid built for FirstName and LastName with only FirstName left in
            ' dgvRight passes the name check, but 1 differs from 8-6, so the result is True.
            If Not dgvRight.Rows.Count = dgvContacts.Columns.Count - 6 Then Return True
            Return False
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Function
End Class
