''' <summary>
''' A borderless TextBox inside a padded box, with a watermark shown while it is empty.
''' </summary>
Public Class FlatTextBox
    Inherits UserControl
    Public ReadOnly TBox As New TextBox
    Private mWaterMarkText As String = ""

    Public Sub New()
        TBox.BorderStyle = BorderStyle.None
        TBox.Dock = DockStyle.Fill
        Controls.Add(TBox)
        AddHandler TBox.TextChanged, Sub() Invalidate()
    End Sub

    Public Property FlatPasswordChar As Char
        Get
            Return TBox.PasswordChar
        End Get
        Set(ByVal value As Char)
            TBox.PasswordChar = value
        End Set
    End Property

    Public Property [ReadOnly] As Boolean
        Get
            Return TBox.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            TBox.ReadOnly = value
        End Set
    End Property

    Public Property WaterMarkText As String
        Get
            Return mWaterMarkText
        End Get
        Set(ByVal value As String)
            mWaterMarkText = value
        End Set
    End Property

    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
            TBox.Font = value
        End Set
    End Property
End Class
