' Holds an editable copy of an HTML head's title and stylesheet links. The constructor reads them
' from an mshtml head element, and ApplyData writes them back to a head element. On construction,
' fTitleText takes the first TITLE element's text and the STYLESHEET table gets one row per
' document style sheet that has an href. ApplyData walks that table, reusing existing LINK
' elements in order, creating missing ones and removing surplus ones, and then sets or creates the
' title. AcceptChanges and RejectChanges pass through to both stored values, so the title and the
' sheets are kept or dropped together.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports mshtml

Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.appl.Log
Imports dramevel.bi.et.wad.wadconst

Friend Class WADHTMLHeadEditData
    Friend fTitleText As BExCommitData.BExCommitString = New BExCommitData.BExCommitString
    ''' <summary>
    ''' One STYLESHEET row per linked sheet; the row order is the order in which ApplyData reuses
    ''' the head's LINK elements.
    ''' </summary>
    Friend fDTSHead As New DTSHeadInformation

    ''' <summary>
    ''' Only the first TITLE under the head counts; with none the result is an empty string.
    ''' </summary>
    Private Function GetTitleText(ByVal iHead As IHTMLHeadElement) As String
        Dim TitleElements As IHTMLElementCollection = CType(iHead, IHTMLElement2).getElementsByTagName("TITLE")
        If TitleElements IsNot Nothing AndAlso TitleElements.length > 0 Then

            Return CType(TitleElements.item(0, Missing.Value), IHTMLTitleElement).text
        Else : Return ""
        End If
    End Function

    ''' <summary>
    ''' Updates the first TITLE in place; if the head has none, a new TITLE is inserted as the
    ''' head's first child.
    ''' </summary>
    Private Sub SetTitleText(ByVal iHead As IHTMLHeadElement, ByVal iValue As String)
        Debug.Assert(Not iHead Is Nothing, "No information provided", "")
        Dim TitleElements As IHTMLElementCollection = CType(iHead, IHTMLElement2).getElementsByTagName("TITLE")
        If TitleElements IsNot Nothing AndAlso TitleElements.length > 0 Then

            CType(TitleElements.item(0, Missing.Value), IHTMLTitleElement).text = iValue
        Else
            ' not exists, try to create
            Dim lHTMLTitle As IHTMLElement = CreateElement(iHead, "TITLE")
            lHTMLTitle.innerText = iValue
        End If
    End Sub

    ''' <summary>
    ''' The member names, not their numbers, reach insertAdjacentElement through ToString, so they
    ''' must stay spelled as the where values it accepts.
    ''' </summary>
    Private Enum EnumInsertionPos
        afterBegin = 0
        beforeEnd = 2
    End Enum

    Private Function CreateElement(ByVal iHead As IHTMLHeadElement, ByVal iTagName As String, _
        Optional ByVal iPos As EnumInsertionPos = EnumInsertionPos.afterBegin) As IHTMLElement
        ' first create the element, the put it in the right level and position
        Dim lHtmlElement As IHTMLElement = CType(CType(iHead, IHTMLElement).document, IHTMLDocument2).createElement(iTagName)
        ' Inserting against the head element makes the new node its first child (afterBegin) or
        ' its last child (beforeEnd).
        CType(iHead, IHTMLElement2).insertAdjacentElement(iPos.ToString, lHtmlElement)
        Return lHtmlElement
    End Function

    ''' <summary>
    ''' Pairs rows with LINK elements by position: the k-th row with an HREF reuses the k-th LINK,
    ''' and extra rows append new LINKs at the end of the head. Rows without an HREF are skipped
    ''' without using up a LINK.
    ''' </summary>
    Private Sub SetStyleSheets(ByVal iHead As IHTMLHeadElement, ByVal iStyleSheetTable As DTSHeadInformation.STYLESHEETDataTable)
        Debug.Assert(Not iHead Is Nothing, "No information provided", "")
        Dim Links As IHTMLElementCollection = CType(iHead, IHTMLElement2).getElementsByTagName("LINK")
        Dim i As Integer = 0
        For Each lsheet As DTSHeadInformation.STYLESHEETRow In iStyleSheetTable.Rows
            If Not lsheet.IsHREFNull Then
                Dim lhtmlLink As IHTMLLinkElement
                If Not Links Is Nothing AndAlso Links.length > i Then
                    lhtmlLink = CType(Links.item(i, Missing.Value), IHTMLLinkElement)
                Else
                    ' not enough link element, create a new one
                    lhtmlLink = CType(CreateElement(iHead, "LINK", EnumInsertionPos.beforeEnd), IHTMLLinkElement)
                End If
                ' A failure on one link is logged and the loop goes on, still counting that link
                ' as used.
                Try
                    lhtmlLink.href = lsheet.HREF
                    If Not lsheet.IsMEDIANull Then lhtmlLink.media = lsheet.MEDIA
                    CType(Links.item(i, Missing.Value), IHTMLLinkElement).rel = "STYLESHEET"
                    CType(Links.item(i, Missing.Value), IHTMLLinkElement).type = "text/css"
                Catch ex As Exception
                    Debug.Fail("NONO", "")
                    Debug.Exception("$ ", ex)
                End Try
                i += 1
            End If
        Next
        ' remove all linkes that are to much
        While i < Links.length
            CType(Links.item(i, Missing.Value), IHTMLDOMNode).removeNode(True)
        End While
    End Sub

    ''' <summary>
    ''' Reads every style sheet of the head's document, not only LINKs in this head; sheets with an
    ''' empty href are left out, and each row keeps its index in document.styleSheets.
    ''' </summary>
    Private Sub GetStyleSheets(ByVal iHead As IHTMLHeadElement, ByVal iStyleSheets As DTSHeadInformation.STYLESHEETDataTable)
        Try
            Dim lDoc As IHTMLDocument2 = CType(CType(iHead, IHTMLElement).document, IHTMLDocument2)
            Dim lLinks As ArrayList = New ArrayList
            Dim shindex As Integer
            Dim lSheet As IHTMLStyleSheet
            For shindex = 0 To lDoc.styleSheets.length - 1
                lSheet = CType(lDoc.styleSheets.item(shindex), IHTMLStyleSheet)
                If lSheet.href <> String.Empty Then _
                  iStyleSheets.AddSTYLESHEETRow(shindex, lSheet.href, lSheet.media)
            Next
        Catch ex As Exception
            ' Any error is logged and swallowed, leaving the rows added so far.
            Debug.Exception("$ ", ex)
        End Try
    End Sub

    Public Sub New(ByVal iHead As IHTMLHeadElement)
        fTitleText.Value = GetTitleText(iHead)

        GetStyleSheets(iHead, fDTSHead.STYLESHEET)
    End Sub

    Public Sub ApplyData(ByVal iHEad As mshtml.IHTMLHeadElement)
        Debug.Assert(Not iHEad Is Nothing, "No information provided", "")
        SetStyleSheets(iHEad, fDTSHead.STYLESHEET)
        SetTitleText(iHEad, fTitleText.Value)

    End Sub

    ''' <summary>
    ''' Both the dataset and the title are accepted or rejected together, so they stay in the same
    ''' state.
    ''' </summary>
    Public Sub AcceptChanges()
        fDTSHead.AcceptChanges()
        fTitleText.AcceptChanges()
    End Sub

    Public Sub RejectChanges()
        fDTSHead.RejectChanges()
        fTitleText.RejectChanges()
    End Sub
End Class
