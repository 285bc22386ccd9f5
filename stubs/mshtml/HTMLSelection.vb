' Part of the stand-in for Internet Explorer's HTML DOM (mshtml): the document's selection and its
' text and control ranges. The selection is set by HTMLDocument.SelectText and SelectControl.
Imports System.Collections.Generic
Imports AngleSharp.Dom

Namespace mshtml

    Public Class HTMLSelectionObject
        Implements IHTMLSelectionObject

        Private ReadOnly mDocument As HTMLDocument
        Private mType As String = "None"
        Private mStart, mEnd As INode
        Private mControl As HTMLElement

        Friend Sub New(ByVal iDocument As HTMLDocument)
            mDocument = iDocument
        End Sub

        Friend Sub SetText(ByVal iStart As INode, ByVal iEnd As INode)
            mType = "Text"
            mStart = iStart
            mEnd = iEnd
            mControl = Nothing
        End Sub

        Friend Sub SetControl(ByVal iElement As HTMLElement)
            mType = "Control"
            mControl = iElement
            mStart = Nothing
            mEnd = Nothing
        End Sub

        ''' <summary>"None", "Text" or "Control".</summary>
        Public ReadOnly Property type() As String Implements IHTMLSelectionObject.type
            Get
                Return mType
            End Get
        End Property

        ''' <summary>An IHTMLControlRange for a control selection, else an IHTMLTxtRange (empty without a selection).</summary>
        Public Function createRange() As Object Implements IHTMLSelectionObject.createRange
            If mType = "Control" Then Return New HTMLControlRange(New List(Of IHTMLElement) From {mControl})
            Return New HTMLTxtRange(mDocument, mStart, mEnd)
        End Function

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

    ''' <summary>
    ''' Text from the start of the start element's content to the end of the end element's content.
    ''' Without a start element the range is empty, in the body.
    ''' </summary>
    Public Class HTMLTxtRange
        Implements IHTMLTxtRange

        Private ReadOnly mDocument As HTMLDocument
        Private ReadOnly mStart, mEnd As INode

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iStart As INode, ByVal iEnd As INode)
            mDocument = iDocument
            mStart = iStart
            mEnd = iEnd
        End Sub

        ''' <summary>The deepest node holding both ends.</summary>
        Private Function CommonAncestor() As INode
            Dim lNode As INode = mStart
            While Not lNode.Contains(mEnd)
                lNode = lNode.Parent
            End While
            Return lNode
        End Function

        ''' <summary>The deepest element containing the whole range.</summary>
        Public Function parentElement() As IHTMLElement Implements IHTMLTxtRange.parentElement
            If mStart Is Nothing Then Return mDocument.body
            Dim lNode As INode = CommonAncestor()
            If Not TypeOf lNode Is IElement Then Return mDocument.documentElement
            Return mDocument.Wrap(lNode)
        End Function

        ''' <summary>
        ''' The range's contents as a DOM Range clones them: nodes inside it whole, the partly covered
        ''' ancestors below the common one with only their covered children.
        ''' </summary>
        Private Function CloneContents() As IDocumentFragment
            Dim lFragment As IDocumentFragment = mDocument.Dom.CreateDocumentFragment
            If mStart IsNot Nothing Then CloneInto(CommonAncestor, lFragment)
            Return lFragment
        End Function

        Private Sub CloneInto(ByVal iSource As INode, ByVal iTarget As INode)
            For Each lChild As INode In iSource.ChildNodes
                If lChild.Contains(mStart) OrElse lChild.Contains(mEnd) Then
                    CloneInto(lChild, iTarget.AppendChild(lChild.Clone(False)))
                ElseIf IsInside(lChild) Then
                    iTarget.AppendChild(lChild.Clone(True))
                End If
            Next
        End Sub

        ''' <summary>For a node holding neither end: after the start's opening tag and before the end's closing tag.</summary>
        Private Function IsInside(ByVal iNode As INode) As Boolean
            Return (mStart.Contains(iNode) OrElse (mStart.CompareDocumentPosition(iNode) And DocumentPositions.Following) <> 0) AndAlso _
                   (mEnd.Contains(iNode) OrElse (mEnd.CompareDocumentPosition(iNode) And DocumentPositions.Preceding) <> 0)
        End Function

        Public ReadOnly Property text() As String Implements IHTMLTxtRange.text
            Get
                Return CloneContents.TextContent
            End Get
        End Property

        Public ReadOnly Property htmlText() As String Implements IHTMLTxtRange.htmlText
            Get
                Return IEMarkupFormatter.SerializeChildren(CloneContents)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

    Public Class HTMLControlRange
        Implements IHTMLControlRange

        Private ReadOnly mElements As List(Of IHTMLElement)

        Friend Sub New(ByVal iElements As List(Of IHTMLElement))
            mElements = iElements
        End Sub

        Public ReadOnly Property length() As Integer Implements IHTMLControlRange.length
            Get
                Return mElements.Count
            End Get
        End Property

        Public Function item(ByVal index As Integer) As IHTMLElement Implements IHTMLControlRange.item
            Return mElements(index)
        End Function

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

End Namespace
