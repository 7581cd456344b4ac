Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' A new mail in the running Outlook, addressed to the recipients added, shown for the person to
''' finish and send.
''' </summary>
Public Class MAPI
    Private ReadOnly mRecipients As New List(Of String)

    Public Sub AddRecipientTo(ByVal pAddress As String)
        mRecipients.Add(Trim(pAddress))
    End Sub

    Public Sub SendMailPopup(ByVal pSubject As String, ByVal pBody As String)
        Dim mail As Outlook.MailItem = CType(olApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
        For Each address As String In mRecipients
            mail.Recipients.Add(address)
        Next
        mail.Subject = pSubject
        mail.Body = pBody
        mail.Display()
    End Sub
End Class
