' Part of the stand-in for Internet Explorer's HTML DOM (mshtml): the document, kept in memory on
' an AngleSharp DOM, with the input that stands for the user's selection and focus.
Imports System.Collections.Generic
Imports AngleSharp
Imports AngleSharp.Dom
Imports AngleSharp.Html.Parser

Namespace mshtml

    Public Class HTMLDocument
        Implements IHTMLDocument2, IHTMLDocument3

        Private ReadOnly mDom As IDocument
        ' One stand-in object per DOM node, so that callers can compare elements with Is.
        Private ReadOnly mWrappers As New Dictionary(Of INode, HTMLElement)
        Private ReadOnly mSelection As HTMLSelectionObject
        Private mDesignMode As String = "Off"
        Private mActiveElement As IHTMLElement

        Private Sub New(ByVal iDom As IDocument)
            mDom = iDom
            mSelection = New HTMLSelectionObject(Me)
        End Sub

        Public Shared Function Parse(ByVal html As String) As HTMLDocument
            Return New HTMLDocument(New HtmlParser().ParseDocument(html))
        End Function

        Public Shared Function Load(ByVal path As String) As HTMLDocument
            Return Parse(System.IO.File.ReadAllText(path))
        End Function

        Friend ReadOnly Property Dom() As IDocument
            Get
                Return mDom
            End Get
        End Property

        ''' <summary>
        ''' The stand-in of an element or comment node, created on first use. Other nodes (text, the
        ''' document itself) have none and give Nothing.
        ''' </summary>
        Friend Function Wrap(ByVal iNode As INode) As HTMLElement
            If iNode Is Nothing Then Return Nothing
            Dim lWrapper As HTMLElement = Nothing
            If Not mWrappers.TryGetValue(iNode, lWrapper) Then
                lWrapper = HTMLElement.Create(Me, iNode)
                If lWrapper IsNot Nothing Then mWrappers.Add(iNode, lWrapper)
            End If
            Return lWrapper
        End Function

        ''' <summary>"On", "Off" or "Inherit", set in any case and read back as IE spells them.</summary>
        Public Property designMode() As String
            Get
                Return mDesignMode
            End Get
            Set(ByVal value As String)
                Select Case LCase(value)
                    Case "on" : mDesignMode = "On"
                    Case "off" : mDesignMode = "Off"
                    Case "inherit" : mDesignMode = "Inherit"
                    Case Else : Throw New ArgumentException("Invalid designMode: " & value, "value")
                End Select
            End Set
        End Property

        Public ReadOnly Property documentElement() As IHTMLElement
            Get
                Return Wrap(mDom.DocumentElement)
            End Get
        End Property

        Public ReadOnly Property body() As IHTMLElement
            Get
                Return Wrap(mDom.Body)
            End Get
        End Property

        Public Function getElementById(ByVal v As String) As IHTMLElement Implements IHTMLDocument3.getElementById
            Return Wrap(mDom.GetElementById(v))
        End Function

        ''' <summary>A detached element, to be placed with insertAdjacentElement.</summary>
        Public Function createElement(ByVal eTag As String) As IHTMLElement Implements IHTMLDocument2.createElement
            Return Wrap(mDom.CreateElement(eTag.ToLowerInvariant))
        End Function

        Public ReadOnly Property selection() As IHTMLSelectionObject Implements IHTMLDocument2.selection
            Get
                Return mSelection
            End Get
        End Property

        ''' <summary>The element given to SetActiveElement, or the body as in IE.</summary>
        Public ReadOnly Property activeElement() As IHTMLElement Implements IHTMLDocument2.activeElement
            Get
                If mActiveElement Is Nothing Then Return body
                Return mActiveElement
            End Get
        End Property

        Public ReadOnly Property styleSheets() As IHTMLStyleSheetsCollection Implements IHTMLDocument2.styleSheets
            Get
                Return New HTMLStyleSheetsCollection(Me)
            End Get
        End Property

        ''' <summary>
        ''' The user selects text from the start of startElement's content to the end of endElement's
        ''' content. Given in the wrong order, the two are swapped.
        ''' </summary>
        Public Sub SelectText(ByVal startElement As IHTMLElement, ByVal endElement As IHTMLElement)
            Dim lStart As INode = CType(startElement, HTMLElement).Node
            Dim lEnd As INode = CType(endElement, HTMLElement).Node
            If Not lEnd.Contains(lStart) AndAlso (lEnd.CompareDocumentPosition(lStart) And DocumentPositions.Following) <> 0 Then
                Dim lSwap As INode = lStart
                lStart = lEnd
                lEnd = lSwap
            End If
            mSelection.SetText(lStart, lEnd)
        End Sub

        ''' <summary>The user selects one element as a control (a click on a table, an image...).</summary>
        Public Sub SelectControl(ByVal element As IHTMLElement)
            mSelection.SetControl(CType(element, HTMLElement))
        End Sub

        Public Sub SetActiveElement(ByVal element As IHTMLElement)
            mActiveElement = element
        End Sub

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

    ''' <summary>
    ''' Serialises as IE does: upper-case tag names, lower-case attribute names, values in double
    ''' quotes. Text, comments and the rest as AngleSharp's HTML formatter writes them.
    ''' </summary>
    Friend Class IEMarkupFormatter
        Inherits AngleSharp.Html.HtmlMarkupFormatter

        Friend Shared ReadOnly Formatter As New IEMarkupFormatter

        Public Overrides Function OpenTag(ByVal element As IElement, ByVal selfClosing As Boolean) As String
            Dim lText As New System.Text.StringBuilder("<" & element.LocalName.ToUpperInvariant)
            For Each lAttribute As IAttr In element.Attributes
                lText.Append(" " & lAttribute.Name.ToLowerInvariant & "=""" & _
                    lAttribute.Value.Replace("&", "&amp;").Replace("""", "&quot;").Replace(ChrW(160), "&nbsp;") & """")
            Next
            Return lText.Append(">").ToString
        End Function

        Public Overrides Function CloseTag(ByVal element As IElement, ByVal selfClosing As Boolean) As String
            If selfClosing Then Return ""
            Return "</" & element.LocalName.ToUpperInvariant & ">"
        End Function

        Friend Shared Function Serialize(ByVal iNode As INode) As String
            Return iNode.ToHtml(Formatter)
        End Function

        Friend Shared Function SerializeChildren(ByVal iNode As INode) As String
            Dim lText As New System.Text.StringBuilder
            For Each lChild As INode In iNode.ChildNodes
                lText.Append(lChild.ToHtml(Formatter))
            Next
            Return lText.ToString
        End Function
    End Class

End Namespace
