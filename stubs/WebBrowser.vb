' Stand-in for System.Windows.Forms.WebBrowser and its HtmlDocument, HtmlElement and
' HtmlElementCollection, which drive Internet Explorer on Windows; Mono's WebBrowser has no engine
' here. Compiled into renlaZo, where these types take precedence over Mono's. The document is kept
' by the mshtml stand-in (stubs/mshtml.vb) over AngleSharp; the control paints the body's text and
' nothing more.
Imports AngleSharp.Dom

Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits Control
        Private _document As HtmlDocument

        Public Sub New()
            BackColor = Color.White
            Navigate("")
        End Sub

        Public Property AllowNavigation As Boolean
        Public Property AllowWebBrowserDrop As Boolean
        Public Property ScriptErrorsSuppressed As Boolean
        Public Property Url As Uri

        Public ReadOnly Property Document As HtmlDocument
            Get
                Return _document
            End Get
        End Property

        ''' <summary>Only about:blank, which "" stands for: an empty document.</summary>
        Public Sub Navigate(urlString As String)
            _document = New HtmlDocument(New mshtml.HTMLDocument(""))
            Url = New Uri("about:blank")
        End Sub

        Public ReadOnly Property DocumentText As String
            Get
                Return mshtml.IEMarkupFormatter.Html(_document.Dom.Dom.DocumentElement)
            End Get
        End Property

        ''' <summary>The browser object; its document is the DomDocument.</summary>
        Public ReadOnly Property ActiveXInstance As Object
            Get
                Return New WebBrowserActiveX With {.document = _document.DomDocument}
            End Get
        End Property

        Public Class WebBrowserActiveX
            Public document As Object
        End Class

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, _document.Dom.Dom.Body.TextContent, Font, ClientRectangle, ForeColor, TextFormatFlags.WordBreak)
        End Sub
    End Class

    Public NotInheritable Class HtmlDocument
        Friend ReadOnly Dom As mshtml.HTMLDocument

        Friend Sub New(dom As mshtml.HTMLDocument)
            Me.Dom = dom
        End Sub

        Public ReadOnly Property DomDocument As Object
            Get
                Return Dom
            End Get
        End Property

        Public ReadOnly Property Body As HtmlElement
            Get
                Return HtmlElement.Wrap(Dom.Dom.Body)
            End Get
        End Property

        Public ReadOnly Property Images As HtmlElementCollection
            Get
                Return New HtmlElementCollection(Dom.Dom.Images)
            End Get
        End Property

        Public ReadOnly Property Links As HtmlElementCollection
            Get
                Return New HtmlElementCollection(Dom.Dom.Links)
            End Get
        End Property

        Public Property Title As String
            Get
                Return Dom.Dom.Title
            End Get
            Set(value As String)
                Dom.Dom.Title = value
            End Set
        End Property

        Public Function ExecCommand(command As String, showUI As Boolean, value As Object) As Boolean
            Return Dom.execCommand(command, showUI, value)
        End Function

        Public Function CreateElement(elementTag As String) As HtmlElement
            Return HtmlElement.Wrap(Dom.Dom.CreateElement(elementTag))
        End Function

        Public Function GetElementById(id As String) As HtmlElement
            Return HtmlElement.Wrap(Dom.Dom.GetElementById(id))
        End Function

        Public Function GetElementsByTagName(tagName As String) As HtmlElementCollection
            Return New HtmlElementCollection(Dom.Dom.GetElementsByTagName(tagName))
        End Function

        ''' <summary>Replaces the document with the given markup.</summary>
        Public Sub Write(text As String)
            Dom.Load(text)
        End Sub

        ''' <summary>
        ''' Stand-in only, in place of the user's mouse: selects the element's content ("Text"),
        ''' or the element itself ("Control"); Nothing puts the caret at the end of the body.
        ''' </summary>
        Public Sub SelectElement(element As HtmlElement, Optional asControl As Boolean = False)
            Dom.Select(element?.Node, asControl)
        End Sub
    End Class

    Public NotInheritable Class HtmlElement
        Friend ReadOnly Node As IElement

        Private Sub New(node As IElement)
            Me.Node = node
        End Sub

        Friend Shared Function Wrap(node As IElement) As HtmlElement
            Return If(node Is Nothing, Nothing, New HtmlElement(node))
        End Function

        Public Property InnerHtml As String
            Get
                Return mshtml.IEMarkupFormatter.InnerHtml(Node)
            End Get
            Set(value As String)
                Node.InnerHtml = value
            End Set
        End Property

        ''' <summary>
        ''' As in IE: block elements and BR end their line, a paragraph with a blank line; line breaks
        ''' at the very end are left off.
        ''' </summary>
        Public ReadOnly Property InnerText As String
            Get
                Return TextOf(Node).TrimEnd(vbCr, vbLf)
            End Get
        End Property

        Private Shared Function TextOf(node As INode) As String
            If node.NodeType = NodeType.Text Then Return node.TextContent
            Dim text = String.Concat(node.ChildNodes.Select(AddressOf TextOf))
            Select Case node.NodeName
                Case "P" : Return text & vbCrLf & vbCrLf
                Case "BR", "DIV", "LI", "TR", "H1", "H2", "H3", "H4", "H5", "H6", "BLOCKQUOTE" : Return text & vbCrLf
            End Select
            Return text
        End Function

        Public Property OuterHtml As String
            Get
                Return mshtml.IEMarkupFormatter.Html(Node)
            End Get
            Set(value As String)
                Node.OuterHtml = value
            End Set
        End Property

        Public ReadOnly Property Parent As HtmlElement
            Get
                Return Wrap(Node.ParentElement)
            End Get
        End Property

        Public ReadOnly Property DomElement As Object
            Get
                Return mshtml.HTMLDocument.Wrap(Node)
            End Get
        End Property

        Public Property Id As String
            Get
                Return Node.Id
            End Get
            Set(value As String)
                Node.Id = value
            End Set
        End Property

        Public Function AppendChild(newElement As HtmlElement) As HtmlElement
            Node.AppendChild(newElement.Node)
            Return newElement
        End Function

        Public Sub SetAttribute(attributeName As String, value As String)
            Node.SetAttribute(attributeName, value)
        End Sub
    End Class

    ''' <summary>A snapshot: changing the document while looping over it keeps the loop going.</summary>
    Public NotInheritable Class HtmlElementCollection
        Implements IEnumerable
        Private ReadOnly items As List(Of HtmlElement)

        Friend Sub New(nodes As IEnumerable(Of IElement))
            items = nodes.Select(Function(n) HtmlElement.Wrap(n)).ToList
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As HtmlElement
            Get
                Return items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator
        End Function
    End Class

End Namespace
