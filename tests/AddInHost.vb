Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the add-in as the host example does, on a mailbox and an options folder of the test's own.
''' </summary>
Public Class AddInHost
    Public ReadOnly App As Outlook.Application
    Public ReadOnly AddIn As ThisAddIn
    Public ReadOnly MailboxPath As String
    Private Shared mLast As AddInHost
    Private Shared ReadOnly mAddIns As New List(Of ThisAddIn)

    ''' <summary>A fresh mailbox (pMailboxXml, or a default one), empty options unless pOptions
    ''' names some, then the add-in's start.</summary>
    Public Sub New(Optional ByVal pMailboxXml As String = Nothing, Optional ByVal pOptions As Dictionary(Of String, String) = Nothing)
        CloseForms()
        ' The previous test's add-in goes, as when its Outlook closed: its status blink stops too.
        If mLast IsNot Nothing Then
            mLast.App.ActiveExplorer().RaiseClose()
            mLast.AddIn.Stop()
        End If
        mAddIns.ForEach(AddressOf StopBlink)
        mLast = Me
        Dim dir As String = Path.Combine(Path.GetTempPath(), "cc-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        MailboxPath = Path.Combine(dir, "mailbox.xml")
        If pMailboxXml IsNot Nothing Then File.WriteAllText(MailboxPath, pMailboxXml)
        Environment.SetEnvironmentVariable("OUTLOOK_STUB_MAILBOX", MailboxPath)
        SetContactsClinicFolderPath()
        For Each f As String In Directory.GetFiles(FILE_PATH)
            File.Delete(f)
        Next
        If pOptions IsNot Nothing Then
            ConfigOpt.Initialize(Path.Combine(FILE_PATH, "ContactsClinic.cfg"))
            For Each pair In pOptions
                ConfigOpt.SetOption(pair.Key, pair.Value)
            Next
            ConfigOpt.Store()
        End If
        ' What a new process starts with.
        GBOLEXPIRED = False : GBOLTRL = False : GINTDAYS = Nothing : GUSER = Nothing
        MBOLFIRST = False : GSTRCONTS = "" : frmemailid = Nothing : frmcontacts = Nothing
        App = New Outlook.Application()
        AddIn = New ThisAddIn(New Microsoft.Office.Tools.Outlook.Factory(), New OutlookHost.HostServices(App))
        mAddIns.Add(AddIn)
        AddIn.Start()
        Pump(200)
    End Sub

    ''' <summary>Ends an add-in's status blink (the trial's days caption, shown for about 9 s after its start).</summary>
    Public Shared Sub StopBlink(ByVal pAddIn As ThisAddIn)
        DirectCast(GetType(ThisAddIn).GetField("TmrBlink", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pAddIn), Timer).Stop()
    End Sub

    ''' <summary>A later start of the add-in on the same options folder and mailbox.</summary>
    Public Shared Sub Restart()
        Dim addIn As New ThisAddIn(New Microsoft.Office.Tools.Outlook.Factory(), New OutlookHost.HostServices(New Outlook.Application()))
        mAddIns.Add(addIn)
        addIn.Start()
        Pump(200)
    End Sub

    ''' <summary>Every button the add-in added to the explorer's command bars, the menu's too.</summary>
    Public Function Buttons() As List(Of CommandBarButton)
        Dim found As New List(Of CommandBarButton)
        Dim explorer As Outlook.Explorer = App.ActiveExplorer()
        For Each bar As CommandBar In explorer.CommandBars
            Collect(bar.Controls, found)
        Next
        Collect(explorer.CommandBars.ActiveMenuBar.Controls, found)
        Return found
    End Function

    Private Shared Sub Collect(ByVal pControls As CommandBarControls, ByVal found As List(Of CommandBarButton))
        For Each ctl As CommandBarControl In pControls
            If TypeOf ctl Is CommandBarPopup Then
                Collect(DirectCast(ctl, CommandBarPopup).Controls, found)
            Else
                found.Add(DirectCast(ctl, CommandBarButton))
            End If
        Next
    End Sub

    ''' <summary>The toolbar's button with this caption (the menu's when pMenu).</summary>
    Public Function Button(ByVal pCaption As String, Optional ByVal pMenu As Boolean = False) As CommandBarButton
        Dim explorer As Outlook.Explorer = App.ActiveExplorer()
        Dim found As New List(Of CommandBarButton)
        If pMenu Then
            Collect(explorer.CommandBars.ActiveMenuBar.Controls, found)
        Else
            For Each bar As CommandBar In explorer.CommandBars
                Collect(bar.Controls, found)
            Next
        End If
        Return found.First(Function(b) b.Caption = pCaption)
    End Function

    ''' <summary>Clicks the button as the host does, then lets the windows it opens run.</summary>
    Public Sub Click(ByVal pCaption As String, Optional ByVal pMenu As Boolean = False)
        Button(pCaption, pMenu).Execute()
        Pump(200)
    End Sub

    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>Runs the message loop for pMs milliseconds, or until pDone answers True.</summary>
    Public Shared Sub Pump(ByVal pMs As Integer, Optional ByVal pDone As Func(Of Boolean) = Nothing)
        Dim stopAt As Date = Now.AddMilliseconds(pMs)
        Do While Now < stopAt
            Application.DoEvents()
            If pDone IsNot Nothing AndAlso pDone() Then Exit Do
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Runs pAct on each visible T the message loop shows (modal windows included), until stopped.</summary>
    Public Shared Function OnShown(Of T As Form)(ByVal pAct As Action(Of T)) As Timer
        Dim seen As New HashSet(Of Form)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso Not seen.Contains(x))
                                If f IsNot Nothing Then seen.Add(f) : pAct(f)
                            End Sub
        tm.Start()
        Return tm
    End Function

    Public Shared Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub
End Class
