' Stand-in for the MSHTML interop interfaces (namespace mshtml) that the add-in's header, footer
' and preview editors use. The real ones wrap Internet Explorer's COM document object, which
' does not exist on this machine (Linux, Mono). Only the interfaces and members the add-in's
' files call are declared here; the objects that implement them come from the WebBrowser
' stand-in (stubs/WebBrowser.vb), which keeps each document as HTML text.

Namespace mshtml

    ''' <summary>The document behind WebBrowser.Document.DomDocument.</summary>
    Public Interface IHTMLDocument2
        ReadOnly Property body As IHTMLElement
        ReadOnly Property selection As IHTMLSelectionObject
        ''' <summary>"On", "Off" or "Inherit".</summary>
        Property designMode As String
        Function createStyleSheet(Optional bstrHref As String = "", Optional lIndex As Integer = -1) As IHTMLStyleSheet
        Function queryCommandValue(cmdID As String) As Object
    End Interface

    Public Interface IHTMLElement
        Property innerHTML As String
        ReadOnly Property style As IHTMLStyle
    End Interface

    Public Interface IHTMLStyle
        Property fontFamily As String
        Property fontSize As Object
    End Interface

    Public Interface IHTMLSelectionObject
        ''' <summary>Returns an IHTMLTxtRange for the current selection.</summary>
        Function createRange() As Object
    End Interface

    Public Interface IHTMLTxtRange
        Property text As String
    End Interface

    Public Interface IHTMLStyleSheet
        Property cssText As String
    End Interface

    ''' <summary>The add-in only holds a style sheet through this interface; it sets cssText late-bound.</summary>
    Public Interface IHTMLStyleSheet2
    End Interface

    Public Interface IHTMLScriptElement
        Property text As String
    End Interface

End Namespace
