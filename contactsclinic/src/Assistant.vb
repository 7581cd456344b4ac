''' <summary>
''' Contacts Maintenance: the Contacts Updater &amp; Maintenance Wizard.
''' </summary>
Public Class Assistant
    Inherits Contacts
End Class
