' Part of the stand-in for Internet Explorer's HTML DOM (mshtml): the other tags with interfaces of
' their own. Their properties read and write the element's attributes.
Imports AngleSharp.Dom

Namespace mshtml

    Public Class HTMLHeadElement
        Inherits HTMLElement
        Implements IHTMLHeadElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub
    End Class

    Public Class HTMLTitleElement
        Inherits HTMLElement
        Implements IHTMLTitleElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Public Property text() As String Implements IHTMLTitleElement.text
            Get
                Return Node.TextContent
            End Get
            Set(ByVal value As String)
                Node.TextContent = value
            End Set
        End Property
    End Class

    Public Class HTMLLinkElement
        Inherits HTMLElement
        Implements IHTMLLinkElement, IHTMLLinkElement2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Public Property href() As String Implements IHTMLLinkElement.href
            Get
                Return GetAttr("href")
            End Get
            Set(ByVal value As String)
                SetAttr("href", value)
            End Set
        End Property

        Public Property rel() As String Implements IHTMLLinkElement.rel
            Get
                Return GetAttr("rel")
            End Get
            Set(ByVal value As String)
                SetAttr("rel", value)
            End Set
        End Property

        Public Property type() As String Implements IHTMLLinkElement.type
            Get
                Return GetAttr("type")
            End Get
            Set(ByVal value As String)
                SetAttr("type", value)
            End Set
        End Property

        Public Property media() As String Implements IHTMLLinkElement.media
            Get
                Return GetAttr("media")
            End Get
            Set(ByVal value As String)
                SetAttr("media", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Exposes only href; mshtml's anchor also has members such as target, name and rel.
    ''' </summary>
    Public Class HTMLAnchorElement
        Inherits HTMLElement
        Implements IHTMLAnchorElement, IHTMLAnchorElement2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Public Property href() As String Implements IHTMLAnchorElement.href
            Get
                Return GetAttr("href")
            End Get
            Set(ByVal value As String)
                SetAttr("href", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds no body members of its own; mshtml's body offers members such as bgColor, background
    ''' and createTextRange.
    ''' </summary>
    Public Class HTMLBody
        Inherits HTMLElement
        Implements IHTMLBodyElement, IHTMLBodyElement2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub
    End Class

    Public Class HTMLDivElement
        Inherits HTMLElement
        Implements IHTMLDivElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Public Property align() As String Implements IHTMLDivElement.align
            Get
                Return GetAttr("align")
            End Get
            Set(ByVal value As String)
                SetAttr("align", value)
            End Set
        End Property
    End Class

    Public Class HTMLImg
        Inherits HTMLElement
        Implements IHTMLImgElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Public Property src() As String Implements IHTMLImgElement.src
            Get
                Return GetAttr("src")
            End Get
            Set(ByVal value As String)
                SetAttr("src", value)
            End Set
        End Property

        Public Property alt() As String Implements IHTMLImgElement.alt
            Get
                Return GetAttr("alt")
            End Get
            Set(ByVal value As String)
                SetAttr("alt", value)
            End Set
        End Property

        Public Property border() As Object Implements IHTMLImgElement.border
            Get
                Return GetObjectAttr("border")
            End Get
            Set(ByVal value As Object)
                SetAttr("border", value)
            End Set
        End Property

        Public Property align() As String Implements IHTMLImgElement.align
            Get
                Return GetAttr("align")
            End Get
            Set(ByVal value As String)
                SetAttr("align", value)
            End Set
        End Property

        Public Property hspace() As Integer Implements IHTMLImgElement.hspace
            Get
                Return GetIntegerAttr("hspace")
            End Get
            Set(ByVal value As Integer)
                SetAttr("hspace", value)
            End Set
        End Property

        Public Property vspace() As Integer Implements IHTMLImgElement.vspace
            Get
                Return GetIntegerAttr("vspace")
            End Get
            Set(ByVal value As Integer)
                SetAttr("vspace", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' mshtml's label has htmlFor, which this stub lacks.
    ''' </summary>
    Public Class HTMLLabelElement
        Inherits HTMLElement
        Implements IHTMLLabelElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub
    End Class

    ''' <summary>
    ''' mshtml's meta element has content, name and httpEquiv, none of which this stub exposes.
    ''' </summary>
    Public Class HTMLMetaElement
        Inherits HTMLElement
        Implements IHTMLMetaElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub
    End Class

    Public Class HTMLIFrame
        Inherits HTMLElement
        Implements IHTMLIFrameElement, IHTMLIFrameElement2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub
    End Class

    Public Class HTMLSpanElement
        Inherits HTMLElement
        Implements IHTMLSpanElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub
    End Class

    ''' <summary>
    ''' Exposes only text; mshtml's script element also has src, type and defer.
    ''' </summary>
    Public Class HTMLScriptElement
        Inherits HTMLElement
        Implements IHTMLScriptElement

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Public Property text() As String Implements IHTMLScriptElement.text
            Get
                Return Node.TextContent
            End Get
            Set(ByVal value As String)
                Node.TextContent = value
            End Set
        End Property
    End Class

End Namespace
