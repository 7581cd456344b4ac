' Declares the designer half of the Emailid form: a Dispose override that frees the component
' container, plus the grids, buttons, labels, column objects, load and cancel flags, and a text
' buffer and collection for email values. The form's other code shares this state.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Text
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Emailid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), and only if a
            ' container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields let Handles clauses wire events to each grid and control.
    ''' </summary>
    Friend WithEvents dgvEmailId As DataGridView
    Friend WithEvents dgvFilter As DataGridView
    Friend WithEvents dgvMailBox As DataGridView
    Friend WithEvents btnchange As Label
    Friend WithEvents btncancel As Label
    Friend WithEvents btnok As Label
    Friend WithEvents dgvcache As DataGridView
    ''' <summary>
    ''' The lbl-prefixed fields are Buttons and the btn-prefixed fields are Labels, so go by the
    ''' declared type when wiring events.
    ''' </summary>
    Friend WithEvents lblOk As Button
    Friend WithEvents lblcancel As Button
    Friend WithEvents lblDeleteOwn As Button
    Friend WithEvents lblAddOwn As Button
    Friend WithEvents lblDeleteSwipe As Button
    Friend WithEvents lblAddSwipe As Button
    Friend WithEvents lbldeleteUndeliverable As Button
    Friend WithEvents lblAddUndeliverable As Button
    Friend WithEvents lblUseDefault As Button
    Friend WithEvents lblDefaultWords As Button
    Friend WithEvents lblDeleteWords As Button
    Friend WithEvents lblAddWords As Button
    Friend WithEvents lblChange As Button

    Private Dcc As TextAndImageColumn
    Private Dc As TextAndImageColumn
    Private Dc1 As TextAndImageColumn
    Private Dc2 As TextAndImageColumn
    Private Dc3 As TextAndImageColumn
    Private Dc4 As TextAndImageColumn
    Private DefaultUnDeliver As String
    Private DefaultMailBox As String
    Private Splt() As String
    Private prgInterval As Double
    Private mbolcancel As Boolean
    Private mbolLoad As Boolean
    Private mbolAfterLoad As Boolean
    Private IntervalHandle As Double
    Private lFreeFile As Long
    Private mcolEmail As System.Text.StringBuilder
    Private emailcol As Collection
    Private _htmlDocument As mshtml.IHTMLDocument2
    ''' <summary>
    ''' The three ids step by &amp;H10: &amp;H8083, &amp;H8093, &amp;H80A3.
    ''' </summary>
    Const PR_EMAIL1ADDRESS_ID As Integer = &H8083
    Const PR_EMAIL2ADDRESS_ID As Integer = &H8093
    Const PR_EMAIL3ADDRESS_ID As Integer = &H80A3
    Private frmupdaterset As UpdaterSet

End Class
