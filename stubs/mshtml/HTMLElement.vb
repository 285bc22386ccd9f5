' Part of the stand-in for Internet Explorer's HTML DOM (mshtml): the element object shared by
' all tags, the comment element and the inline style object.
Imports System.Collections.Generic
Imports System.Linq
Imports AngleSharp.Dom

Namespace mshtml

    ''' <summary>
    ''' Stand-in for one element node. Tags with interfaces of their own get a derived class
    ''' (Create). All members are public so that late binding on an Object finds them.
    ''' </summary>
    Public Class HTMLElement
        Implements IHTMLElement, IHTMLElement2, IHTMLDOMNode

        Friend ReadOnly Owner As HTMLDocument
        Friend ReadOnly Node As INode
        Private mStyle As HTMLStyle

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            Owner = iDocument
            Node = iNode
        End Sub

        Friend Shared Function Create(ByVal iDocument As HTMLDocument, ByVal iNode As INode) As HTMLElement
            If TypeOf iNode Is IComment Then Return New HTMLCommentElement(iDocument, iNode)
            If Not TypeOf iNode Is IElement Then Return Nothing
            Select Case CType(iNode, IElement).LocalName.ToUpperInvariant
                Case "TABLE" : Return New HTMLTable(iDocument, iNode)
                Case "THEAD", "TBODY", "TFOOT" : Return New HTMLTableSection(iDocument, iNode)
                Case "TR" : Return New HTMLTableRow(iDocument, iNode)
                Case "TD", "TH" : Return New HTMLTableCell(iDocument, iNode)
                Case "HEAD" : Return New HTMLHeadElement(iDocument, iNode)
                Case "TITLE" : Return New HTMLTitleElement(iDocument, iNode)
                Case "LINK" : Return New HTMLLinkElement(iDocument, iNode)
                Case "A" : Return New HTMLAnchorElement(iDocument, iNode)
                Case "BODY" : Return New HTMLBody(iDocument, iNode)
                Case "DIV" : Return New HTMLDivElement(iDocument, iNode)
                Case "IMG" : Return New HTMLImg(iDocument, iNode)
                Case "LABEL" : Return New HTMLLabelElement(iDocument, iNode)
                Case "META" : Return New HTMLMetaElement(iDocument, iNode)
                Case "IFRAME" : Return New HTMLIFrame(iDocument, iNode)
                Case "SPAN" : Return New HTMLSpanElement(iDocument, iNode)
                Case "SCRIPT" : Return New HTMLScriptElement(iDocument, iNode)
                Case Else : Return New HTMLElement(iDocument, iNode)
            End Select
        End Function

        ''' <summary>The node as an element; Nothing for a comment.</summary>
        Friend ReadOnly Property Element() As IElement
            Get
                Return TryCast(Node, IElement)
            End Get
        End Property

#Region "Attribute helpers"
        ''' <summary>The attribute's text, Nothing when it is not set.</summary>
        Friend Function GetAttr(ByVal iName As String) As String
            If Element Is Nothing Then Return Nothing
            Return Element.GetAttribute(iName)
        End Function

        ''' <summary>Text of an attribute read as an Object property: "" when it is not set.</summary>
        Friend Function GetObjectAttr(ByVal iName As String) As Object
            Dim lValue As String = GetAttr(iName)
            If lValue Is Nothing Then Return ""
            Return lValue
        End Function

        Friend Function GetIntegerAttr(ByVal iName As String) As Integer
            Dim lValue As Integer
            Integer.TryParse(GetAttr(iName), lValue)
            Return lValue
        End Function

        ''' <summary>Writes a property's attribute; Nothing or "" removes it.</summary>
        Friend Sub SetAttr(ByVal iName As String, ByVal iValue As Object)
            If Element Is Nothing Then Return
            Dim lValue As String = Convert.ToString(iValue)
            If String.IsNullOrEmpty(lValue) Then
                Element.RemoveAttribute(iName)
            Else
                Element.SetAttribute(iName, lValue)
            End If
        End Sub

        ''' <summary>As IE does, refuses a length that is not empty, auto, or a number with an optional CSS unit or %.</summary>
        Friend Shared Sub CheckLength(ByVal iValue As Object)
            If Not Text.RegularExpressions.Regex.IsMatch(Convert.ToString(iValue).Trim, "^(auto|(\d+\.?\d*|\.\d+)(px|pt|pc|in|cm|mm|em|ex|%)?)?$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid length: " & Convert.ToString(iValue), "value")
            End If
        End Sub

        Friend Function NewCollection(ByVal iQuery As Func(Of IEnumerable(Of INode))) As HTMLElementCollection
            Return New HTMLElementCollection(Owner, iQuery)
        End Function
#End Region

#Region "IHTMLElement"
        ''' <summary>
        ''' lFlags is ignored here and name matching is left to AngleSharp. In mshtml, lFlags 1
        ''' matches the attribute name case-sensitively and 0 matches it case-insensitively.
        ''' </summary>
        Public Overridable Sub setAttribute(ByVal strAttributeName As String, ByVal AttributeValue As Object, Optional ByVal lFlags As Integer = 1) Implements IHTMLElement.setAttribute
            If Element Is Nothing Then Return
            If AttributeValue Is Nothing Then
                Element.RemoveAttribute(strAttributeName)
            Else
                Element.SetAttribute(strAttributeName, Convert.ToString(AttributeValue))
            End If
        End Sub

        ''' <summary>
        ''' lFlags is ignored here. In mshtml it picks case-sensitive matching (1), the value as
        ''' written in the source (2) or a fully expanded URL (4).
        ''' </summary>
        Public Overridable Function getAttribute(ByVal strAttributeName As String, Optional ByVal lFlags As Integer = 0) As Object Implements IHTMLElement.getAttribute
            Return GetAttr(strAttributeName)
        End Function

        Public Property className() As String Implements IHTMLElement.className
            Get
                Return GetAttr("class")
            End Get
            Set(ByVal value As String)
                SetAttr("class", value)
            End Set
        End Property

        Public Property id() As String Implements IHTMLElement.id
            Get
                Return GetAttr("id")
            End Get
            Set(ByVal value As String)
                SetAttr("id", value)
            End Set
        End Property

        Public Overridable ReadOnly Property tagName() As String Implements IHTMLElement.tagName
            Get
                Return Element.LocalName.ToUpperInvariant
            End Get
        End Property

        ''' <summary>Nothing above HTML, whose parent is the document.</summary>
        Public ReadOnly Property parentElement() As IHTMLElement Implements IHTMLElement.parentElement
            Get
                Return Owner.Wrap(Node.ParentElement)
            End Get
        End Property

        Public Property title() As String Implements IHTMLElement.title
            Get
                Return GetAttr("title")
            End Get
            Set(ByVal value As String)
                SetAttr("title", value)
            End Set
        End Property

        Public Property language() As String Implements IHTMLElement.language
            Get
                Return GetAttr("language")
            End Get
            Set(ByVal value As String)
                SetAttr("language", value)
            End Set
        End Property

        Public ReadOnly Property document() As Object Implements IHTMLElement.document
            Get
                Return Owner
            End Get
        End Property

        Public Overridable Property innerHTML() As String Implements IHTMLElement.innerHTML
            Get
                Return IEMarkupFormatter.SerializeChildren(Node)
            End Get
            Set(ByVal value As String)
                Element.InnerHtml = value
            End Set
        End Property

        ''' <summary>Setting replaces the content with one text node.</summary>
        Public Property innerText() As String Implements IHTMLElement.innerText
            Get
                ' This stub returns the DOM's text content, which includes the text of script and
                ' style elements and takes no account of layout. mshtml's innerText gives the
                ' rendered text, with line breaks for block elements.
                Return Node.TextContent
            End Get
            Set(ByVal value As String)
                ' Line breaks in the value stay as plain text in the single text node here,
                ' whereas mshtml turns each one into a BR element.
                Node.TextContent = value
            End Set
        End Property

        Public Overridable Property outerHTML() As String Implements IHTMLElement.outerHTML
            Get
                Return IEMarkupFormatter.Serialize(Node)
            End Get
            Set(ByVal value As String)
                Element.OuterHtml = value
            End Set
        End Property

        ''' <summary>Child elements and, as in IE, child comments.</summary>
        Public ReadOnly Property children() As Object Implements IHTMLElement.children
            Get
                Return NewCollection(Function() Node.ChildNodes.Where(Function(n) TypeOf n Is IElement OrElse TypeOf n Is IComment))
            End Get
        End Property
