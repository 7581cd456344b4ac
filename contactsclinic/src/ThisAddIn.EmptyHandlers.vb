Public Class ThisAddIn

    ''' <summary>
    ''' Runs once when Outlook loads the add-in; it does nothing here.
    ''' </summary>
    Private Sub ThisAddIn_Startup() Handles Me.Startup
       
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

    ' Note: Outlook no longer raises this event. If you have code that 
    ' must run when Outlook shuts down, see http://go.microsoft.com/fwlink/?LinkId=506785
End Class
