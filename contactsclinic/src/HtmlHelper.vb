''' <summary>
''' The style sheet and script put into the header and footer editors.
''' </summary>
Public NotInheritable Class HtmlHelper
    Public Shared Function GetStyles() As String
        Return "body { font-family: Arial; font-size: 10pt; margin: 4px; } p { margin: 0; }"
    End Function

    ''' <summary>
    ''' changebackcolor(hex) and changeforecolor(hex) colour the selected text.
    ''' </summary>
    Public Shared Function GetJavascript() As String
        Return "function changebackcolor(hex) { document.execCommand('BackColor', false, hex); }" & vbCrLf &
               "function changeforecolor(hex) { document.execCommand('ForeColor', false, hex); }"
    End Function
End Class