#End Region

#Region "IHTMLElement2"
        ''' <summary>Descendant elements with that tag name (any case); "*" gives all, comments included.</summary>
        Public Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection Implements IHTMLElement2.getElementsByTagName
            Return NewCollection(Function() Node.GetDescendants.Where(Function(n) _
                If(v = "*", TypeOf n Is IElement OrElse TypeOf n Is IComment, _
                   TypeOf n Is IElement AndAlso String.Equals(CType(n, IElement).LocalName, v, StringComparison.OrdinalIgnoreCase))))
        End Function

        Public Function insertAdjacentElement(ByVal where As String, ByVal insertedElement As IHTMLElement) As IHTMLElement Implements IHTMLElement2.insertAdjacentElement
            Dim lNew As INode = CType(insertedElement, HTMLElement).Node
            Select Case where.ToLowerInvariant
                Case "beforebegin" : Node.Parent.InsertBefore(lNew, Node)
                Case "afterbegin" : Node.InsertBefore(lNew, Node.FirstChild)
                Case "beforeend" : Node.AppendChild(lNew)
                Case "afterend" : Node.Parent.InsertBefore(lNew, Node.NextSibling)
                Case Else : Throw New ArgumentException("Invalid position: " & where, "where")
            End Select
            Return insertedElement
        End Function
#End Region

#Region "IHTMLDOMNode"
        Public Overridable ReadOnly Property nodeName() As String Implements IHTMLDOMNode.nodeName
            Get
                Return tagName
            End Get
        End Property

        ''' <summary>Nothing for HTML, whose parent is the document.</summary>
        Public ReadOnly Property parentNode() As IHTMLDOMNode Implements IHTMLDOMNode.parentNode
            Get
                Return Owner.Wrap(Node.Parent)
            End Get
        End Property

        Public Function removeChild(ByVal oldChild As IHTMLDOMNode) As IHTMLDOMNode Implements IHTMLDOMNode.removeChild
            Node.RemoveChild(CType(oldChild, HTMLElement).Node)
            Return oldChild
        End Function

        ''' <summary>Without fDeep the children stay in the document, in the node's place.</summary>
        Public Function removeNode(Optional ByVal fDeep As Boolean = False) As IHTMLDOMNode Implements IHTMLDOMNode.removeNode
            Dim lParent As INode = Node.Parent
            If Not fDeep Then
                While Node.FirstChild IsNot Nothing
                    lParent.InsertBefore(Node.FirstChild, Node)
                End While
            End If
            lParent.RemoveChild(Node)
            Return Me
        End Function
#End Region

        ''' <summary>The inline style (reached late-bound as element.style).</summary>
        Public ReadOnly Property style() As IHTMLStyle
            Get
                If mStyle Is Nothing Then mStyle = New HTMLStyle(Me)
                Return mStyle
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

    ''' <summary>
    ''' A comment is an element in IE: tag name "!", listed among the children. It has no attributes;
    ''' its inner text and HTML are the comment's text.
    ''' </summary>
    Public Class HTMLCommentElement
        Inherits HTMLElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Private ReadOnly Property Comment() As IComment
            Get
                Return CType(Node, IComment)
            End Get
        End Property

        Public Overrides ReadOnly Property tagName() As String
            Get
                Return "!"
            End Get
        End Property

        Public Overrides ReadOnly Property nodeName() As String
            Get
                Return "#comment"
            End Get
        End Property

        Public Overrides Property innerHTML() As String
            Get
                Return Comment.Data
            End Get
            Set(ByVal value As String)
                Comment.Data = value
            End Set
        End Property

        ''' <summary>Setting parses the markup in the parent's context and puts it in the comment's place.</summary>
        Public Overrides Property outerHTML() As String
            Get
                Return IEMarkupFormatter.Serialize(Node)
            End Get
            Set(ByVal value As String)
                Dim lParent As INode = Node.Parent
                Dim lContext As IElement = Owner.Dom.CreateElement(If(Node.ParentElement Is Nothing, "div", Node.ParentElement.LocalName))
                lContext.InnerHtml = value
                While lContext.FirstChild IsNot Nothing
                    lParent.InsertBefore(lContext.FirstChild, Node)
                End While
                lParent.RemoveChild(Node)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The element's inline style, read from and written to its style attribute. The members are
    ''' implemented privately, so that, as for a COM object, the class shows no public properties.
    ''' Unset properties read ""; setting "" or Nothing removes the declaration.
    ''' </summary>
    Public Class HTMLStyle
        Implements IHTMLStyle

        Private ReadOnly mElement As HTMLElement

        Friend Sub New(ByVal iElement As HTMLElement)
            mElement = iElement
        End Sub

        ''' <summary>The declarations of the style attribute, in order, as (css name, value).</summary>
        Private Function Declarations() As List(Of KeyValuePair(Of String, String))
            Dim lList As New List(Of KeyValuePair(Of String, String))
            Dim lText As String = mElement.GetAttr("style")
            If lText Is Nothing Then Return lList
            For Each lDeclaration As String In lText.Split(";"c)
                Dim lColon As Integer = lDeclaration.IndexOf(":"c)
                If lColon > 0 Then
                    lList.Add(New KeyValuePair(Of String, String)(lDeclaration.Substring(0, lColon).Trim.ToLowerInvariant, lDeclaration.Substring(lColon + 1).Trim))
                End If
            Next
            Return lList
        End Function

        ''' <summary>borderWidth -> border-width</summary>
        Private Shared Function CssName(ByVal iProperty As String) As String
            Dim lName As New System.Text.StringBuilder
            For Each lChar As Char In iProperty
                If Char.IsUpper(lChar) Then lName.Append("-"c)
                lName.Append(Char.ToLowerInvariant(lChar))
            Next
            Return lName.ToString
        End Function

        ''' <summary>
        ''' Only a declaration written under exactly this longhand name is found, so a value set
        ''' through a shorthand such as border reads "" here. mshtml's style object expands
        ''' shorthands into their longhand properties.
        ''' </summary>
        Private Function GetValue(ByVal iProperty As String) As String
            Dim lName As String = CssName(iProperty)
            For Each lDeclaration As KeyValuePair(Of String, String) In Declarations()
                If lDeclaration.Key = lName Then Return lDeclaration.Value
            Next
            Return ""
        End Function

        Private Sub SetValue(ByVal iProperty As String, ByVal iValue As Object)
            Dim lName As String = CssName(iProperty)
            Dim lValue As String = Convert.ToString(iValue)
            ' As IE does for a page in quirks mode, a bare number given for a length means pixels.
            Dim lNumber As Double
            If (lName = "width" OrElse lName = "height" OrElse lName = "border-width") AndAlso
               Double.TryParse(lValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, lNumber) Then lValue &= "px"
            Dim lList As List(Of KeyValuePair(Of String, String)) = Declarations()
            Dim lIndex As Integer = lList.FindIndex(Function(d) d.Key = lName)
            If String.IsNullOrEmpty(lValue) Then
                If lIndex >= 0 Then lList.RemoveAt(lIndex)
            ElseIf lIndex >= 0 Then
                lList(lIndex) = New KeyValuePair(Of String, String)(lName, lValue)
            Else
                lList.Add(New KeyValuePair(Of String, String)(lName, lValue))
            End If
            mElement.SetAttr("style", String.Join("; ", lList.Select(Function(d) d.Key & ": " & d.Value)))
        End Sub

        Private Property width() As Object Implements IHTMLStyle.width
            Get
                Return GetValue("width")
            End Get
            Set(ByVal value As Object)
                HTMLElement.CheckLength(value)
                SetValue("width", value)
            End Set
        End Property

        Private Property height() As Object Implements IHTMLStyle.height
            Get
                Return GetValue("height")
            End Get
            Set(ByVal value As Object)
                HTMLElement.CheckLength(value)
                SetValue("height", value)
            End Set
        End Property

        Private Property color() As Object Implements IHTMLStyle.color
            Get
                Return GetValue("color")
            End Get
            Set(ByVal value As Object)
                SetValue("color", value)
            End Set
        End Property

        Private Property backgroundColor() As Object Implements IHTMLStyle.backgroundColor
            Get
                Return GetValue("backgroundColor")
            End Get
            Set(ByVal value As Object)
                SetValue("backgroundColor", value)
            End Set
        End Property

        Private Property borderWidth() As String Implements IHTMLStyle.borderWidth
            Get
                Return GetValue("borderWidth")
            End Get
            Set(ByVal value As String)
                HTMLElement.CheckLength(value)
                SetValue("borderWidth", value)
            End Set
        End Property

        Private Property borderStyle() As String Implements IHTMLStyle.borderStyle
            Get
                Return GetValue("borderStyle")
            End Get
            Set(ByVal value As String)
                SetValue("borderStyle", value)
            End Set
        End Property

        Private Property borderColor() As String Implements IHTMLStyle.borderColor
            Get
                Return GetValue("borderColor")
            End Get
            Set(ByVal value As String)
                SetValue("borderColor", value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

End Namespace
