' Stand-in for Internet Explorer's HTML DOM (the mshtml COM interfaces). These are the
' interfaces and members that the library calls, binds by name or reflects over, in the
' shapes of the mshtml interop assembly. HTMLDocument.vb and the files beside it implement
' them on an in-memory DOM.
Namespace mshtml

    ''' <summary>
    ''' Only these members exist here. The interop's IHTMLElement also has style (an IHTMLStyle),
    ''' click, scrollIntoView and more, so code that uses them does not compile against this stub.
    ''' </summary>
    Public Interface IHTMLElementCollection
        Inherits System.Collections.IEnumerable
        ReadOnly Property length() As Integer
        Function item(Optional ByVal name As Object = Nothing, Optional ByVal index As Object = Nothing) As Object
    End Interface

    Public Interface IHTMLElement
        Sub setAttribute(ByVal strAttributeName As String, ByVal AttributeValue As Object, Optional ByVal lFlags As Integer = 1)
        Function getAttribute(ByVal strAttributeName As String, Optional ByVal lFlags As Integer = 0) As Object
        Property className() As String
        Property id() As String
        ReadOnly Property tagName() As String
        ReadOnly Property parentElement() As IHTMLElement
        Property title() As String
        Property language() As String
        ReadOnly Property document() As Object
        Property innerHTML() As String
        Property innerText() As String
        Property outerHTML() As String
        ReadOnly Property children() As Object
    End Interface

    Public Interface IHTMLElement2
        Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection
        Function insertAdjacentElement(ByVal where As String, ByVal insertedElement As IHTMLElement) As IHTMLElement
    End Interface

    Public Interface IHTMLDOMNode
        ReadOnly Property nodeName() As String
        ReadOnly Property parentNode() As IHTMLDOMNode
        Function removeChild(ByVal oldChild As IHTMLDOMNode) As IHTMLDOMNode
        Function removeNode(Optional ByVal fDeep As Boolean = False) As IHTMLDOMNode
    End Interface

    Public Interface IHTMLStyle
        Property width() As Object
        Property height() As Object
        Property color() As Object
        Property backgroundColor() As Object
        Property borderWidth() As String
        Property borderStyle() As String
        Property borderColor() As String
    End Interface

    Public Interface IHTMLTable
        Property width() As Object
        Property height() As Object
        ReadOnly Property rows() As IHTMLElementCollection
        ReadOnly Property tHead() As IHTMLTableSection
        Function createTHead() As Object
        Function insertRow(Optional ByVal index As Integer = -1) As Object
        Sub deleteRow(Optional ByVal index As Integer = -1)
    End Interface

    Public Interface IHTMLTable2
        ReadOnly Property cells() As IHTMLElementCollection
    End Interface

    Public Interface IHTMLTableSection
        ReadOnly Property rows() As IHTMLElementCollection
        Function insertRow(Optional ByVal index As Integer = -1) As Object
    End Interface

    Public Interface IHTMLTableRow
        Property align() As String
        Property vAlign() As String
        ReadOnly Property cells() As IHTMLElementCollection
        ReadOnly Property rowIndex() As Integer
        Function insertCell(Optional ByVal index As Integer = -1) As Object
        Sub deleteCell(Optional ByVal index As Integer = -1)
    End Interface

    ''' <summary>
    ''' Empty here, though the interop's IHTMLTableRow2 has height. The empty IHTMLHeadElement
    ''' (profile), IHTMLBodyElement (bgColor, background) and IHTMLLabelElement (htmlFor) are
    ''' likewise bare, so a cast to them compiles but reaches none of those members.
    ''' </summary>
    Public Interface IHTMLTableRow2
    End Interface

    Public Interface IHTMLTableCell
        Property colSpan() As Integer
        Property rowSpan() As Integer
        ReadOnly Property cellIndex() As Integer
        Property bgColor() As Object
        Property borderColor() As Object
        Property vAlign() As String
        Property align() As String
        Property width() As Object
    End Interface

    Public Interface IHTMLTableCell2
    End Interface

    Public Interface IHTMLHeadElement
    End Interface

    Public Interface IHTMLTitleElement
        Property text() As String
    End Interface

    Public Interface IHTMLLinkElement
        Property href() As String
        Property rel() As String
        Property type() As String
        Property media() As String
    End Interface

    Public Interface IHTMLLinkElement2
    End Interface

    Public Interface IHTMLAnchorElement
        Property href() As String
    End Interface

    Public Interface IHTMLAnchorElement2
    End Interface

    Public Interface IHTMLBodyElement
    End Interface

    Public Interface IHTMLBodyElement2
    End Interface

    Public Interface IHTMLDivElement
        Property align() As String
    End Interface

    Public Interface IHTMLImgElement
        Property src() As String
        Property alt() As String
        Property border() As Object
        Property align() As String
        Property hspace() As Integer
        Property vspace() As Integer
    End Interface

    Public Interface IHTMLLabelElement
    End Interface

    Public Interface IHTMLMetaElement
    End Interface

    Public Interface IHTMLIFrameElement
    End Interface

    Public Interface IHTMLIFrameElement2
    End Interface

    Public Interface IHTMLSpanElement
    End Interface

    Public Interface IHTMLScriptElement
        Property text() As String
    End Interface

    Public Interface IHTMLStyleSheet
        ReadOnly Property href() As String
        ReadOnly Property media() As String
    End Interface

    Public Interface IHTMLStyleSheetsCollection
        ReadOnly Property length() As Integer
        Function item(ByRef pvarIndex As Object) As Object
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property styleSheets() As IHTMLStyleSheetsCollection
        ReadOnly Property selection() As IHTMLSelectionObject
        ReadOnly Property activeElement() As IHTMLElement
        Function createElement(ByVal eTag As String) As IHTMLElement
    End Interface

    Public Interface IHTMLDocument3
        Function getElementById(ByVal v As String) As IHTMLElement
    End Interface

    Public Interface IHTMLSelectionObject
        ReadOnly Property type() As String
        Function createRange() As Object
    End Interface

    Public Interface IHTMLControlRange
        ReadOnly Property length() As Integer
        Function item(ByVal index As Integer) As IHTMLElement
    End Interface

    Public Interface IHTMLTxtRange
        Function parentElement() As IHTMLElement
        ReadOnly Property text() As String
        ReadOnly Property htmlText() As String
    End Interface

End Namespace
