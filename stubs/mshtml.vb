' Stand-in for mshtml, the COM interop of Internet Explorer's HTML editor (Windows only, not to be
' had under Mono). Only the types and members that renlaZo calls, over a DOM kept by AngleSharp. No
' layout, CSS, scripts or network. The selection is what the user's mouse would make: the caret at
' the end of the body until HtmlDocument.SelectElement (a stand-in-only call) selects an element's
' content ("Text") or the element itself ("Control"). Markup is written as Internet Explorer
' writes it: upper-case tag names, attribute values unquoted where they hold only letters, digits
' and #%.-
Imports System.Text.RegularExpressions
Imports AngleSharp
Imports AngleSharp.Dom
Imports AngleSharp.Html.Dom

Namespace Global.mshtml

    ''' <summary>
    ''' Declares no members here, unlike the mshtml interface, which carries the event's details
    ''' such as its source element and key code.
    ''' </summary>
    Public Interface IHTMLEventObj
    End Interface

    Public Interface IHTMLElement
        ReadOnly Property tagName As String
        ReadOnly Property parentElement As IHTMLElement
        Property outerHTML As String
        Function getAttribute(name As String, Optional flags As Integer = 0) As Object
        Sub setAttribute(name As String, value As Object, Optional flags As Integer = 1)
        ReadOnly Property style As HTMLStyle
    End Interface

    Public Interface IHTMLDocument2
        Property designMode As String
        ReadOnly Property selection As IHTMLSelectionObject
    End Interface

    Public Interface IHTMLSelectionObject
        ReadOnly Property type As String
        Function createRange() As Object
    End Interface

    Public Interface IHTMLTxtRange
        Function parentElement() As IHTMLElement
        Property text As String
        Sub pasteHTML(html As String)
        Function execCommand(cmdID As String, Optional showUI As Boolean = False, Optional value As Object = Nothing) As Boolean
        Function queryCommandValue(cmdID As String) As Object
    End Interface

    Public Interface IHTMLControlRange
        Function item(index As Integer) As IHTMLElement
    End Interface

    ''' <summary>
    ''' Writes nodes as Internet Explorer does: &lt;TABLE border=1 width=100%&gt;.
    ''' </summary>
    Friend Class IEMarkupFormatter
        Inherits AngleSharp.Html.HtmlMarkupFormatter
        Friend Shared ReadOnly Formatter As New IEMarkupFormatter

        Public Overrides Function OpenTag(element As IElement, selfClosing As Boolean) As String
            Dim sb As New System.Text.StringBuilder("<" & element.TagName.ToUpper)
            For Each a As IAttr In element.Attributes
                sb.Append(" " & a.Name & "=")
                If Regex.IsMatch(a.Value, "^[A-Za-z0-9#%.\-]+$") Then
                    sb.Append(a.Value)
                Else
                    sb.Append("""" & a.Value.Replace("&", "&amp;").Replace("""", "&quot;") & """")
                End If
            Next
            Return sb.Append(">").ToString
        End Function

        Public Overrides Function CloseTag(element As IElement, selfClosing As Boolean) As String
            If selfClosing OrElse element.Flags.HasFlag(NodeFlags.SelfClosing) Then Return ""
            Return "</" & element.TagName.ToUpper & ">"
        End Function

        Friend Shared Function Html(node As INode) As String
            Return node.ToHtml(Formatter)
        End Function

        Friend Shared Function InnerHtml(node As INode) As String
            Return String.Concat(node.ChildNodes.Select(Function(c) c.ToHtml(Formatter)))
        End Function
    End Class

    ''' <summary>
    ''' The element's style attribute as a list of declarations, "width: 50%; float: left".
    ''' </summary>
    Public Class HTMLStyle
        Private ReadOnly node As IElement

        Friend Sub New(node As IElement)
            Me.node = node
        End Sub

        Private Function Declarations() As List(Of String())
            Return (If(node.GetAttribute("style"), "")).Split(";"c).Where(Function(d) d.Contains(":")).
                Select(Function(d) New String() {d.Substring(0, d.IndexOf(":")).Trim, d.Substring(d.IndexOf(":") + 1).Trim}).ToList
        End Function

        Public Function getAttribute(name As String, Optional flags As Integer = 0) As Object
            ' A property missing from the style attribute gives Nothing here, where Internet
            ' Explorer's style object gives an empty string.
            Return Declarations.Where(Function(d) String.Equals(d(0), name, StringComparison.OrdinalIgnoreCase)).Select(Function(d) d(1)).FirstOrDefault
        End Function

        Public Sub setAttribute(name As String, value As Object, Optional flags As Integer = 1)
            Dim list = Declarations()
            list.RemoveAll(Function(d) String.Equals(d(0), name, StringComparison.OrdinalIgnoreCase))
            If value IsNot Nothing AndAlso CStr(value) <> "" Then list.Add(New String() {name, CStr(value)})
            If list.Count = 0 Then
                node.RemoveAttribute("style")
            Else
                node.SetAttribute("style", String.Join("; ", list.Select(Function(d) d(0) & ": " & d(1))))
            End If
        End Sub

        ''' <summary>
        ''' Gives True even when no such declaration was there, where Internet Explorer reports
        ''' whether one was removed.
        ''' </summary>
        Public Function removeAttribute(name As String, Optional flags As Integer = 1) As Boolean
            setAttribute(name, Nothing)
            Return True
        End Function

        Public Property width As String
            Get
                Return getAttribute("width")
            End Get
            Set(value As String)
                setAttribute("width", value)
            End Set
        End Property

        Public Property height As String
            Get
                Return getAttribute("height")
            End Get
            Set(value As String)
                setAttribute("height", value)
            End Set
        End Property

        Public Property styleFloat As String
            Get
                Return getAttribute("float")
            End Get
            Set(value As String)
                setAttribute("float", value)
            End Set
        End Property
    End Class

    Public Class HTMLElementCollection
        Implements IEnumerable
        Private ReadOnly items As List(Of Object)

        Friend Sub New(nodes As IEnumerable(Of IElement))
            ' Taken once, when the collection is built: rows or cells added or deleted later do
            ' not show in it, unlike Internet Explorer's live collections.
            items = nodes.Select(Function(n) CObj(HTMLDocument.Wrap(n))).ToList
        End Sub

        Public ReadOnly Property length As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function item(index As Integer) As Object
            ' An index outside 0 to length - 1 throws ArgumentOutOfRangeException here, where
            ' Internet Explorer's item gives null.
            Return items(index)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator
        End Function
    End Class

    ''' <summary>
    ''' Any element without a class of its own; the others inherit its members.
    ''' </summary>
    Public Class HTMLGenericElement
        Implements IHTMLElement
        Friend ReadOnly Node As IElement

        Friend Sub New(node As IElement)
            Me.Node = node
        End Sub

        Protected Function Attr(name As String) As String
            Return Node.GetAttribute(name)
        End Function

        ''' <summary>An empty value removes the attribute.</summary>
        Protected Sub SetAttr(name As String, value As Object)
            If value Is Nothing OrElse CStr(value) = "" Then
                Node.RemoveAttribute(name)
            Else
                Node.SetAttribute(name, CStr(value))
            End If
        End Sub

        Public ReadOnly Property tagName As String Implements IHTMLElement.tagName
            Get
                Return Node.TagName.ToUpper
            End Get
        End Property

        Public ReadOnly Property parentElement As IHTMLElement Implements IHTMLElement.parentElement
            Get
                Return HTMLDocument.Wrap(Node.ParentElement)
            End Get
        End Property

        Public Property outerHTML As String Implements IHTMLElement.outerHTML
            Get
                Return IEMarkupFormatter.Html(Node)
            End Get
            Set(value As String)
                Node.OuterHtml = value
            End Set
        End Property

        Public Function getAttribute(name As String, Optional flags As Integer = 0) As Object Implements IHTMLElement.getAttribute
            Return Attr(name)
        End Function

        Public Sub setAttribute(name As String, value As Object, Optional flags As Integer = 1) Implements IHTMLElement.setAttribute
            Node.SetAttribute(name, CStr(value))
        End Sub

        Public ReadOnly Property style As HTMLStyle Implements IHTMLElement.style
            Get
                Return New HTMLStyle(Node)
            End Get
        End Property
    End Class

    Public Class HTMLAnchorElement
        Inherits HTMLGenericElement
        Friend Sub New(node As IElement)
            MyBase.New(node)
        End Sub

        Public ReadOnly Property href As String
            Get
                ' The attribute as written, such as a relative path, where Internet Explorer gives
                ' the resolved absolute URL.
                Return Attr("href")
            End Get
        End Property
    End Class

    Public Class HTMLImg
        Inherits HTMLGenericElement
        Friend Sub New(node As IElement)
            MyBase.New(node)
        End Sub

        ''' <summary>
        ''' Reads back as a URL: a local path p gives "file:///" &amp; p with "\" turned into "/";
        ''' data:, http: and file: URLs come back as they are.
        ''' </summary>
        Public Property src As String
            Get
                Dim s As String = If(Attr("src"), "")
                If Regex.IsMatch(s, "^[A-Za-z][A-Za-z0-9+.\-]+:") Then Return s
                Return "file:///" & s.Replace("\", "/")
            End Get
            Set(value As String)
                Node.SetAttribute("src", value)
            End Set
        End Property

        Public Property alt As String
            Get
                Return Attr("alt")
            End Get
            Set(value As String)
                SetAttr("alt", value)
            End Set
        End Property

        Public Property border As Object
            Get
                Return Attr("border")
            End Get
            Set(value As Object)
                SetAttr("border", value)
            End Set
        End Property

        ''' <summary>The style or attribute pixel value, else the picture's own size.</summary>
        Private Function Extent(name As String, fromPicture As Func(Of Image, Integer)) As Integer
            ' Val reads the leading number, so a style width of "50%" counts as 50 pixels and
            ' "120px" as 120, where Internet Explorer lays the image out. A picture that cannot be
            ' read gives 0.
            Dim v As Integer = Val(If(style.getAttribute(name), If(Attr(name), "")))
            If v > 0 Then Return v
            Try
                Dim s As String = src
                Dim pic As Image
                If s.StartsWith("data:") Then
                    pic = Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String(s.Substring(s.IndexOf(",") + 1))))
                Else
                    pic = Image.FromFile(Uri.UnescapeDataString(s.Substring(8)))
                End If
                Using pic
                    Return fromPicture(pic)
                End Using
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Read-only here and taken from style, attribute or picture file, where Internet
        ''' Explorer's img.width can also be set.
        ''' </summary>
        Public ReadOnly Property width As Integer
            Get
                Return Extent("width", Function(p) p.Width)
            End Get
        End Property

        Public ReadOnly Property height As Integer
            Get
                Return Extent("height", Function(p) p.Height)
            End Get
        End Property

        Public ReadOnly Property clientWidth As Integer
            Get
                ' The same as width here, where Internet Explorer measures the laid-out box.
                Return width
            End Get
        End Property
    End Class

    ''' <summary>What a table and its cells both carry.</summary>
    Public MustInherit Class HTMLTablePart
        Inherits HTMLGenericElement
        Friend Sub New(node As IElement)
            MyBase.New(node)
        End Sub

        Public Property width As Object
            Get
                Return Attr("width")
            End Get
            Set(value As Object)
                SetAttr("width", value)
            End Set
        End Property

        Public Property align As String
            Get
                Return Attr("align")
            End Get
            Set(value As String)
                SetAttr("align", value)
            End Set
        End Property

        Public Property bgColor As Object
            Get
                Return Attr("bgcolor")
            End Get
            Set(value As Object)
                SetAttr("bgcolor", value)
            End Set
        End Property
    End Class

    Public Class HTMLTable
        Inherits HTMLTablePart
        Friend Sub New(node As IElement)
            MyBase.New(node)
        End Sub

        Private ReadOnly Property Table As IHtmlTableElement
            Get
                Return Node
            End Get
        End Property

        Public ReadOnly Property rows As HTMLElementCollection
            Get
                Return New HTMLElementCollection(Table.Rows)
            End Get
        End Property

        Public ReadOnly Property cells As HTMLElementCollection
            Get
                Return New HTMLElementCollection(Table.Rows.SelectMany(Function(r) r.Cells))
            End Get
        End Property

        Public Function insertRow(Optional index As Integer = -1) As Object
            Return HTMLDocument.Wrap(Table.InsertRowAt(index))
        End Function

        Public Sub deleteRow(index As Integer)
            Table.RemoveRowAt(index)
        End Sub

        Public Property border As Object
            Get
                Return Attr("border")
            End Get
            Set(value As Object)
                SetAttr("border", value)
            End Set
        End Property

        Public Property cellPadding As Object
            Get
                Return Attr("cellpadding")
            End Get
            Set(value As Object)
                SetAttr("cellpadding", value)
            End Set
        End Property

        Public Property cellSpacing As Object
            Get
                Return Attr("cellspacing")
            End Get
            Set(value As Object)
                SetAttr("cellspacing", value)
            End Set
        End Property
    End Class

    Public Class HTMLTableRow
        Inherits HTMLGenericElement
        Friend Sub New(node As IElement)
            MyBase.New(node)
        End Sub

        Public ReadOnly Property cells As HTMLElementCollection
            Get
                Return New HTMLElementCollection(DirectCast(Node, IHtmlTableRowElement).Cells)
            End Get
        End Property

        Public Function insertCell(Optional index As Integer = -1) As Object
            Return HTMLDocument.Wrap(DirectCast(Node, IHtmlTableRowElement).InsertCellAt(index))
        End Function

        Public Sub deleteCell(index As Integer)
            DirectCast(Node, IHtmlTableRowElement).RemoveCellAt(index)
        End Sub
    End Class

    Public Class HTMLTableCell
        Inherits HTMLTablePart
        Friend Sub New(node As IElement)
            MyBase.New(node)
        End Sub

        Public ReadOnly Property cellIndex As Integer
            Get
                Return DirectCast(Node, IHtmlTableCellElement).Index
            End Get
        End Property

        Public Property vAlign As String
            Get
                Return Attr("valign")
            End Get
            Set(value As String)
                SetAttr("valign", value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The document's one selection, which is its own text range or control range.
    ''' </summary>
    Public Class HTMLSelection
        Implements IHTMLSelectionObject, IHTMLTxtRange, IHTMLControlRange
        Private ReadOnly doc As HTMLDocument
        ''' <summary>Nothing while the caret stands at the end of the body.</summary>
        Friend Node As IElement
        Friend IsControl As Boolean

        Friend Sub New(doc As HTMLDocument)
            Me.doc = doc
        End Sub

        ''' <summary>The selected element, or the body for the caret.</summary>
        Friend ReadOnly Property Container As IElement
            Get
                Return If(Node, doc.Dom.Body)
            End Get
        End Property

        Public ReadOnly Property type As String Implements IHTMLSelectionObject.type
            Get
                Return If(Node Is Nothing, "None", If(IsControl, "Control", "Text"))
            End Get
        End Property

        Public Function createRange() As Object Implements IHTMLSelectionObject.createRange
            ' Gives the selection object itself, so every range shares the one selection and its
            ' later changes, where Internet Explorer makes a new range object on each call.
            Return Me
        End Function

        Public Function item(index As Integer) As IHTMLElement Implements IHTMLControlRange.item
            ' The index is ignored: the selected node comes back for any index, where Internet
            ' Explorer's control range gives the element at that position.
            Return HTMLDocument.Wrap(Node)
        End Function

        Public Function parentElement() As IHTMLElement Implements IHTMLTxtRange.parentElement
            Return HTMLDocument.Wrap(Container)
        End Function

        Public Property text As String Implements IHTMLTxtRange.text
            Get
                Return If(Node Is Nothing, "", Node.TextContent)
            End Get
            Set(value As String)
                doc.Change()
                doc.InsertAtSelection(doc.Dom.CreateTextNode(value))
            End Set
        End Property

        Public Sub pasteHTML(html As String) Implements IHTMLTxtRange.pasteHTML
            doc.Change()
            Dim holder = doc.Dom.CreateElement("div")
            holder.InnerHtml = html
            doc.InsertAtSelection(holder.ChildNodes.ToArray)
        End Sub

        Public Function execCommand(cmdID As String, Optional showUI As Boolean = False, Optional value As Object = Nothing) As Boolean Implements IHTMLTxtRange.execCommand
            Return doc.execCommand(cmdID, showUI, value)
        End Function

        Public Function queryCommandValue(cmdID As String) As Object Implements IHTMLTxtRange.queryCommandValue
            Return doc.queryCommandValue(cmdID)
        End Function
    End Class

    Public Class HTMLDocument
        Implements IHTMLDocument2
        Friend Dom As IHtmlDocument
        Private ReadOnly undoStates As New Stack(Of String), redoStates As New Stack(Of String)
        Private ReadOnly _selection As New HTMLSelection(Me)

        ' What each editing command does: its kind, then the tag and attribute it uses.
        Private Shared ReadOnly Commands As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"Bold", {"inline", "B"}}, {"Italic", {"inline", "I"}}, {"Underline", {"inline", "U"}},
            {"Subscript", {"inline", "SUB"}}, {"Superscript", {"inline", "SUP"}},
            {"ForeColor", {"inline", "FONT", "color"}}, {"FontSize", {"inline", "FONT", "size"}},
            {"FontName", {"inline", "FONT", "face"}}, {"CreateLink", {"inline", "A", "href"}},
            {"UnLink", {"unwrap", "A"}}, {"RemoveFormat", {"unwrap", "B I U SUB SUP FONT STRONG EM STRIKE S"}},
            {"InsertOrderedList", {"list", "OL"}}, {"InsertUnOrderedList", {"list", "UL"}},
            {"JustifyLeft", {"align", "left"}}, {"JustifyCenter", {"align", "center"}}, {"JustifyRight", {"align", "right"}},
            {"Indent", {"block", "BLOCKQUOTE"}}, {"Outdent", {"unwrap", "BLOCKQUOTE"}},
            {"InsertHorizontalRule", {"insert", "HR"}}, {"InsertImage", {"insert", "IMG", "src"}},
            {"Cut", {"cut"}}, {"Copy", {"copy"}}, {"Paste", {"paste"}}, {"Undo", {"undo"}}, {"Redo", {"redo"}}}

        Private Shared ReadOnly Paragraphs As String() = {"P", "DIV", "H1", "H2", "H3", "H4", "H5", "H6", "BLOCKQUOTE", "PRE"}
        Private Shared ReadOnly Blocks As String() = Paragraphs.Concat({"LI", "TD", "TH"}).ToArray

        Friend Sub New(markup As String)
            Load(markup)
        End Sub

        ''' <summary>Replaces the whole document; the caret goes to the end of the new body.</summary>
        Friend Sub Load(markup As String)
            Dom = New AngleSharp.Html.Parser.HtmlParser().ParseDocument(markup)
            _selection.Node = Nothing
        End Sub

        ''' <summary>
        ''' Each call makes a new wrapper, so two lookups of one element are not the same object and
        ''' Is gives False, unlike Internet Explorer's DOM.
        ''' </summary>
        Friend Shared Function Wrap(node As IElement) As IHTMLElement
            If node Is Nothing Then Return Nothing
            Select Case node.TagName.ToUpper
                Case "IMG" : Return New HTMLImg(node)
                Case "TABLE" : Return New HTMLTable(node)
                Case "TR" : Return New HTMLTableRow(node)
                Case "TD", "TH" : Return New HTMLTableCell(node)
                Case "A" : Return New HTMLAnchorElement(node)
                Case Else : Return New HTMLGenericElement(node)
            End Select
        End Function

        ''' <summary>
        ''' A stored value only: nothing here reads it and execCommand edits either way, where in
        ''' Internet Explorer "On" turns on editing of the document.
        ''' </summary>
        Public Property designMode As String = "Off" Implements IHTMLDocument2.designMode

        Public ReadOnly Property selection As IHTMLSelectionObject Implements IHTMLDocument2.selection
            Get
                Return _selection
            End Get
        End Property

        Friend Sub [Select](node As IElement, asControl As Boolean)
            _selection.Node = node
            _selection.IsControl = asControl
        End Sub

        ''' <summary>Keeps the body as it is before a change, for Undo.</summary>
        Friend Sub Change()
            undoStates.Push(Dom.Body.InnerHtml)
            redoStates.Clear()
        End Sub

        ''' <summary>
        ''' Puts nodes in place of the selection: the selected content, the selected control, or
        ''' at the caret.
        ''' </summary>
        Friend Sub InsertAtSelection(ParamArray nodes As INode())
            Dim sel = _selection
            If sel.Node Is Nothing Then
                Dom.Body.Append(nodes)
            ElseIf sel.IsControl Then
                sel.Node.Replace(nodes)
                sel.Node = Nothing
            Else
                sel.Node.InnerHtml = ""
                sel.Node.Append(nodes)
            End If
        End Sub

        Private Function WrapNode(node As IElement, tag As String) As IElement
            Dim wrapper = Dom.CreateElement(tag)
            node.Replace(wrapper)
            wrapper.AppendChild(node)
            Return wrapper
        End Function

        ''' <summary>
        ''' Wraps the selected control, or the content of el, into a new element tag.
        ''' </summary>
        Private Function WrapContent(el As IElement, tag As String) As IElement
            If _selection.IsControl And el Is _selection.Node Then Return WrapNode(el, tag)
            Dim wrapper = Dom.CreateElement(tag)
            wrapper.Append(el.ChildNodes.ToArray)
            el.AppendChild(wrapper)
            Return wrapper
        End Function

        Private Function Ancestors(el As IElement) As IEnumerable(Of IElement)
            Dim list As New List(Of IElement)
            While el IsNot Nothing AndAlso el IsNot Dom.Body
                list.Add(el)
                el = el.ParentElement
            End While
            Return list
        End Function

        ''' <summary>
        ''' The elements that hold all of the selection: those inside the selected content that
        ''' enclose the whole of it, outermost first, then the container and its ancestors.
        ''' </summary>
        Private Function Enclosing() As List(Of IElement)
            Dim list As New List(Of IElement)
            Dim inner = _selection.Container
            While _selection.Node IsNot Nothing AndAlso Not _selection.IsControl AndAlso inner.ChildNodes.Length = 1 AndAlso inner.FirstElementChild IsNot Nothing
                inner = inner.FirstElementChild
                list.Add(inner)
            End While
            list.AddRange(Ancestors(_selection.Container))
            Return list
        End Function

        Public Function execCommand(cmdID As String, Optional showUI As Boolean = False, Optional value As Object = Nothing) As Boolean
            If Not Commands.ContainsKey(cmdID) Then Return False
            Dim cmd = Commands(cmdID)
            Dim sel = _selection
            Dim el = sel.Container
            If Not {"copy", "undo", "redo"}.Contains(cmd(0)) Then Change()
            Select Case cmd(0)
                Case "inline"
                    If sel.Node IsNot Nothing Then
                        ' A FONT or A that holds the whole selection takes the new value itself.
                        Dim wrapper = If(cmd.Length > 2, Enclosing().FirstOrDefault(Function(e) e.TagName.ToUpper = cmd(1)), Nothing)
                        ' A new wrapper each time, so Bold on content already bold adds a second B
                        ' rather than removing it, as Internet Explorer's toggle would.
                        If wrapper Is Nothing Then wrapper = WrapContent(el, cmd(1))
                        If cmd.Length > 2 Then wrapper.SetAttribute(cmd(2), CStr(value))
                    ElseIf cmd(1) = "A" Then
                        Dim link = Dom.CreateElement("A")
                        link.SetAttribute("href", CStr(value))
                        link.TextContent = CStr(value)
                        InsertAtSelection(link)
                    End If
                Case "block", "list", "align"
                    ' A paragraph is indented or turned into a list item as a whole; a cell, list
                    ' item or the body keeps its place and its content is wrapped.
                    Dim block = Ancestors(el).FirstOrDefault(Function(b) Blocks.Contains(b.TagName.ToUpper))
                    Dim whole = block IsNot Nothing AndAlso Paragraphs.Contains(block.TagName.ToUpper)
                    If cmd(0) = "align" Then
                        If block Is Nothing Then block = WrapContent(el, "P")
                        block.SetAttribute("align", cmd(1))
                    ElseIf cmd(0) = "block" Then
                        If whole Then WrapNode(block, cmd(1)) Else WrapContent(If(block, el), cmd(1))
                    ElseIf whole Then
                        Dim li = Dom.CreateElement("LI")
                        li.Append(block.ChildNodes.ToArray)
                        block.Replace(li)
                        WrapNode(li, cmd(1))
                        If sel.Node Is block Then sel.Node = li
                    Else
                        WrapNode(WrapContent(If(block, el), "LI"), cmd(1))
                    End If
                Case "unwrap"
                    If sel.Node Is Nothing Then Return False
                    Dim tags = cmd(1).Split(" "c)
                    For Each f In Ancestors(el).Concat(el.QuerySelectorAll("*").ToArray).Where(Function(e) tags.Contains(e.TagName.ToUpper)).ToArray
                        If f Is sel.Node Then sel.Node = f.ParentElement
                        f.Replace(f.ChildNodes.ToArray)
                    Next
                Case "insert"
                    Dim newElement = Dom.CreateElement(cmd(1))
                    If cmd.Length > 2 Then newElement.SetAttribute(cmd(2), CStr(value))
                    InsertAtSelection(newElement)
                Case "copy", "cut"
                    ' Only plain text, the selected element's text content, goes to the clipboard
                    ' here, where Internet Explorer also copies the formatting.
                    If sel.text <> "" Then Clipboard.SetText(sel.text)
                    If cmd(0) = "cut" And sel.Node IsNot Nothing Then InsertAtSelection()
                Case "paste"
                    ' The clipboard's text goes in as one text node, so markup on the clipboard
                    ' arrives as literal text, where Internet Explorer pastes formatted content.
                    InsertAtSelection(Dom.CreateTextNode(Clipboard.GetText))
                Case "undo", "redo"
                    Dim from = If(cmd(0) = "undo", undoStates, redoStates)
                    Dim other = If(cmd(0) = "undo", redoStates, undoStates)
                    If from.Count = 0 Then Return False
                    other.Push(Dom.Body.InnerHtml)
                    Dom.Body.InnerHtml = from.Pop
                    sel.Node = Nothing
            End Select
            Return True
        End Function

        ''' <summary>
        ''' ForeColor: the colour of the FONT around the selection as an Integer in Internet
        ''' Explorer's BGR order; FontSize: its size. DBNull where there is none.
        ''' </summary>
        Public Function queryCommandValue(cmdID As String) As Object
            ' Any command other than ForeColor is read as FontSize, so FontName gives the size
            ' here, where Internet Explorer answers each command for itself.
            Dim name As String = If(cmdID.ToLower = "forecolor", "color", "size")
            Dim font = Enclosing().FirstOrDefault(Function(e) e.TagName.ToUpper = "FONT" AndAlso e.HasAttribute(name))
            If font Is Nothing Then Return DBNull.Value
            If name = "size" Then Return CInt(Val(font.GetAttribute(name)))
            Dim c As Color = ColorTranslator.FromHtml(font.GetAttribute(name))
            Return c.R + c.G * 256 + c.B * 65536
        End Function
    End Class

End Namespace
