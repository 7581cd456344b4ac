Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' AutoBackup's start: reads the add-in's options, then runs the backup form.
''' </summary>
Module Program
    Public olBackApp As Outlook.Application
    Public olBackNs As Outlook.NameSpace

    <STAThread()>
    Sub Main()
        SetContactsClinicFolderPath()
        contactsclinic.ConfigOpt.Initialize(IO.Path.Combine(FILE_PATH, "ContactsClinic.cfg"))
        Application.EnableVisualStyles()
        Application.Run(New Automatic)
    End Sub
End Module
