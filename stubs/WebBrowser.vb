' Stand-in for System.Windows.Forms.WebBrowser, HtmlDocument, HtmlElement and
' HtmlElementCollection, compiled into the add-in as source. The real WebBrowser hosts Internet
' Explorer's engine; Mono's WebBrowser has no engine on this machine (after DocumentText is set,
' Document stays Nothing), so the add-in's header, footer and preview editors could not run.
' No page is rendered and no script runs: each document is kept as its HTML text, so what the
' code writes (DocumentText, Document.Write, Body.InnerHtml, style sheets, script elements) it
' reads back (DocumentText, Body.InnerHtml/InnerText/OuterHtml). Document.DomDocument gives an
' object that implements the mshtml stand-in interfaces (stubs/Office/mshtml.vb).
' Declared in Global.System.Windows.Forms: a type in the project's own source wins over the
' framework type of the same full name; only the four names declared here are replaced.

Imports System.Drawing
Imports System.Net
Imports System.Text.RegularExpressions

Namespace Global.System.Windows.Forms

    ''' <summary>A control that holds one HTML document as text and draws its text in a plain box.</summary>
    Public Class WebBrowser
        Inherits Control

        Private _document As HtmlDocument

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = SystemColors.Window
        End Sub

        ''' <summary>Nothing until DocumentText is set or Navigate is called, as in the real control.</summary>
        Public ReadOnly Property Document As HtmlDocument
            Get
                Return _document
            End Get
        End Property

        ''' <summary>The whole document as HTML. Setting it loads the document at once (the real control loads it later).</summary>
        Public Property DocumentText As String
            Get
                If _document Is Nothing Then Return ""
                Return _document.Html
            End Get
            Set(value As String)
                Load(value)
            End Set
        End Property

        ''' <summary>about:blank gives an empty document; a local file path or file: URL loads that file's text.</summary>
        Public Sub Navigate(urlString As String)
            Dim html As String = ""
            Try
                Dim path As String = urlString
                If path IsNot Nothing AndAlso path.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then path = New Uri(path).LocalPath
                If path IsNot Nothing AndAlso Not path.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then
                    If IO.Path.DirectorySeparatorChar <> "\"c Then path = path.Replace("\"c, "/"c)
                    If IO.File.Exists(path) Then html = IO.File.ReadAllText(path)
                End If
            Catch ex As Exception
                html = ""
            End Try
            Load(html)
        End Sub

        Private Sub Load(html As String)
            If _document Is Nothing Then _document = New HtmlDocument(Me)
            _document.Html = html
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            If _document Is Nothing Then Return
            Dim area As New Rectangle(4, 4, Math.Max(0, Width - 8), Math.Max(0, Height - 8))
            TextRenderer.DrawText(e.Graphics, _document.Body.InnerText, Font, area, ForeColor,
                                  TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix Or TextFormatFlags.Left Or TextFormatFlags.Top)
        End Sub
    End Class

    ''' <summary>One document, kept as HTML text. It always has a body.</summary>
    Public Class HtmlDocument
        Private ReadOnly _owner As WebBrowser
        Private _html As String = ""
        Private ReadOnly _body As HtmlElement
        Private ReadOnly _head As HtmlElement
        Private ReadOnly _dom As DomDocumentView

        Friend Sub New(owner As WebBrowser)
            _owner = owner
            _body = New HtmlElement(Me, "body")
            _head = New HtmlElement(Me, "head")
            _dom = New DomDocumentView(Me)
        End Sub

        Friend Property Html As String
            Get
                Return _html
            End Get
            Set(value As String)
                _html = If(value, "")
                EnsureBody()
                Changed()
            End Set
        End Property

        Public ReadOnly Property Body As HtmlElement
            Get
                Return _body
            End Get
        End Property

        ''' <summary>Implements mshtml.IHTMLDocument2.</summary>
        Public ReadOnly Property DomDocument As Object
            Get
                Return _dom
            End Get
        End Property

        ''' <summary>
        ''' Text holding an &lt;html&gt; or &lt;body&gt; tag is a whole document and replaces the
        ''' current one; any other text is added at the end of the body.
        ''' </summary>
        Public Sub Write(text As String)
            If text Is Nothing Then Return
            If Regex.IsMatch(text, "<(html|body)\b", RegexOptions.IgnoreCase) Then
                Html = text
            Else
                _body.InnerHtml = _body.InnerHtml & text
            End If
        End Sub

        ''' <summary>
        ''' "paste" adds the clipboard's text at the end of the body and "insertImage" adds an
        ''' &lt;img&gt; there (the stand-in has no caret). Other commands act on a selection,
        ''' which the stand-in does not have, and do nothing.
        ''' </summary>
        Public Sub ExecCommand(command As String, showUI As Boolean, value As Object)
            Select Case If(command, "").ToLowerInvariant()
                Case "paste"
                    Dim text As String = ""
                    Try
                        text = Clipboard.GetText()
                    Catch ex As Exception
                    End Try
                    If Not String.IsNullOrEmpty(text) Then _body.InnerHtml = _body.InnerHtml & WebUtility.HtmlEncode(text)
                Case "insertimage"
                    If value IsNot Nothing Then _body.InnerHtml = _body.InnerHtml & "<img src=""" & WebUtility.HtmlEncode(CStr(value)) & """>"
            End Select
        End Sub

        ''' <summary>No script runs here: always returns Nothing.</summary>
        Public Function InvokeScript(scriptName As String, args As Object()) As Object
            Return Nothing
        End Function

        ''' <summary>Knows "head" and "body"; other tags give an empty collection.</summary>
        Public Function GetElementsByTagName(tagName As String) As HtmlElementCollection
            Select Case If(tagName, "").ToLowerInvariant()
                Case "body" : Return New HtmlElementCollection(_body)
                Case "head" : EnsureHead() : Return New HtmlElementCollection(_head)
                Case Else : Return New HtmlElementCollection()
            End Select
        End Function

        ''' <summary>A new element outside the document; AppendChild puts a copy of its HTML into the document.</summary>
        Public Function CreateElement(elementTag As String) As HtmlElement
            Return New HtmlElement(elementTag)
        End Function

        Friend Sub Changed()
            _owner.Invalidate()
        End Sub

        ' ---- the document text: the open tag, inner part and end of <head> or <body> ----

        Private Function Locate(tag As String, ByRef openStart As Integer, ByRef innerStart As Integer,
                                ByRef innerEnd As Integer, ByRef outerEnd As Integer) As Boolean
            Dim m As Match = Regex.Match(_html, "<" & tag & "\b[^>]*>", RegexOptions.IgnoreCase)
            If Not m.Success Then Return False
            openStart = m.Index
            innerStart = m.Index + m.Length
            Dim close As Integer = If(tag = "body", _html.LastIndexOf("</body", StringComparison.OrdinalIgnoreCase),
                                      _html.IndexOf("</" & tag, innerStart, StringComparison.OrdinalIgnoreCase))
            If close < innerStart Then
                close = _html.IndexOf("</html", innerStart, StringComparison.OrdinalIgnoreCase)
                innerEnd = If(close < 0, _html.Length, close)
                outerEnd = innerEnd
            Else
                innerEnd = close
                Dim gt As Integer = _html.IndexOf(">"c, close)
                outerEnd = If(gt < 0, _html.Length, gt + 1)
            End If
            Return True
        End Function

        Friend Function GetPart(tag As String, part As String) As String
            Dim o, i, e, oe As Integer
            If Not Locate(tag, o, i, e, oe) Then Return ""
            Select Case part
                Case "open" : Return _html.Substring(o, i - o)
                Case "inner" : Return _html.Substring(i, e - i)
                Case Else
                    Dim outer As String = _html.Substring(o, oe - o)
                    If oe = e Then outer &= "</" & tag & ">"
                    Return outer
            End Select
        End Function

        Friend Sub SetPart(tag As String, part As String, value As String)
            If tag = "head" Then EnsureHead()
            Dim o, i, e, oe As Integer
            If Not Locate(tag, o, i, e, oe) Then Return
            If part = "open" Then
                _html = _html.Substring(0, o) & value & _html.Substring(i)
            Else
                _html = _html.Substring(0, i) & value & _html.Substring(e)
            End If
            Changed()
        End Sub

        Private Sub EnsureBody()
            If Regex.IsMatch(_html, "<body\b", RegexOptions.IgnoreCase) Then Return
            Dim m As Match = Regex.Match(_html, "<html\b[^>]*>", RegexOptions.IgnoreCase)
            If Not m.Success Then
                _html = "<html><head></head><body>" & _html & "</body></html>"
                Return
            End If
            Dim headEnd As Integer = _html.IndexOf("</head>", StringComparison.OrdinalIgnoreCase)
            Dim start As Integer = If(headEnd >= 0, headEnd + "</head>".Length, m.Index + m.Length)
            Dim finish As Integer = _html.IndexOf("</html", start, StringComparison.OrdinalIgnoreCase)
            If finish < 0 Then finish = _html.Length
            _html = _html.Substring(0, start) & "<body>" & _html.Substring(start, finish - start) & "</body>" & _html.Substring(finish)
        End Sub

        Private Sub EnsureHead()
            If Regex.IsMatch(_html, "<head\b", RegexOptions.IgnoreCase) Then Return
            Dim m As Match = Regex.Match(_html, "<html\b[^>]*>", RegexOptions.IgnoreCase)
            Dim at As Integer = If(m.Success, m.Index + m.Length, Regex.Match(_html, "<body\b", RegexOptions.IgnoreCase).Index)
            _html = _html.Insert(at, "<head></head>")
        End Sub

        ''' <summary>
        ''' The text a browser shows: scripts, styles and tags dropped, entities decoded, runs of
        ''' white space made one space outside &lt;pre&gt;, line breaks for &lt;br&gt; and blocks.
        ''' </summary>
        Friend Shared Function ToText(html As String) As String
            If String.IsNullOrEmpty(html) Then Return ""
            Dim s As String = Regex.Replace(html, "<(script|style)\b[^>]*>[\s\S]*?</\1\s*>|<!--[\s\S]*?-->", "", RegexOptions.IgnoreCase)
            Dim parts As String() = Regex.Split(s, "(<pre\b[^>]*>[\s\S]*?</pre\s*>)", RegexOptions.IgnoreCase)
            For n As Integer = 0 To parts.Length - 1
                If Not parts(n).StartsWith("<pre", StringComparison.OrdinalIgnoreCase) Then parts(n) = Regex.Replace(parts(n), "\s+", " ")
            Next
            s = String.Concat(parts)
            s = Regex.Replace(s, "<br\b[^>]*>|</?(p|div|pre|li|tr|ul|ol|table|h[1-6])\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
            s = WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", "")).Replace(ChrW(160), " "c)
            s = Regex.Replace(s, "[ \t]*\r?\n[ \t]*", vbCrLf)
            s = Regex.Replace(s, "(\r\n){3,}", vbCrLf & vbCrLf)
            Return s.Trim()
        End Function

        ' ---- the mshtml views ----

        Private NotInheritable Class DomDocumentView
            Implements mshtml.IHTMLDocument2
            Private ReadOnly _doc As HtmlDocument
            Private _designMode As String = "Inherit"

            Public Sub New(doc As HtmlDocument)
                _doc = doc
            End Sub

            Public ReadOnly Property body As mshtml.IHTMLElement Implements mshtml.IHTMLDocument2.body
                Get
                    Return CType(_doc.Body.DomElement, mshtml.IHTMLElement)
                End Get
            End Property

            Public ReadOnly Property selection As mshtml.IHTMLSelectionObject Implements mshtml.IHTMLDocument2.selection
                Get
                    Return New SelectionView()
                End Get
            End Property

            Public Property designMode As String Implements mshtml.IHTMLDocument2.designMode
                Get
                    Return _designMode
                End Get
                Set(value As String)
                    _designMode = value
                End Set
            End Property

            Public Function createStyleSheet(Optional bstrHref As String = "", Optional lIndex As Integer = -1) As mshtml.IHTMLStyleSheet Implements mshtml.IHTMLDocument2.createStyleSheet
                Return New StyleSheetView(_doc)
            End Function

            ''' <summary>FontName and FontSize come from the body's style; anything else is Nothing.</summary>
            Public Function queryCommandValue(cmdID As String) As Object Implements mshtml.IHTMLDocument2.queryCommandValue
                Select Case If(cmdID, "").ToLowerInvariant()
                    Case "fontname" : Return _doc.Body.GetStyle("font-family")
                    Case "fontsize" : Return _doc.Body.GetStyle("font-size")
                    Case Else : Return Nothing
                End Select
            End Function
        End Class

        ''' <summary>There is no caret or selection: the range is always empty.</summary>
        Private NotInheritable Class SelectionView
            Implements mshtml.IHTMLSelectionObject
            Public Function createRange() As Object Implements mshtml.IHTMLSelectionObject.createRange
                Return New TextRangeView()
            End Function
        End Class

        Private NotInheritable Class TextRangeView
            Implements mshtml.IHTMLTxtRange
            Public Property text As String = "" Implements mshtml.IHTMLTxtRange.text
        End Class

        ''' <summary>Setting cssText puts a &lt;style&gt; element with that text at the end of the head (or updates the one it put there).</summary>
        Private NotInheritable Class StyleSheetView
            Implements mshtml.IHTMLStyleSheet, mshtml.IHTMLStyleSheet2
            Private ReadOnly _doc As HtmlDocument
            Private _css As String = ""
            Private _placed As String

            Public Sub New(doc As HtmlDocument)
                _doc = doc
            End Sub

            Public Property cssText As String Implements mshtml.IHTMLStyleSheet.cssText
                Get
                    Return _css
                End Get
                Set(value As String)
                    _css = If(value, "")
                    Dim element As String = "<style type=""text/css"">" & _css & "</style>"
                    Dim head As String = _doc.GetPart("head", "inner")
                    If _placed IsNot Nothing AndAlso head.Contains(_placed) Then
                        Dim at As Integer = head.LastIndexOf(_placed, StringComparison.Ordinal)
                        head = head.Substring(0, at) & element & head.Substring(at + _placed.Length)
                    Else
                        head &= element
                    End If
                    _doc.SetPart("head", "inner", head)
                    _placed = element
                End Set
            End Property
        End Class
    End Class

    ''' <summary>
    ''' The document's &lt;head&gt; or &lt;body&gt; (a live view on the document's text), or an
    ''' element made by CreateElement that is not in the document.
    ''' </summary>
    Public Class HtmlElement
        Private ReadOnly _doc As HtmlDocument
        Private ReadOnly _tag As String
        Private _open As String
        Private _inner As String = ""
        Private _dom As DomElementView

        Friend Sub New(doc As HtmlDocument, tag As String)
            _doc = doc
            _tag = tag
        End Sub

        Friend Sub New(tag As String)
            _tag = If(tag, "").ToLowerInvariant()
            _open = "<" & _tag & ">"
        End Sub

        Public ReadOnly Property TagName As String
            Get
                Return _tag.ToUpperInvariant()
            End Get
        End Property

        Public Property InnerHtml As String
            Get
                Return If(_doc Is Nothing, _inner, _doc.GetPart(_tag, "inner"))
            End Get
            Set(value As String)
                If _doc Is Nothing Then _inner = If(value, "") Else _doc.SetPart(_tag, "inner", If(value, ""))
            End Set
        End Property

        Public ReadOnly Property InnerText As String
            Get
                Return HtmlDocument.ToText(InnerHtml)
            End Get
        End Property

        Public ReadOnly Property OuterHtml As String
            Get
                Return If(_doc Is Nothing, _open & _inner & "</" & _tag & ">", _doc.GetPart(_tag, "outer"))
            End Get
        End Property

        ''' <summary>Adds the new element's HTML at the end of this one and returns the new element.</summary>
        Public Function AppendChild(newElement As HtmlElement) As HtmlElement
            InnerHtml = InnerHtml & newElement.OuterHtml
            Return newElement
        End Function

        ''' <summary>Implements mshtml.IHTMLElement and mshtml.IHTMLScriptElement.</summary>
        Public ReadOnly Property DomElement As Object
            Get
                If _dom Is Nothing Then _dom = New DomElementView(Me)
                Return _dom
            End Get
        End Property

        Private Property OpenTag As String
            Get
                Return If(_doc Is Nothing, _open, _doc.GetPart(_tag, "open"))
            End Get
            Set(value As String)
                If _doc Is Nothing Then _open = value Else _doc.SetPart(_tag, "open", value)
            End Set
        End Property

        Private Shared ReadOnly StyleAttribute As New Regex("\sstyle\s*=\s*(""(?<v>[^""]*)""|'(?<v>[^']*)'|(?<v>[^\s>]*))", RegexOptions.IgnoreCase)

        ''' <summary>The declarations of the open tag's style attribute, as "name: value" texts.</summary>
        Private Function StyleDeclarations() As List(Of String)
            Dim m As Match = StyleAttribute.Match(OpenTag)
            Dim list As New List(Of String)
            If m.Success Then
                For Each d As String In m.Groups("v").Value.Split(";"c)
                    If d.Contains(":") Then list.Add(d.Trim())
                Next
            End If
            Return list
        End Function

        Friend Function GetStyle(name As String) As String
            For Each d As String In StyleDeclarations()
                If String.Equals(d.Substring(0, d.IndexOf(":"c)).Trim(), name, StringComparison.OrdinalIgnoreCase) Then Return d.Substring(d.IndexOf(":"c) + 1).Trim()
            Next
            Return Nothing
        End Function

        ''' <summary>Sets one declaration in the open tag's style attribute (an empty value removes it).</summary>
        Friend Sub SetStyle(name As String, value As String)
            Dim list As List(Of String) = StyleDeclarations()
            list.RemoveAll(Function(d) String.Equals(d.Substring(0, d.IndexOf(":"c)).Trim(), name, StringComparison.OrdinalIgnoreCase))
            If Not String.IsNullOrEmpty(value) Then list.Add(name & ": " & value.Replace("""", "'"))
            Dim attribute As String = If(list.Count = 0, "", " style=""" & String.Join("; ", list) & """")
            Dim tag As String = OpenTag
            Dim m As Match = StyleAttribute.Match(tag)
            If m.Success Then
                tag = tag.Remove(m.Index, m.Length).Insert(m.Index, attribute)
            Else
                Dim at As Integer = tag.LastIndexOf(">"c)
                If at > 0 AndAlso tag(at - 1) = "/"c Then at -= 1
                tag = tag.Insert(at, attribute)
            End If
            OpenTag = tag
        End Sub

        Private NotInheritable Class DomElementView
            Implements mshtml.IHTMLElement, mshtml.IHTMLScriptElement
            Private ReadOnly _element As HtmlElement

            Public Sub New(element As HtmlElement)
                _element = element
            End Sub

            Public Property innerHTML As String Implements mshtml.IHTMLElement.innerHTML
                Get
                    Return _element.InnerHtml
                End Get
                Set(value As String)
                    _element.InnerHtml = value
                End Set
            End Property

            Public ReadOnly Property style As mshtml.IHTMLStyle Implements mshtml.IHTMLElement.style
                Get
                    Return New StyleView(_element)
                End Get
            End Property

            ''' <summary>A script's text, kept as it is (not HTML-encoded).</summary>
            Public Property text As String Implements mshtml.IHTMLScriptElement.text
                Get
                    Return _element.InnerHtml
                End Get
                Set(value As String)
                    _element.InnerHtml = value
                End Set
            End Property
        End Class

        Private NotInheritable Class StyleView
            Implements mshtml.IHTMLStyle
            Private ReadOnly _element As HtmlElement

            Public Sub New(element As HtmlElement)
                _element = element
            End Sub

            Public Property fontFamily As String Implements mshtml.IHTMLStyle.fontFamily
                Get
                    Return _element.GetStyle("font-family")
                End Get
                Set(value As String)
                    _element.SetStyle("font-family", value)
                End Set
            End Property

            Public Property fontSize As Object Implements mshtml.IHTMLStyle.fontSize
                Get
                    Return _element.GetStyle("font-size")
                End Get
                Set(value As Object)
                    _element.SetStyle("font-size", If(value Is Nothing, Nothing, CStr(value)))
                End Set
            End Property
        End Class
    End Class

    ''' <summary>The elements GetElementsByTagName found.</summary>
    Public Class HtmlElementCollection
        Private ReadOnly _items As HtmlElement()

        Friend Sub New(ParamArray items As HtmlElement())
            _items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As HtmlElement
            Get
                Return _items(index)
            End Get
        End Property
    End Class

End Namespace
