' Builds the Contacts form, passes its startup work to contactsload when the form loads, and
' resets WebPreview.Tag whenever cboLastUpdated is clicked.
Imports System.Runtime.CompilerServices
Imports System.IO.Path
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Office.Interop.Outlook
Imports System.Data.SqlClient
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    Dim cc As Integer = 0
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 64 bytes, indexed 0 through 63.
    ''' </summary>
    Dim mvB64Enc(63) As Byte
    Dim cload As Boolean = False
    Dim toolbuttonsdisable As Boolean = False
    Dim selcount As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub cboLastUpdated_Click(sender As Object, e As EventArgs) Handles cboLastUpdated.Click
        WebPreview.Tag = ""

    End Sub


    Private Sub Contacts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs once, when the form first loads.
        contactsload()
    End Sub

End Class
