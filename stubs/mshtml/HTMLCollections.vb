' Part of the stand-in for Internet Explorer's HTML DOM (mshtml): live element collections and the
' document's style sheets.
Imports System.Collections.Generic
Imports System.Linq
Imports AngleSharp.Dom

Namespace mshtml

    ''' <summary>
    ''' A live collection: every length, item and enumeration runs the query again on the current DOM.
    ''' </summary>
    Public Class HTMLElementCollection
        Implements IHTMLElementCollection

        Private ReadOnly mDocument As HTMLDocument
        Private ReadOnly mQuery As Func(Of IEnumerable(Of INode))

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iQuery As Func(Of IEnumerable(Of INode)))
            mDocument = iDocument
            mQuery = iQuery
        End Sub

        Public ReadOnly Property length() As Integer Implements IHTMLElementCollection.length
            Get
                Return mQuery().Count
            End Get
        End Property

        ''' <summary>
        ''' A number is an index (Nothing when out of range). A string is an id or name; then index,
        ''' if a number, picks among the matches, else the first match is returned.
        ''' </summary>
        Public Function item(Optional ByVal name As Object = Nothing, Optional ByVal index As Object = Nothing) As Object Implements IHTMLElementCollection.item
            Dim lNodes As List(Of INode) = mQuery().ToList
            Dim lPosition As Integer = 0
            If TypeOf name Is String Then
                Dim lName As String = CStr(name)
                lNodes = lNodes.Where(Function(n) TypeOf n Is IElement AndAlso _
                    (CType(n, IElement).Id = lName OrElse CType(n, IElement).GetAttribute("name") = lName)).ToList
                If IsNumericValue(index) Then lPosition = Convert.ToInt32(index)
            ElseIf IsNumericValue(name) Then
                lPosition = Convert.ToInt32(name)
            Else
                Return Nothing
            End If
            If lPosition < 0 OrElse lPosition >= lNodes.Count Then Return Nothing
            Return mDocument.Wrap(lNodes(lPosition))
        End Function

        Private Shared Function IsNumericValue(ByVal iValue As Object) As Boolean
            Return iValue IsNot Nothing AndAlso Not TypeOf iValue Is String AndAlso Not TypeOf iValue Is Boolean AndAlso IsNumeric(iValue)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mQuery().Select(Function(n) mDocument.Wrap(n)).ToList.GetEnumerator
        End Function

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

    ''' <summary>One style sheet: a LINK rel=stylesheet or a STYLE element (href "").</summary>
    Public Class HTMLStyleSheet
        Implements IHTMLStyleSheet

        Private ReadOnly mElement As IElement

        Friend Sub New(ByVal iElement As IElement)
            mElement = iElement
        End Sub

        Public ReadOnly Property href() As String Implements IHTMLStyleSheet.href
            Get
                If mElement.LocalName = "style" Then Return ""
                Return If(mElement.GetAttribute("href"), "")
            End Get
        End Property

        Public ReadOnly Property media() As String Implements IHTMLStyleSheet.media
            Get
                Return If(mElement.GetAttribute("media"), "")
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

    ''' <summary>The document's style sheets in document order, read from the current DOM.</summary>
    Public Class HTMLStyleSheetsCollection
        Implements IHTMLStyleSheetsCollection

        Private ReadOnly mDocument As HTMLDocument

        Friend Sub New(ByVal iDocument As HTMLDocument)
            mDocument = iDocument
        End Sub

        Private Function Sheets() As List(Of IElement)
            Return mDocument.Dom.QuerySelectorAll("link, style").Where(Function(e) e.LocalName = "style" OrElse _
                If(e.GetAttribute("rel"), "").Split(" "c).Any(Function(r) r.Equals("stylesheet", StringComparison.OrdinalIgnoreCase))).ToList
        End Function

        Public ReadOnly Property length() As Integer Implements IHTMLStyleSheetsCollection.length
            Get
                Return Sheets.Count
            End Get
        End Property

        ''' <summary>The sheet at that index; Nothing when out of range.</summary>
        Public Function item(ByRef pvarIndex As Object) As Object Implements IHTMLStyleSheetsCollection.item
            Dim lSheets As List(Of IElement) = Sheets()
            Dim lIndex As Integer = Convert.ToInt32(pvarIndex)
            If lIndex < 0 OrElse lIndex >= lSheets.Count Then Return Nothing
            Return New HTMLStyleSheet(lSheets(lIndex))
        End Function

        Public Overrides Function ToString() As String
            Return "System.__ComObject"
        End Function
    End Class

End Namespace
