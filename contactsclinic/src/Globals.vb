''' <summary>
''' The add-in's shared entry points, set by ThisAddIn's constructor and Initialize.
''' </summary>
Friend NotInheritable Class Globals
    Friend Shared Factory As Microsoft.Office.Tools.Outlook.Factory
    Friend Shared ThisAddIn As ThisAddIn
End Class
