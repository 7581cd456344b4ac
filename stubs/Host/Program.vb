' Host example: a stand-in for Outlook loading the add-in. It opens the Outlook stand-in's mailbox,
' creates ThisAddIn through its constructor as the add-in runtime does, starts it so that Startup
' is raised, and shows the explorer window: the folder tree, the current folder's items and the
' command bars the add-in added, drawn as a menu and a toolbar whose clicks raise Click.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Core

Module Program
    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Dim app As New Outlook.Application()
        Dim addIn As New contactsclinic.ThisAddIn(New Microsoft.Office.Tools.Outlook.Factory(), New HostServices(app))
        addIn.Start()
        Application.Run(New ExplorerWindow(app.ActiveExplorer(), addIn))
    End Sub
End Module

''' <summary>What the runtime hands the add-in: the host's Application.</summary>
Public Class HostServices
    Implements IServiceProvider
    Private ReadOnly mApp As Outlook.Application

    Public Sub New(ByVal app As Outlook.Application)
        mApp = app
    End Sub

    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        Return If(serviceType Is GetType(Outlook.Application), mApp, Nothing)
    End Function
End Class

''' <summary>The explorer window: menu, toolbars, folder tree and item list.</summary>
Public Class ExplorerWindow
    Inherits Form
    Private ReadOnly mExplorer As Outlook.Explorer
    Private ReadOnly mAddIn As contactsclinic.ThisAddIn
    Private ReadOnly mMenu As New MenuStrip
    Private ReadOnly mToolbars As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly mTree As New TreeView With {.Dock = DockStyle.Left, .Width = 220, .HideSelection = False}
    Private ReadOnly mItems As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    Private ReadOnly mSync As New Timer With {.Interval = 300}
    Private ReadOnly mShown As New Dictionary(Of ToolStripItem, CommandBarControl)

    Public Sub New(ByVal explorer As Outlook.Explorer, ByVal addIn As contactsclinic.ThisAddIn)
        mExplorer = explorer
        mAddIn = addIn
        Text = "Outlook (host example)"
        Size = New Size(1200, 600)
        mItems.Columns.Add("Item", 300)
        mItems.Columns.Add("From / Address", 250)
        mItems.Columns.Add("Class", 150)
        Controls.Add(mItems)
        Controls.Add(mTree)
        Controls.Add(mToolbars)
        Controls.Add(mMenu)
        MainMenuStrip = mMenu
        For Each bar As CommandBar In mExplorer.CommandBars
            Dim strip As New ToolStrip With {.Dock = DockStyle.None, .GripStyle = ToolStripGripStyle.Hidden}
            AddControls(strip.Items, bar.Controls, True)
            mToolbars.Controls.Add(strip)
            AddHandler mSync.Tick, Sub() strip.Visible = bar.Visible
        Next
        AddControls(mMenu.Items, mExplorer.CommandBars.ActiveMenuBar.Controls, False)
        For Each store As Outlook.MAPIFolder In mExplorer.Session.Folders
            AddFolder(mTree.Nodes, store)
        Next
        mTree.ExpandAll()
        AddHandler mTree.AfterSelect, AddressOf FolderSelected
        AddHandler mItems.SelectedIndexChanged, AddressOf ItemsSelected
        AddHandler mItems.DoubleClick, Sub() If mItems.SelectedItems.Count > 0 Then CallByName(mItems.SelectedItems(0).Tag, "Display", CallType.Method, False)
        AddHandler mSync.Tick, AddressOf SyncControls
        mSync.Start()
        ShowItems()
    End Sub

    Private Sub AddControls(ByVal target As ToolStripItemCollection, ByVal source As CommandBarControls, ByVal onToolbar As Boolean)
        For Each ctl As CommandBarControl In source
            Dim item As ToolStripItem
            If TypeOf ctl Is CommandBarPopup Then
                Dim popup As ToolStripDropDownItem = If(onToolbar, New ToolStripDropDownButton(), New ToolStripMenuItem())
                AddControls(popup.DropDownItems, DirectCast(ctl, CommandBarPopup).Controls, False)
                item = popup
            Else
                Dim button As CommandBarButton = DirectCast(ctl, CommandBarButton)
                item = If(onToolbar, New ToolStripButton(), New ToolStripMenuItem())
                AddHandler item.Click, Sub() button.Execute()
            End If
            target.Add(item)
            mShown(item) = ctl
        Next
    End Sub

    ''' <summary>Captions, visibility and enabled state follow the add-in's controls.</summary>
    Private Sub SyncControls(ByVal sender As Object, ByVal e As EventArgs)
        For Each pair In mShown
            Dim caption As String = If(pair.Value.Caption = "", " ", pair.Value.Caption)
            ' A longer caption widens its toolbar, so that the whole of it shows.
            If pair.Key.Text <> caption Then pair.Key.Text = caption : mToolbars.PerformLayout()
            pair.Key.Visible = pair.Value.Visible
            pair.Key.Enabled = pair.Value.Enabled
        Next
    End Sub

    Private Sub AddFolder(ByVal nodes As TreeNodeCollection, ByVal folder As Outlook.MAPIFolder)
        Dim node As TreeNode = nodes.Add(folder.Name)
        node.Tag = folder
        For Each child As Outlook.MAPIFolder In folder.Folders
            AddFolder(node.Nodes, child)
        Next
    End Sub

    Private Sub FolderSelected(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        mExplorer.CurrentFolder = DirectCast(e.Node.Tag, Outlook.MAPIFolder)
        ShowItems()
    End Sub

    Private Sub ShowItems()
        mItems.Items.Clear()
        If mExplorer.CurrentFolder Is Nothing Then Exit Sub
        For Each item As Object In mExplorer.CurrentFolder.Items
            Dim cls As String = CStr(CallByName(item, "MessageClass", CallType.Get))
            Dim row As ListViewItem
            If TypeOf item Is Outlook.ContactItem Then
                row = New ListViewItem(New String() {item.FullName, item.Email1Address, cls})
            Else
                row = New ListViewItem(New String() {CStr(CallByName(item, "Subject", CallType.Get)), If(TypeOf item Is Outlook.MailItem, item.SenderEmailAddress, ""), cls})
            End If
            row.Tag = item
            mItems.Items.Add(row)
        Next
    End Sub

    Private Sub ItemsSelected(ByVal sender As Object, ByVal e As EventArgs)
        mExplorer.ClearSelection()
        For Each row As ListViewItem In mItems.SelectedItems
            mExplorer.AddToSelection(row.Tag)
        Next
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        mSync.Stop()
        mExplorer.RaiseClose()
        mAddIn.Stop()
        MyBase.OnFormClosed(e)
    End Sub
End Class
