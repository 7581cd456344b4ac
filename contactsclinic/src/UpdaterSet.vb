' Lets the user rename the contact field names, showing each default name beside an editable name
' and a "Default" link that restores it. On load, the editable column is filled from the delimited
' list stored in sm011.dat, or from the global default list gFields when that file is empty, while
' the second grid, dgvFields, keeps a copy of the last saved names. OK commits the edit, rejects
' exact duplicates and names contained in another name, then rewrites the file and dgvFields;
' Cancel copies dgvFields back into the editable column. Rows are matched to gFields and dgvFields
' by position, so row i in each grid must describe the same field. Option Compare Text makes "=",
' "<>" and InStr without a compare argument case-insensitive, but String.Equals and Contains stay
' case-sensitive.
Option Compare Text
Public Class UpdaterSet
    ''' <summary>
    ''' Set to True once LoadUpdaterSet has run to its end without an exception.
    ''' </summary>
    Dim mbolAfterLoad As Boolean
    ''' <summary>
    ''' Holds the constructor's second argument as text; the parameterless constructor leaves it
    ''' unset.
    ''' </summary>
    Public mstrDetails As String
    ''' <summary>
    ''' Snapshot of the names dgvFields held before the last save, each followed by the literal
    ''' "&lt;DEL&gt;" rather than DELIMETER.
    ''' </summary>
    Public mstrPrevFields As String
    ''' <summary>
    ''' When True, a successful OK asks ThisAddIn.Instance to run UpdateForm before the form closes.
    ''' </summary>
    Public mbolUptFrmLoad As Boolean
    ''' <summary>
    ''' Receives the field name picked from the context menu, through selectcontactfields.
    ''' </summary>
    Public mfrmContacts As Contacts
    Public Dc1, Dc2, Dc3, Dc4 As TextAndImageColumn

    ''' <summary>
    ''' The first argument is assigned to a Contacts field, so it must be a Contacts instance or the
    ''' conversion fails at run time.
    ''' </summary>
    Public Sub New(ByVal mfrmContact As Object, ByVal str As Object)
        InitializeComponent()
        mfrmContacts = mfrmContact
        mstrDetails = CStr(str)
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each column is inserted at index 0, so dgvUpdater ends up with Dc3 (read-only default name)
    ''' at 0, Dc2 (the only editable column) at 1 and Dc1 (read-only "Default" link) at 2; every
    ''' column index used elsewhere in this class relies on that order.
    ''' </summary>
    Public Sub InitializeUpdaterGrid()
        Try
            ' Without the blank new-row line, every row the loops below visit holds a real field.
            dgvUpdater.AllowUserToAddRows = False

            Dc1 = New TextAndImageColumn
            Dc1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc1.ReadOnly = True
            Dc1.Width = 120
            dgvUpdater.Columns.Insert(0, Dc1)

            Dc2 = New TextAndImageColumn
            Dc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc2.ReadOnly = False
            Dc2.Width = 120
            dgvUpdater.Columns.Insert(0, Dc2)

            Dc3 = New TextAndImageColumn
            Dc3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc3.ReadOnly = True
            Dc3.Width = 120
            dgvUpdater.Columns.Insert(0, Dc3)

            ' dgvFields is a read-only list whose rows the user cannot add, delete or resize.
            dgvFields.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvFields.CellBorderStyle = DataGridViewCellBorderStyle.None
            dgvFields.ShowCellToolTips = False
            dgvFields.AllowUserToDeleteRows = False
            dgvFields.AllowUserToResizeRows = False

            MouseWheelRedirector.Attach(dgvFields)


            dgvFields.AllowUserToAddRows = False
            dgvFields.ReadOnly = True
            dgvFields.RowHeadersVisible = False

            Dc4 = New TextAndImageColumn
            Dc4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc4.ReadOnly = True
            Dc4.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvFields.Columns.Insert(0, Dc4)
            dgvFields.Sort(dgvFields.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True, shows a message and selects the row when one editable name appears inside
    ''' another name and is followed by nothing or a space there; otherwise the default False is
    ''' returned. An exception, such as ToString on a cell whose value is Nothing, is logged and
    ''' also yields False.
    ''' </summary>
    Private Function CheckforInValidEntries() As Boolean
        Try
            Dim mintpos As Integer
            For Each selectRow As DataGridViewRow In dgvUpdater.Rows
                Dim lngSelectedColumn As String = CType(dgvUpdater.Item(1, selectRow.Index), TextAndImageCell).Value
                ' Only the first row whose name contains this row's name is examined; when that is
                ' the row itself, later rows containing the name are not checked for it.
                Dim selectRow2 As DataGridViewRow = dgvUpdater.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value.ToString().Contains(lngSelectedColumn)).FirstOrDefault
                If Not selectRow2 Is Nothing Then
                    If Not selectRow2.Index = selectRow.Index Then
                        Dim strColname As String = CType(dgvUpdater.Item(1, selectRow2.Index), TextAndImageCell).Value
                        mintpos = InStr(1, strColname, lngSelectedColumn.Trim, CompareMethod.Text)
                        ' Checks the character just after the match. Example: "Phone" found in an
                        ' earlier "Home Phone": InStr gives 6, 6 + 5 = 11 is past the end of "HOME
                        ' PHONE", Mid returns "" and the conflict is reported; inside "Phone2" the
                        ' character at 6 is "2" and nothing is raised.
                        If Mid(UCase(Trim(strColname)), mintpos + Len(UCase(Trim(lngSelectedColumn))), 1).Trim = "" Then
                            MsgBox("Field name '" & lngSelectedColumn.Trim & "' conflicts with field name '" & strColname.Trim & "'." & vbCrLf & "It will affect Contacts Updater form process. Please modify.", MsgBoxStyle.Critical, "ContactsClinic")
                            CheckforInValidEntries = True
                            dgvUpdater.Rows(selectRow.Index).Selected = True
                            dgvUpdater.Focus()
                            Exit Function
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds dgvUpdater from scratch: one row per non-empty gFields entry, with the default name
    ''' in columns 0 and 1 and an underlined blue "Default" in column 2.
    ''' </summary>
    Private Sub LoadGrid()
        Try

            Dim lngnumOfcolumns As Integer
            dgvUpdater.ColumnHeadersVisible = False

            ' Clearing the columns also drops their rows, so InitializeUpdaterGrid starts on an
            ' empty grid.
            If dgvUpdater.ColumnCount > 0 Then dgvUpdater.Columns.Clear()
            InitializeUpdaterGrid()

            Dim arrFields() As String = Split(gFields, DELIMETER, , vbTextCompare)
            For lngnumOfcolumns = 0 To arrFields.Count - 1
                If arrFields(lngnumOfcolumns) = "" Then Continue For
                dgvUpdater.Rows.Add(arrFields(lngnumOfcolumns))
                ' The new row is addressed by the loop index, so row i matches gFields entry i as
                ' long as empty entries come only after all names.
                CType(dgvUpdater.Item(0, lngnumOfcolumns), TextAndImageCell).Style.SelectionForeColor = Color.Black
                CType(dgvUpdater.Item(0, lngnumOfcolumns), TextAndImageCell).Style.SelectionBackColor = Color.LightGray
                CType(dgvUpdater.Item(2, lngnumOfcolumns), TextAndImageCell).Style.SelectionBackColor = Color.White
                CType(dgvUpdater.Item(2, lngnumOfcolumns), TextAndImageCell).Style.SelectionForeColor = Color.Blue
                CType(dgvUpdater.Item(0, lngnumOfcolumns), TextAndImageCell).Style.BackColor = Color.LightGray
                CType(dgvUpdater.Item(0, lngnumOfcolumns), TextAndImageCell).Value = arrFields(lngnumOfcolumns)
                CType(dgvUpdater.Item(1, lngnumOfcolumns), TextAndImageCell).Value = arrFields(lngnumOfcolumns)
                CType(dgvUpdater.Item(2, lngnumOfcolumns), TextAndImageCell).Value = "Default"
                CType(dgvUpdater.Item(2, lngnumOfcolumns), TextAndImageCell).Style.ForeColor = Color.Blue
                CType(dgvUpdater.Item(2, lngnumOfcolumns), TextAndImageCell).Style.Font = New Font("Segoe UI", 8, FontStyle.Underline)
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed editable name of row pEnuFields, falling back to the saved name at the
    ''' same index in dgvFields when the editable cell is empty.
    ''' </summary>
    Public Function GetFieldReference(ByVal pEnuFields As Integer) As String
        Try
            Dim strfield As String = CType(dgvUpdater.Item(1, pEnuFields), TextAndImageCell).Value
            ' IIf evaluates both arguments, so dgvFields must have a row at pEnuFields even when
            ' the edited name is used; otherwise the exception is logged and the function returns
            ' Nothing.
            strfield = IIf(strfield <> "", strfield, CType(dgvFields.Item(0, pEnuFields), TextAndImageCell).Value)
            GetFieldReference = Trim(strfield)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Fills dgvFields and the editable column of dgvUpdater from the saved list, or from gFields
    ''' when nothing is saved. LoadGrid has to run first so that row i already exists for each piece
    ''' i.
    ''' </summary>
    Public Sub LoadUpdaterSettings()
        Try
            ' LoadGrid and both branches below need the default field names.
            If gFields Is Nothing Then LoadDefaultFields()
            LoadGrid()
            ' The file holds the names separated by DELIMETER, in the form SaveUpdaterSettings
            ' writes.
            Dim strDetails As String = GetFileData(FILE_PATH & "\sm011.dat")

            If strDetails <> "" Then
                Dim arrMenu() As String = Split(strDetails, DELIMETER, , vbTextCompare)
                Dim intMenu, indx As Integer

                ' Fewer than 23 pieces: the saved names are not used; dgvFields gets that many
                ' default names and the editable column keeps the defaults from LoadGrid. Example:
                ' a file with 10 pieces fills dgvFields with the first 10 gFields names.
                If UBound(arrMenu) < 22 Then
                    For intMenu = 0 To arrMenu.Count - 1
                        Dim strf = Split(gFields, DELIMETER, , vbTextCompare)(intMenu)
                        dgvFields.Rows.Add(strf)
                    Next
                    Exit Sub
                ElseIf UBound(arrMenu) = 22 Then
                    strDetails = strDetails & "Job-Title" & DELIMETER
                    arrMenu = Split(strDetails, DELIMETER, , vbTextCompare)
                ElseIf UBound(arrMenu) = 23 Then
                    strDetails = strDetails & "Other-Address" & DELIMETER & "Other-City" & DELIMETER & _
                    "Other-Zip" & DELIMETER & "Other-State" & DELIMETER & "Other-Country" & DELIMETER & _
                    "Other-Phone" & DELIMETER & "Other-Fax" & DELIMETER

                    arrMenu = Split(strDetails, DELIMETER, , vbTextCompare)
                End If

                ' Piece i goes to dgvUpdater row i. Any exception, such as a piece with no
                ' matching row, silently ends the loop and keeps the rows filled so far.
                Try
                    For intMenu = 0 To arrMenu.Count - 1
                        If arrMenu(intMenu) = "" Then Continue For
                        ' Pieces that are empty or only a line break get no dgvFields row and no
                        ' editable value, so that row keeps its default name.
                        If arrMenu(intMenu).Equals(vbCrLf) Then Continue For

                        dgvFields.Rows.Add(arrMenu(intMenu))
                        indx = intMenu

                        CType(dgvUpdater.Item(0, indx), TextAndImageCell).Style.SelectionForeColor = Color.Black
                        CType(dgvUpdater.Item(0, indx), TextAndImageCell).Style.SelectionBackColor = Color.LightGray
                        CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.SelectionBackColor = Color.White
                        CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.SelectionForeColor = Color.Blue
                        CType(dgvUpdater.Item(0, indx), TextAndImageCell).Style.BackColor = Color.LightGray

                        CType(dgvUpdater.Item(1, indx), TextAndImageCell).Value = arrMenu(intMenu)
                        CType(dgvUpdater.Item(2, indx), TextAndImageCell).Value = "Default"
                        CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.ForeColor = Color.Blue
                        CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.Font = New Font("Segoe UI", 8, FontStyle.Underline)
                    Next
                Catch ex As Exception
                End Try
            Else
                ' Nothing saved: both grids take the default names.
                Dim arrAddMenu = Split(gFields, DELIMETER, , vbTextCompare)
                Dim intMenu, indx As Integer
                For intMenu = 0 To arrAddMenu.Count - 1
                    If arrAddMenu(intMenu) = "" Then Continue For
                    If arrAddMenu(intMenu).Equals(vbCrLf) Then Continue For

                    dgvFields.Rows.Add(arrAddMenu(intMenu))

                    indx = intMenu
                    CType(dgvUpdater.Item(0, indx), TextAndImageCell).Style.SelectionForeColor = Color.Black
                    CType(dgvUpdater.Item(0, indx), TextAndImageCell).Style.SelectionBackColor = Color.LightGray
                    CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.SelectionBackColor = Color.White
                    CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.SelectionForeColor = Color.Blue
                    CType(dgvUpdater.Item(0, indx), TextAndImageCell).Style.BackColor = Color.LightGray

                    CType(dgvUpdater.Item(1, indx), TextAndImageCell).Value = arrAddMenu(intMenu)
                    CType(dgvUpdater.Item(2, indx), TextAndImageCell).Value = "Default"
                    CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.ForeColor = Color.Blue
                    CType(dgvUpdater.Item(2, indx), TextAndImageCell).Style.Font = New Font("Segoe UI", 8, FontStyle.Underline)
                Next
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Load: clears the rows, reloads both grids from the saved or default names, then
    ''' builds the field context menu.
    ''' </summary>
    Public Sub LoadUpdaterSet()
        Try
            dgvUpdater.CellBorderStyle = DataGridViewCellBorderStyle.None
            dgvUpdater.ShowCellToolTips = False

            If dgvUpdater.RowCount > 0 Then dgvUpdater.Rows.Clear()

            LoadUpdaterSettings()

            LoadMenus()

            mbolAfterLoad = True

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub UpdaterSet_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadUpdaterSet()
    End Sub

    ''' <summary>
    ''' Shows the field menu at the mouse position, which e gives relative to sender.
    ''' </summary>
    Public Sub Showmenu(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            mnucontactdetails.Show(sender, New System.Drawing.Point(e.X, e.Y))
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub dgvUpdater_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvUpdater.CellMouseEnter
        Try
            ' Column 2 holds the "Default" link, so only it gets the hand cursor.
            If e.ColumnIndex = 2 Then
                dgvUpdater.Cursor = Cursors.Hand
            Else
                dgvUpdater.Cursor = Cursors.Arrow
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub dgvUpdater_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUpdater.CellContentClick
        Try
            If e.ColumnIndex = 2 Then
                ' Restores the row's editable name to the gFields entry at the same index.
                CType(dgvUpdater.Item(1, e.RowIndex), TextAndImageCell).Value = Split(gFields, DELIMETER, , vbTextCompare)(e.RowIndex)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True after a message when two rows hold the same editable name; Equals is
    ''' case-sensitive, so "Phone" and "phone" do not count. For the first of two equal rows the
    ''' first match is itself; the second row finds the earlier one, InStr returns 1, and Mid just
    ''' past the end of the name returns "", so the duplicate is reported.
    ''' </summary>
    Private Function CheckMultiples() As Boolean
        Try
            Dim mintpos As Integer
            For Each selectRow As DataGridViewRow In dgvUpdater.Rows
                Dim lngSelectedColumn As String = CType(dgvUpdater.Item(1, selectRow.Index), TextAndImageCell).Value
                Dim selectRow2 As DataGridViewRow = dgvUpdater.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value.ToString().Equals(lngSelectedColumn)).FirstOrDefault
                If Not selectRow2 Is Nothing Then
                    If Not selectRow2.Index = selectRow.Index Then
                        Dim strColname As String = CType(dgvUpdater.Item(1, selectRow2.Index), TextAndImageCell).Value
                        mintpos = InStr(1, strColname, lngSelectedColumn.Trim, CompareMethod.Text)
                        If Mid(UCase(Trim(strColname)), mintpos + Len(UCase(Trim(lngSelectedColumn))), 1).Trim = "" Then
                            MsgBox("Duplicate Entries found for the field '" & lngSelectedColumn & "'. Please change.", MsgBoxStyle.Information, "ContactsClinic")
                            CheckMultiples = True
                            Exit Function
                        End If
                    End If
                End If
            Next
            CheckMultiples = False
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Adds one menu item per gFields piece, empty pieces included since this loop skips nothing;
    ''' clicking an item passes its text to mfrmContacts.
    ''' </summary>
    Public Sub LoadMenus()
        Try
            Dim arrdetails() As String = Split(gFields, DELIMETER, , vbTextCompare)

            Dim intcount As Integer
            Dim tstripconmnu As ToolStripMenuItem

            For intcount = 0 To UBound(arrdetails)
                tstripconmnu = New ToolStripMenuItem(arrdetails(intcount))
                AddHandler tstripconmnu.Click, New System.EventHandler(AddressOf contactsfieldsclick)
                mnucontactdetails.Items.Add(tstripconmnu)
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub contactsfieldsclick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' sender is the clicked item, whose Text is a default field name.
            Dim mstrnuitm As ToolStripMenuItem = sender
            mfrmContacts.selectcontactfields(mstrnuitm.Text)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes unsaved edits by copying each saved name from dgvFields back into the editable column
    ''' and resetting the link text. Does nothing while the form is hidden. dgvFields needs at least
    ''' as many rows as dgvUpdater; otherwise the exception is logged after the earlier rows were
    ''' restored.
    ''' </summary>
    Private Sub RollbackSettings()
        Try

            If Me.Visible = False Then Exit Sub

            Dim indx As Integer
            For indx = 0 To dgvUpdater.RowCount - 1
                dgvUpdater.Rows(indx).Cells(1).Value = dgvFields.Rows(indx).Cells(0).Value
                dgvUpdater.Rows(indx).Cells(2).Value = "Default"
            Next

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editable names to sm011.dat and rebuilds dgvFields from them, so a later Cancel
    ''' or GetFieldReference sees the new names. Example: rows "First" and "Surname" produce "First"
    ''' &amp; DELIMETER &amp; "Surname" &amp; DELIMETER. Nothing is saved while the form is hidden.
    ''' </summary>
    Private Sub SaveUpdaterSettings()
        Dim strMenus As String = ""
        Try
            If Me.Visible = False Then Exit Sub

            Cursor = Cursors.WaitCursor

            ' Must run before dgvFields is cleared, since it reads the old names from there.
            SaveOldFileds()

            dgvFields.Rows.Clear()

            Dim colIndex As Integer
            With dgvUpdater
                For colIndex = 0 To .RowCount - 1
                    strMenus = strMenus & .Rows(colIndex).Cells(1).Value & DELIMETER
                    Dim strAddMenu = New String() {.Rows(colIndex).Cells(1).Value}
                    dgvFields.Rows.Add(strAddMenu)
                Next
            End With

            WriteFileData(FILE_PATH & "\sm011.dat", strMenus)

            Cursor = Cursors.Arrow
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads as many dgvFields rows as the context menu has items, so the item count must not
    ''' exceed the row count; if it does, the exception is logged and mstrPrevFields holds only the
    ''' rows read before it.
    ''' </summary>
    Private Sub SaveOldFileds()
        Try
            mstrPrevFields = ""
            Dim colIndex As Long
            For colIndex = 0 To mnucontactdetails.Items.Count - 1
                mstrPrevFields = mstrPrevFields & dgvFields.Rows(colIndex).Cells(0).Value & "<DEL>"
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the OK button and label. CommitEdit moves text still being typed into the cell
    ''' value so the checks and the save see it; the first failed check leaves the form open.
    ''' </summary>
    Private Sub lblok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnok.Click, lblok.Click
        Try
            dgvUpdater.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If CheckMultiples() Then
                Exit Sub
            End If
            If CheckforInValidEntries() Then
                Exit Sub
            End If
            SaveUpdaterSettings()
            ' Tag tells the caller how the form closed: "OK" here, "CANCEL" on cancel.
            Me.Tag = "OK"
            If mbolUptFrmLoad Then ThisAddIn.Instance.UpdateForm()
            Me.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub lblCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btncancel.Click, lblCancel.Click
        Try
            ' Copies the saved names back over any edits before closing.
            RollbackSettings()
            Me.Tag = "CANCEL"
            Me.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

End Class
