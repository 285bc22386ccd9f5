' Edits HTML tables in an MSHTML document. It finds the table, row or cell around a node or
' selection, reports the class names in use, and resizes a table to given counts. It also inserts
' and deletes rows and columns, merges and splits cells, and applies class-name styles. The public
' shared entry points resolve an element to its table and hand all position work to the nested
' HTMLTableModel, which maps each logical grid position (x = column, y = row) to the cell covering
' it by replaying rowSpan and colSpan from the top row on every lookup. The model keeps nothing
' but the table reference, so every lookup reads the live DOM and sees edits made just before it.
Option Strict On
Imports System.Drawing
Imports mshtml
Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.appl
Imports dramevel.bi.et.wad.wadconst

''' <summary>
''' Every member of the outer class is Shared, so it holds no state of its own; all state is the
''' live table in the document.
''' </summary>
Public Class WADHTMLTableManipulate

#Region "Declarations"
    Private Const cDefaultWidth As String = "10px"
    ''' <summary>
    ''' Returned by the Determine*Style functions when the scanned elements carry more than one
    ''' distinct class name.
    ''' </summary>
    Public Const cMIXED As String = "MIXED"
    ''' <summary>
    ''' Marks that no element has been scanned yet; the Determine*Style functions turn it into an
    ''' empty string before returning when it is still set.
    ''' </summary>
    Public Const cNONE As String = "__none__"
#End Region

#Region "Public Enumerations"
    Public Enum EnumWADHTMLTableStyleType
        TABLE
        TD
        TR
        TH
    End Enum

    ''' <summary>
    ''' Direction relative to a node: the row helpers use Above and Below, the column helpers ToLeft
    ''' and ToRight, and the asserts in the model's InsertRow and InsertCol expect those pairs.
    ''' </summary>
    Public Enum EnumRelativePosition
        ToLeft
        ToRight
        Below
        Above
    End Enum
#End Region

#Region "Public Interface"

#Region "Detect Styles"

    Public Shared Sub ApplyStyle(ByVal iClassName As String, ByVal iStyleType As EnumWADHTMLTableStyleType)
    End Sub

    ''' <summary>
    ''' Returns the class name shared by every element of rows, cMIXED when they differ, and an
    ''' empty string for a table without rows. The first row seeds the value; each later row either
    ''' matches it or switches it to cMIXED, and once cMIXED is set it stays. Example: classes "a",
    ''' "a", "b" give "a" after two rows and cMIXED at the third.
    ''' </summary>
    Public Shared Function DetermineRowStyle(ByVal iTable As IHTMLTable) As String
        Dim lDetectedRowStyle As String = cNONE
        Dim lRow As IHTMLElement
        For Each lRow In iTable.rows
            If lDetectedRowStyle = cNONE Then
                lDetectedRowStyle = lRow.className
            Else
                ' VB's string = and <> treat Nothing like an empty string, so a row without a
                ' class matches an empty class: with detected "" and className Nothing the first
                ' test fails and the ElseIf finds them equal.
                If lRow.className Is Nothing AndAlso lDetectedRowStyle <> String.Empty Then
                    lDetectedRowStyle = cMIXED
                ElseIf lDetectedRowStyle = lRow.className Then
                    'continue
                Else
                    lDetectedRowStyle = cMIXED
                End If
            End If
        Next
        If lDetectedRowStyle = cNONE Then Return ""
        Return lDetectedRowStyle
    End Function

    ''' <summary>
    ''' Same scan as DetermineRowStyle, run over every cell of the rows in tHead; a table without
    ''' tHead returns an empty string.
    ''' </summary>
    Public Shared Function DetermineTHStyle(ByVal iTable As IHTMLTable) As String
        Dim lDetectedTHStyle As String = cNONE
        If iTable.tHead Is Nothing Then
        Else
            Dim lRow As IHTMLTableRow
            Dim lCell As IHTMLElement
            Dim lHeaderRows As Integer
            For Each lRow In iTable.tHead.rows
                lHeaderRows += 1
                For Each lCell In lRow.cells
                    If lDetectedTHStyle = cNONE Then
                        lDetectedTHStyle = lCell.className
                    Else
                        If lCell.className Is Nothing AndAlso lDetectedTHStyle <> String.Empty Then
                            lDetectedTHStyle = cMIXED
                        ElseIf lDetectedTHStyle = lCell.className Then
                            'continue
                        Else
                            lDetectedTHStyle = cMIXED
                        End If
                    End If
                Next
            Next
        End If
        If lDetectedTHStyle = cNONE Then Return ""
        Return lDetectedTHStyle
    End Function

    ''' <summary>
    ''' Same scan over the cells of body rows. It skips the first N entries of rows, N being the
    ''' tHead row count, so it relies on the header rows coming first in rows; with one header row
    ''' and rows [h, b1, b2], only b1 and b2 are read.
    ''' </summary>
    Public Shared Function DetermineTDStyle(ByVal iTable As IHTMLTable) As String
        Dim lDetectedTDStyle As String = cNONE
        Dim lHeaderRowsNo As Integer
        Dim lRow As IHTMLTableRow
        Dim lCell As IHTMLElement
        Dim i As Integer
        If iTable.tHead Is Nothing Then
        Else
            lHeaderRowsNo = iTable.tHead.rows.length
        End If
        i = 0
        For Each lRow In iTable.rows
            ' i counts every row, including the skipped ones, so the comparison with the header
            ' count stays positional.
            If i >= lHeaderRowsNo Then
                For Each lCell In lRow.cells
                    If lDetectedTDStyle = cNONE Then
                        lDetectedTDStyle = lCell.className
                    Else
                        If lCell.className Is Nothing AndAlso lDetectedTDStyle <> String.Empty Then
                            lDetectedTDStyle = cMIXED
                        ElseIf lDetectedTDStyle = lCell.className Then
                            'continue
                        Else
                            lDetectedTDStyle = cMIXED
                        End If
                    End If
                Next
            End If
            i += 1
        Next
        If lDetectedTDStyle = cNONE Then Return ""
        Return lDetectedTDStyle
    End Function

#End Region

#Region "Table Alignment"

    ''' <summary>
    ''' Grows or shrinks the table to iNoHeaderRow header rows, iNoRow rows and iNoCol logical
    ''' columns, in that order. Each loop makes one delete or insert and then re-reads the count
    ''' from the DOM, so it ends once the count reaches the target. The column count is read once
    ''' before the rows change, and new header and body rows are created with that many cells.
    ''' </summary>
    Public Shared Sub AlignTable(ByVal iTableNode As IHTMLTable, ByVal iNoRow As Integer, ByVal iNoCol As Integer, ByVal iNoHeaderRow As Integer)
        'Special cases
        '- Table is completly empty
        Dim lNoHeaderRow As Integer = DetermineHeaderRowCount(iTableNode)
        Dim lNoCol As Integer = DetermineColCount(iTableNode)
        Dim lNoRow As Integer = DetermineRowCount(iTableNode)
        'Workaround - Check for table empty causes trouble in IE.
        While iNoHeaderRow < lNoHeaderRow
            ' Deletes at index lNoHeaderRow - 1 of rows, which is the last header row when header
            ' rows come first; the model adjusts any rowspans crossing the row.
            HTMLTableModel.DeleteRow(iTableNode, lNoHeaderRow - 1)
            lNoHeaderRow = DetermineHeaderRowCount(iTableNode)
        End While
        While iNoHeaderRow > lNoHeaderRow
            ' With no header rows the index is -1, which insertRow treats as append; otherwise the
            ' new row goes before the last header row. InsertHeaderRowAt creates tHead if it is
            ' missing.
            InsertHeaderRowAt(iTableNode, lNoHeaderRow - 1, lNoCol)
            lNoHeaderRow = DetermineHeaderRowCount(iTableNode)
        End While
        ' Header changes alter rows.length, so the row total is read again before the row loops.
        lNoRow = DetermineRowCount(iTableNode)

        While iNoRow < lNoRow
            ' Removes the last row each round, going through the model so spans stay consistent.
            HTMLTableModel.DeleteRow(iTableNode, lNoRow - 1)
            lNoRow = DetermineRowCount(iTableNode)
        End While
        While iNoRow > lNoRow
            ' -1 appends at the end; each new row gets lNoCol single cells, whatever spans reach
            ' down from above.
            SharedInsertRowAt(iTableNode, -1, lNoCol)
            lNoRow = DetermineRowCount(iTableNode)
        End While
        While iNoCol < lNoCol
            ' Deletes the last logical column; DetermineColCount builds a new model each round, so
            ' the count reflects the deletion.
            HTMLTableModel.DeleteColumn(iTableNode, lNoCol - 1)
            lNoCol = DetermineColCount(iTableNode)
        End While
        While iNoCol > lNoCol
            ' Puts a cell at physical index lNoCol - 1 in every row, which is before the last cell
            ' when rows have no spans; with zero columns the index is -1, which appends.
            InsertColAt(iTableNode, lNoCol - 1)
            lNoCol = DetermineColCount(iTableNode)
        End While
    End Sub

#End Region

#Region "Row Level"

    ''' <summary>
    ''' Deletes through HTMLTableModel.DeleteRowAt, which adjusts the rowspans crossing the row.
    ''' </summary>
    Public Shared Sub DeleteRow(ByVal iNode As IHTMLElement)
        ' FindTable climbs from the node; FindRowIndex with Below yields the index of the node's
        ' own row.
        Dim lTable As IHTMLTable = FindTable(iNode)
        Dim lRowNo As Integer

        If lTable Is Nothing Then Return
        lRowNo = FindRowIndex(iNode, EnumRelativePosition.Below)
        ' -1 comes back when the node lies in the table but outside any row and the table has no
        ' rows (rows.length - 1); the -2 for a missing table cannot occur here because lTable was
        ' already checked.
        If lRowNo = -1 Then Return
        HTMLTableModel.DeleteRow(lTable, lRowNo)
    End Sub

    ''' <summary>
    ''' The model works out the new row index from the node and iRelPos.
    ''' </summary>
    Public Shared Sub InsertRow(ByVal iNode As IHTMLElement, ByVal iRelPos As EnumRelativePosition)
        HTMLTableModel.InsertRow(iNode, iRelPos)
    End Sub

#End Region

#Region "Table Level"

    ''' <summary>
    ''' Removes the nearest enclosing TABLE from its parent; a node outside any table leaves the
    ''' document unchanged.
    ''' </summary>
    Public Shared Sub DeleteTable(ByVal iNode As IHTMLElement)
        Dim lTable As IHTMLTable = FindTable(iNode)
        Dim lParentElement As IHTMLElement

        If lTable Is Nothing Then Return
        lParentElement = CType(lTable, IHTMLElement).parentElement
        CType(lParentElement, IHTMLDOMNode).removeChild(CType(lTable, IHTMLDOMNode))
        lTable = Nothing
    End Sub

#End Region

#Region "Column Level"

    ''' <summary>
    ''' lcolNo is the cell's logical column.
    ''' </summary>
    Public Shared Sub DeleteColumn(ByVal iNode As IHTMLElement)
        Dim lTable As IHTMLTable = FindTable(iNode)
        Dim lcolNo As Integer

        If lTable Is Nothing Then Return
        lcolNo = FindColumnIndex(iNode, EnumRelativePosition.Below)
        ' -1 comes back when the node is outside any cell and DetermineColCount gave 0, that is,
        ' the table has no cells.
        If lcolNo = -1 Then Return
        HTMLTableModel.DeleteColumn(lTable, lcolNo)
    End Sub

    ''' <summary>
    ''' The model works out the logical column for the new cells from the node and iRelPos.
    ''' </summary>
    Public Shared Sub InsertCol(ByVal iNode As IHTMLElement, ByVal iRelPos As EnumRelativePosition)
        HTMLTableModel.InsertCol(iNode, iRelPos)
    End Sub

    ''' <summary>
    ''' Turns each CRLF into a space and then drops every space, so "&lt;TD&gt; a" &amp; vbCrLf
    ''' &amp; "b&lt;/TD&gt;" becomes "&lt;TD&gt;ab&lt;/TD&gt;". The selection HTML and each cell's
    ''' outerHTML both go through it, so spacing and line breaks do not stop a substring match.
    ''' </summary>
    Private Shared Function CondenseStr(ByVal iStr As String) As String
        iStr = iStr.Replace(vbCrLf, " ")
        iStr = iStr.Replace(" ", "")
        Return iStr
    End Function

    ''' <summary>
    ''' Finds the logical rectangle covered by a text selection inside iTable. Every cell whose
    ''' condensed outerHTML occurs in the condensed selection is tried as the first cell by
    ''' isMatchAt. lFound counts the successful tries and is passed in, so only the first success
    ''' writes eStartCell and eEndCell. Returns True only when something matched and the end
    ''' position is not (0,0), so a selection of just the top-left cell gives False.
    ''' </summary>
    Private Shared Function FindStartCell(ByVal iTable As IHTMLTable, ByVal ihtmlText As String, ByRef eStartCell As Point, ByRef eEndCell As Point) As Boolean
        Dim lCell As IHTMLTableCell
        Dim lRow As IHTMLTableRow
        Dim lHTMLText As String
        Dim lFound As Integer
        Dim lCellOHTML As String
        lHTMLText = CondenseStr(ihtmlText)
        For Each lRow In iTable.rows
            For Each lCell In lRow.cells
                lCellOHTML = CType(lCell, IHTMLElement).outerHTML
                lCellOHTML = CondenseStr(lCellOHTML)
                If lHTMLText.IndexOf(lCellOHTML) > -1 Then
                    lFound += isMatchAt(iTable, lCell, lHTMLText, lFound, eStartCell, eEndCell)
                End If
            Next
        Next
        If lFound > 0 AndAlso eEndCell.X + eEndCell.Y > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Tests whether the condensed selection starts at icell and then runs through the cells that
    ''' follow it in the table. Returns 0 when icell's HTML is absent, or when the text before it
    ''' contains "&lt;TD " or "&lt;/TD&gt;", meaning another cell comes first. Otherwise it walks
    ''' the table's cells from icell on, moving lOpen past each next cell found in the rest of the
    ''' text. Reaching the end of the text, or meeting a cell that is not found while no
    ''' "&lt;TD&gt;" remains, ends the match with 1.
    ''' </summary>
    Private Shared Function isMatchAt(ByVal itable As IHTMLTable, ByVal icell As IHTMLTableCell, ByVal ihtmlText As String, ByVal ifound As Integer, ByRef eStartCell As Point, ByRef eEndCell As Point) As Integer
        Dim lHtmlCell As String
        lHtmlCell = CondenseStr(CType(icell, IHTMLElement).outerHTML)
        If ihtmlText.IndexOf(lHtmlCell) = -1 Then Return 0
        Dim lBetween As Boolean = False
        Dim lHtmlCellB As IHTMLTableCell
        ' lOpen is the offset just past icell's HTML, and later cells are searched only from
        ' there, so each must appear after the previous match. Example: with cell HTML X for
        ' icell, Y for the next cell and text X+Y, lOpen starts at len(X), Y is found at offset 0
        ' of the rest, lOpen becomes len(X)+len(Y), which equals the text length, and the next
        ' cell becomes the end cell.
        Dim lOpen As Integer = ihtmlText.IndexOf(lHtmlCell) + lHtmlCell.Length
        Dim lCheck As String = ihtmlText.Substring(0, ihtmlText.IndexOf(lHtmlCell))
        If lCheck.IndexOf("<TD ") >= 0 OrElse lCheck.IndexOf("</TD>") >= 0 Then
            Return 0
        End If
        Dim lPrevCell As IHTMLTableCell = Nothing
        Dim itable2 As IHTMLTable2
        itable2 = CType(itable, IHTMLTable2)
        Dim lRow2 As IHTMLTableRow
        For Each lRow2 In itable.rows
            For Each lHtmlCellB In itable2.cells
                If lHtmlCellB Is icell Then
                    'Mark my cell
                    lBetween = True
                    ' Only the first successful candidate (ifound = 0) writes positions; later
                    ' candidates still return 1 and raise FindStartCell's count, but the rectangle
                    ' stays the first one.
                    If ifound = 0 Then
                        eStartCell = GetStartCell(itable, icell)
                        lPrevCell = icell
                    End If
                ElseIf lBetween Then
                    Dim lHtml2 As String = CondenseStr(CType(lHtmlCellB, IHTMLElement).outerHTML)
                    Dim lFoundKopf As Integer = ihtmlText.Substring(lOpen).IndexOf(lHtml2)
                    If lFoundKopf >= 0 Then
                        lCheck = ihtmlText.Substring(lOpen, lFoundKopf)
                        lOpen += lFoundKopf
                        If ihtmlText.Substring(lOpen).StartsWith(lHtml2) Then
                            lOpen += lHtml2.Length
                            ' The selection ends exactly after this cell's HTML, so this cell
                            ' gives the bottom-right corner through GetEndCell.
                            If lOpen = ihtmlText.Length Then
                                If ifound = 0 Then eEndCell = GetEndCell(itable, lHtmlCellB)
                                lBetween = False
                                Return 1
                            End If
                            ' Remembered so that a later miss can close the rectangle at the last
                            ' matched cell.
                            lPrevCell = lHtmlCellB
                            Continue For
                        Else
                            Log.Debug.Fail("NEVER", "")
                            Return 0
                        End If
                    Else
                        ' A cell that does not occur in the rest of the text ends the walk. If the
                        ' rest still holds "<TD>", the selection goes on with cells that are not
                        ' next in the table, and the candidate is rejected.
                        lCheck = ihtmlText.Substring(lOpen)
                        If lCheck <> String.Empty AndAlso lCheck.IndexOf("<TD>") <> -1 Then
                            Return 0
                        End If
                        If ifound = 0 Then
                            ' When no later cell matched, lPrevCell is still icell itself, which
                            ' gives a one-cell rectangle.
                            eEndCell = GetEndCell(itable, lPrevCell)
                            Return 1
                        End If
                        Return 1
                    End If
                End If
            Next
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Logical position of the cell's anchor, its top-left grid position, taken from a freshly
    ''' built model; Point.X is the column and Point.Y the row.
    ''' </summary>
    Private Shared Function GetStartCell(ByVal iTable As IHTMLTable, ByVal iCell As IHTMLTableCell) As Point
        Dim lHTMLModel As HTMLTableModel
        lHTMLModel = New HTMLTableModel(iTable)
        Dim lObject As HTMLTableModel.CellLocation = lHTMLModel.GetCellPosition(iCell)
        Return New Point(lObject.x, lObject.y)
    End Function

    ''' <summary>
    ''' Bottom-right grid position the cell covers: a cell anchored at (1,0) with colSpan 2 and
    ''' rowSpan 3 ends at (2,2).
    ''' </summary>
    Private Shared Function GetEndCell(ByVal iTable As IHTMLTable, ByVal iCell As IHTMLTableCell) As Point
        Dim lHTMLModel As HTMLTableModel
        lHTMLModel = New HTMLTableModel(iTable)
        Dim lObject As HTMLTableModel.CellLocation = lHTMLModel.GetCellPosition(iCell)
        Return New Point(lObject.x + lObject.Cell.colSpan - 1, lObject.y + lObject.Cell.rowSpan - 1)
    End Function

    ''' <summary>
    ''' Merges the cells covered by a text selection into the first of them. Control selections only
    ''' add to the debug text and return False. For a text selection, a TABLE parent is used
    ''' directly, while TD, TR, TBODY or THEAD parents climb to the enclosing table. Returns True
    ''' only when the model reports Done, and the model also reports Done when the user declines its
    ''' confirmation.
    ''' </summary>
    Public Shared Function MergeCells(ByVal iSelection As IHTMLSelectionObject, ByVal iActiveEL As IHTMLElement) As Boolean
        Dim lStartCell, lEndCell As Point
        Dim lDebugText As String
        Dim i As Integer
        Dim lControlRange As IHTMLControlRange
        Dim lElement, lParent As IHTMLElement
        Dim lHtmlText As String
        Dim lFound As Boolean
        Dim lTable As IHTMLTable
        Dim lText As String
        Dim lTextRange As IHTMLTxtRange
        Dim lModel As HTMLTableModel
        With iSelection
            lDebugText = .type
            If iActiveEL IsNot Nothing Then
                lDebugText = lDebugText & " Activeel: " & iActiveEL.tagName & vbCrLf
            End If
            Select Case .type.ToLower
                Case "control"
                    lControlRange = CType(.createRange, IHTMLControlRange)
                    If lControlRange IsNot Nothing Then
                        For i = 0 To lControlRange.length - 1
                            If TypeOf lControlRange.item(i) Is IHTMLElement Then
                                lElement = lControlRange.item(i)
                                lDebugText = lDebugText & "**" & i.ToString & " j.tagName " & lElement.innerHTML & vbCrLf
                            Else
                                lDebugText &= "strange type"
                            End If
                        Next
                    End If
                Case "text"
                    lTextRange = CType(.createRange, IHTMLTxtRange)
                    lDebugText = lDebugText & "PAREL: " & lTextRange.parentElement.tagName & vbCrLf
                    lDebugText = lDebugText & "TXT=" & lTextRange.text & vbCrLf
                    lDebugText = lDebugText & "HTML=" & lTextRange.htmlText & vbCrLf
                    lText = lTextRange.text
                    lParent = lTextRange.parentElement
                    lHtmlText = lTextRange.htmlText
                    ' No HTML for the range: the function ends here with its default value, False.
                    If lHtmlText Is Nothing Then Exit Function
                    Select Case lParent.tagName.ToUpper
                        Case "TABLE"
                            lTable = CType(lParent, IHTMLTable)
                            lFound = FindStartCell(lTable, lHtmlText, lStartCell, lEndCell)
                            lDebugText &= lFound.ToString
                            lDebugText = lDebugText & "X=" & lStartCell.ToString & "END=" & lEndCell.ToString
                        Case "TD"
                            lTable = FindTable(lParent)
                            lFound = FindStartCell(lTable, lHtmlText, lStartCell, lEndCell)
                            lDebugText &= lFound.ToString
                            lDebugText = lDebugText & "X=" & lStartCell.ToString & "END=" & lEndCell.ToString
                        Case "TR", "TBODY", "THEAD"
                            lTable = FindTable(lParent)
                            lFound = FindStartCell(lTable, lHtmlText, lStartCell, lEndCell)
                            lDebugText &= lFound.ToString
                            lDebugText = lDebugText & "X=" & lStartCell.ToString & "END=" & lEndCell.ToString
                        ' TH is not in the list, so a selection whose parent is a header cell, or
                        ' any other element, ends here.
                        Case Else
                            Log.Debug.Assert(Not BExTrace.TrcApp.TraceVerbose, "Strange parent :  " & lParent.tagName, "")
                            Return False
                    End Select
                    If lFound Then
                        lModel = New HTMLTableModel(lTable)
                        ' The rectangle comes from FindStartCell as logical positions; the model's
                        ' MergeCells decides whether it can be merged without cutting through a
                        ' spanning cell.
                        Return lModel.MergeCells(lStartCell.X, lStartCell.Y, lEndCell.X, lEndCell.Y) = HTMLTableModel.EnumMergeResults.Done
                    End If
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' Reports whether the selected cell has a rowSpan or colSpan above 1. A control selection must
    ''' hold exactly one element, and the TD or TH around it is checked; a text selection counts
    ''' only when its parent element is itself a TD.
    ''' </summary>
    Public Shared Function CanUnMerge(ByVal iSelection As IHTMLSelectionObject, ByVal iactiveel As IHTMLElement) As Boolean
        Dim lDebugText As String
        Dim i As Integer
        Dim lControlRange As IHTMLControlRange
        Dim lCell, lTextCell As IHTMLTableCell
        Dim lParent As IHTMLElement
        Dim lTextRange As IHTMLTxtRange
        With iSelection
            lDebugText = .type
            If iactiveel IsNot Nothing Then
                lDebugText = lDebugText & " Activeel: " & iactiveel.tagName & vbCrLf
            End If
            Select Case .type.ToLower
                Case "control"
                    lControlRange = CType(.createRange, IHTMLControlRange)
                    If lControlRange IsNot Nothing AndAlso lControlRange.length = 1 Then
                        For i = 0 To lControlRange.length - 1
                            If TypeOf lControlRange.item(i) Is IHTMLElement Then
                                lCell = FindCell(lControlRange.item(i))
                                If lCell Is Nothing Then Return False
                                If lCell.colSpan > 1 OrElse lCell.rowSpan > 1 Then Return True
                            End If
                        Next
                    End If
                    Return False
                Case "text"
                    lTextRange = CType(.createRange, IHTMLTxtRange)
                    lDebugText = lDebugText & "PAREL: " & lTextRange.parentElement.tagName & vbCrLf
                    lDebugText = lDebugText & "TXT=" & lTextRange.text & vbCrLf
                    lDebugText = lDebugText & "HTML=" & lTextRange.htmlText & vbCrLf
                    lParent = lTextRange.parentElement
                    Select Case lParent.tagName.ToUpper
                        Case "TD"
                            lTextCell = CType(lParent, IHTMLTableCell)
                            If lTextCell.rowSpan > 1 OrElse lTextCell.colSpan > 1 Then Return True
                            Return False
                    End Select
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' Splits the selected spanning cell back into single cells. Only a text selection whose parent
    ''' is a TD with a span reaches the model; a control selection returns False after looking up
    ''' its cell. The anchor position from GetCellPosition feeds UnMergeCell, whose result is not
    ''' checked, so True comes back once the split has run.
    ''' </summary>
    Public Shared Function UnMerge(ByVal iSelection As IHTMLSelectionObject, ByVal iactiveel As IHTMLElement) As Boolean
        Dim lLocation As HTMLTableModel.CellLocation
        Dim lModel As HTMLTableModel
        Dim lCell As IHTMLTableCell = Nothing
        Dim lDebugText As String
        Dim i As Integer
        Dim lControlRange As IHTMLControlRange
        Dim lParent As IHTMLElement
        Dim lTextRange As IHTMLTxtRange
        With iSelection
            lDebugText = .type
            If iactiveel IsNot Nothing Then
                lDebugText = lDebugText & " Activeel: " & iactiveel.tagName & vbCrLf
            End If
            Select Case .type.ToLower
                Case "control"
                    lControlRange = CType(.createRange, IHTMLControlRange)
                    If lControlRange IsNot Nothing AndAlso lControlRange.length = 1 Then
                        For i = 0 To lControlRange.length - 1
                            If TypeOf lControlRange.item(i) Is IHTMLElement Then
                                lCell = FindCell(lControlRange.item(i))
                            End If
                        Next
                    End If
                    Return False
                Case "text"
                    lTextRange = CType(.createRange, IHTMLTxtRange)
                    lDebugText = lDebugText & "PAREL: " & lTextRange.parentElement.tagName & vbCrLf
                    lDebugText = lDebugText & "TXT=" & lTextRange.text & vbCrLf
                    lDebugText = lDebugText & "HTML=" & lTextRange.htmlText & vbCrLf
                    lParent = lTextRange.parentElement
                    Select Case lParent.tagName.ToUpper
                        Case "TD"
                            lCell = CType(lParent, IHTMLTableCell)
                            If lCell.rowSpan <= 1 AndAlso lCell.colSpan <= 1 Then Return False
                    End Select
            End Select
        End With
        ' lCell is set only by the text branch; any other parent leaves it Nothing.
        If lCell Is Nothing Then Return False
        lModel = New HTMLTableModel(FindTable(CType(lCell, IHTMLElement)))
        lLocation = lModel.GetCellPosition(lCell)
        lModel.UnMergeCell(lLocation.x, lLocation.y)
        Return True
    End Function

    ''' <summary>
    ''' Fills an existing table element with iHeaderRows header rows and iRows body rows of iColumns
    ''' cells each. Zero is kept, so iRows = 0 adds no body rows. Header rows go into the existing
    ''' tHead, and the default of -1 skips the header part.
    ''' </summary>
    Public Shared Sub CreateTable(ByVal iTableNode As IHTMLTable, ByVal iRows As Integer, ByVal iColumns As Integer, Optional ByVal iHeaderRows As Integer = -1)
        'DTS20050810-002: ITS is not able to create empty tables, if there are no rows - add a dummy row
        'until something is stored to HTML
        If iRows < 0 Then iRows = 1
        ' Zero columns also stays zero, which gives rows without cells.
        If iColumns < 0 Then iColumns = 1

        Dim lHeaderRow As IHTMLTableRow
        Dim lRow As IHTMLTableRow
        Dim lCell As IHTMLTableCell
        Dim i, j As Integer

        If iHeaderRows > 0 Then
            If iTableNode.tHead Is Nothing Then
                Message.MsgBox("empty head", MsgBoxStyle.OkOnly, Nothing)
            End If
            For i = 1 To iHeaderRows
                'Insert Rows
                lHeaderRow = CType(iTableNode.tHead.insertRow(), IHTMLTableRow)
                For j = 1 To iColumns
                    lHeaderRow.insertCell()
                Next
            Next
        End If

        If iRows > 0 Then
            For i = 1 To iRows
                ' insertRow with no index appends the new row after the existing ones.
                lRow = CType(iTableNode.insertRow, IHTMLTableRow)
                For j = 1 To iColumns
                    lCell = CType(lRow.insertCell, IHTMLTableCell)
                    ' Only the cells of the first body row get an explicit width of 20px; header
                    ' cells get none.
                    If i = 1 Then
                        Log.Debug.Fail("Break Here, check this out ", "")
                        lCell.width = "20px"
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the class names of one style row to the table and to every row and cell. A missing or
    ''' empty class name in the style clears the element's class by setting it to Nothing instead of
    ''' keeping the old value. A cell counts as a header cell when it is a TH or its row sits in a
    ''' THEAD; it takes THCLASSNAME, and every other cell takes TDCLASSNAME. A Nothing style changes
    ''' nothing.
    ''' </summary>
    Public Shared Sub ApplyStyle(ByVal iTableNode As IHTMLTable, ByVal iStyle As DTSTableStyles.TABLESTYLESRow)
        If iStyle Is Nothing Then Return
        If iStyle.IsTABLECLASSNAMENull OrElse iStyle.TABLECLASSNAME = String.Empty Then
            CType(iTableNode, IHTMLElement).className = Nothing
        Else
            CType(iTableNode, IHTMLElement).className = iStyle.TABLECLASSNAME
        End If
        Dim lRowNo As Integer
        Dim lColNo As Integer
        Dim lRow As IHTMLTableRow
        For lRowNo = 0 To iTableNode.rows.length - 1
            lRow = CType(CType(iTableNode, IHTMLTable).rows.item(lRowNo, Reflection.Missing.Value), IHTMLTableRow)
            If iStyle.IsTRCLASSNAMENull OrElse iStyle.TRCLASSNAME = String.Empty Then
                CType(lRow, IHTMLElement).className = Nothing
            Else
                CType(lRow, IHTMLElement).className = iStyle.TRCLASSNAME
            End If
            For lColNo = 0 To lRow.cells.length - 1
                ' A row's parentElement is its section element, which is why the THEAD test looks
                ' at the row's parent rather than at the cell.
                If CType(lRow.cells.item(lColNo, Reflection.Missing.Value), IHTMLElement).tagName = "TH" OrElse CType(lRow, IHTMLElement).parentElement.tagName = "THEAD" Then
                    If iStyle.IsTHCLASSNAMENull OrElse iStyle.THCLASSNAME = String.Empty Then
                        CType(lRow.cells.item(lColNo, Reflection.Missing.Value), IHTMLElement).className = Nothing
                    Else
                        CType(lRow.cells.item(lColNo, Reflection.Missing.Value), IHTMLElement).className = iStyle.THCLASSNAME
                    End If
                Else
                    If iStyle.IsTDCLASSNAMENull OrElse iStyle.TDCLASSNAME = String.Empty Then
                        CType(lRow.cells.item(lColNo, Reflection.Missing.Value), IHTMLElement).className = Nothing
                    Else
                        CType(lRow.cells.item(lColNo, Reflection.Missing.Value), IHTMLElement).className = iStyle.TDCLASSNAME
                    End If
                End If
            Next
        Next
    End Sub
#End Region

#End Region

#Region "Public Utility Functions"
    ''' <summary>
    ''' Logical column count from the model, with spans counted, so a row holding one cell with
    ''' colSpan 3 counts as 3 columns. A table without cells gives 0.
    ''' </summary>
    Public Shared Function DetermineColCount(ByVal iTableNode As IHTMLTable) As Integer
        Dim lHTMLTableModel As HTMLTableModel
        lHTMLTableModel = New HTMLTableModel(iTableNode)
        Return lHTMLTableModel.NoColumns
    End Function

    ''' <summary>
    ''' Physical row count of rows; rowspans do not change it.
    ''' </summary>
    Public Shared Function DetermineRowCount(ByVal iTableNode As IHTMLTable) As Integer
        Return iTableNode.rows.length
    End Function

    ''' <summary>
    ''' The tHead's row count, or 0 when there is no tHead; both inner branches return 0.
    ''' </summary>
    Public Shared Function DetermineHeaderRowCount(ByVal iTableNode As IHTMLTable) As Integer
        If iTableNode.tHead Is Nothing OrElse iTableNode.tHead.rows Is Nothing Then
            If iTableNode.rows.length = 0 Then
                Return 0
            Else
                Return 0
            End If
        Else
            Return iTableNode.tHead.rows.length
        End If
    End Function

#End Region

#Region "Main/ISPSheet Hooks"

    ''' <summary>
    ''' Inserts a row at iRowNo (-1 appends) with iColCount plain cells, ignoring rowspans from
    ''' above; passing -1 for iColCount takes the count from the model. Each cell is inserted at
    ''' index 0.
    ''' </summary>
    Private Shared Sub SharedInsertRowAt(ByVal iTableNode As IHTMLTable, ByVal iRowNo As Integer, Optional ByVal iColCount As Integer = -1)
        Dim lRow As IHTMLTableRow
        Dim lCell As IHTMLTableCell
        Dim i As Integer

        If iColCount = -1 Then
            iColCount = DetermineColCount(iTableNode)
            If iColCount = -1 Then iColCount = 1
        End If
        lRow = CType(iTableNode.insertRow(iRowNo), IHTMLTableRow)
        For i = 0 To iColCount - 1
            lCell = CType(lRow.insertCell(0), IHTMLTableCell)
        Next
    End Sub

    ''' <summary>
    ''' Same as SharedInsertRowAt for tHead, creating tHead first when it is missing; iRowNo indexes
    ''' tHead's own rows, not the table's.
    ''' </summary>
    Private Shared Sub InsertHeaderRowAt(ByVal iTableNode As IHTMLTable, ByVal iRowNo As Integer, Optional ByVal iColCount As Integer = -1)
        Dim lRow As IHTMLTableRow
        Dim i As Integer

        If iTableNode.tHead Is Nothing Then
            iTableNode.createTHead()
        End If
        If iColCount = -1 Then
            iColCount = DetermineColCount(iTableNode)
            If iColCount = -1 Then iColCount = 1
        End If
        lRow = CType(iTableNode.tHead.insertRow(iRowNo), IHTMLTableRow)
        For i = 0 To iColCount - 1
            lRow.insertCell(0)
        Next
    End Sub


    ''' <summary>
    ''' Inserts one cell at physical index iColNo in every row; where rows hold spans, the physical
    ''' index and the logical column differ, so the new cells need not line up in one column.
    ''' </summary>
    Private Shared Sub InsertColAt(ByVal iTableNode As IHTMLTable, ByVal iColNo As Integer)
        Dim lRow As IHTMLTableRow
        For Each lRow In iTableNode.rows
            'Insert Cell
            Dim lCell As IHTMLTableCell = CType(lRow.insertCell(iColNo), IHTMLTableCell)
        Next
    End Sub

#End Region

#Region "Index Helpers"

    ''' <summary>
    ''' Index where a new row goes: the node's row index for Above and one past it otherwise, so
    ''' Below on row 2 inserts at 3. Outside a row it gives 0 for Above and rows.length, which
    ''' appends, for anything else; -2 means the node has no table.
    ''' </summary>
    Private Shared Function FindNextRowIndex(ByVal iNode As IHTMLElement, ByVal iRelpos As EnumRelativePosition) As Integer
        Dim lRow As IHTMLTableRow
        Dim lTable As IHTMLTable = FindTable(iNode)
        lRow = FindRow(iNode)
        If lTable Is Nothing Then Return -2
        If lRow Is Nothing Then
            If iRelpos = EnumRelativePosition.Above Then Return 0
            Return lTable.rows.length
        End If
        If iRelpos = EnumRelativePosition.Above Then Return lRow.rowIndex
        Return lRow.rowIndex + 1
    End Function

    ''' <summary>
    ''' Index of the row holding the node, whatever the direction. Outside a row it gives 0 for
    ''' Above and the last row index otherwise, which is -1 for a table without rows; -2 means the
    ''' node has no table.
    ''' </summary>
    Private Shared Function FindRowIndex(ByVal iNode As IHTMLElement, ByVal iRelpos As EnumRelativePosition) As Integer
        Dim lRow As IHTMLTableRow
        Dim lTable As IHTMLTable = FindTable(iNode)
        lRow = FindRow(iNode)
        If lTable Is Nothing Then Return -2
        If lRow Is Nothing Then
            If iRelpos = EnumRelativePosition.Above Then Return 0
            Return lTable.rows.length - 1
        End If
        If iRelpos = EnumRelativePosition.Above Then Return lRow.rowIndex
        Return lRow.rowIndex
    End Function

    ''' <summary>
    ''' Uses the cell's logical column, and right of it the first column after its span. Outside a
    ''' cell, ToLeft gives 0 and anything else gives the column count, meaning append.
    ''' </summary>
    Private Shared Function FindNextColIndex(ByVal iNode As IHTMLElement, ByVal iRelpos As EnumRelativePosition) As Integer
        ' -2 means the node has no enclosing table. Example: a cell anchored at column 1 with
        ' colSpan 2 gives 1 for ToLeft and 3 for anything else.
        Dim lCell As IHTMLTableCell
        Dim lTable As IHTMLTable = FindTable(iNode)
        lCell = FindCell(iNode)
        If lTable Is Nothing Then Return -2
        If lCell Is Nothing Then
            If iRelpos = EnumRelativePosition.ToLeft Then Return 0
            Return DetermineColCount(lTable)
        End If
        If iRelpos = EnumRelativePosition.ToLeft Then Return GetStartCell(lTable, lCell).X
        Return GetStartCell(lTable, lCell).X + lCell.colSpan
    End Function

    ''' <summary>
    ''' Returns the cell's logical column for any direction. Outside a cell, ToLeft gives 0 and
    ''' anything else gives the last column.
    ''' </summary>
    Private Shared Function FindColumnIndex(ByVal iNode As IHTMLElement, ByVal iRelpos As EnumRelativePosition) As Integer
        ' -2 means the node has no enclosing table; outside a cell in a table without cells the
        ' last column comes out as -1. Example: a cell anchored at column 2 with colSpan 3 gives
        ' 2.
        Dim lCell As IHTMLTableCell
        Dim lTable As IHTMLTable = FindTable(iNode)
        lCell = FindCell(iNode)
        If lTable Is Nothing Then Return -2
        If lCell Is Nothing Then
            If iRelpos = EnumRelativePosition.ToLeft Then Return 0
            Return DetermineColCount(lTable) - 1
        End If
        If iRelpos = EnumRelativePosition.Above Then Return GetStartCell(lTable, lCell).X
        Return GetStartCell(lTable, lCell).X
    End Function

#End Region

#Region " Table Helpers "
    ''' <summary>
    ''' Resolves a selection to the nearest TABLE, TD, TH or TR around it. A control selection must
    ''' contain exactly one element; a text selection starts from the range's parent element;
    ''' selection type "none" and any other type give Nothing.
    ''' </summary>
    Public Shared Function FindAnyTableTag(ByVal iSelection As IHTMLSelectionObject) As IHTMLElement
        Dim ControlRange As IHTMLControlRange
        Dim Obj As IHTMLElement
        Select Case iSelection.type.ToLower
            Case "control"
                ControlRange = CType(iSelection.createRange, IHTMLControlRange)
                If Not ControlRange Is Nothing AndAlso ControlRange.length = 1 Then
                    Dim i As Integer
                    For i = 0 To ControlRange.length - 1
                        If TypeOf ControlRange.item(i) Is IHTMLElement Then
                            Return FindAnyTableTag(CType(ControlRange.item(i), IHTMLDOMNode))
                        End If
                    Next i
                End If
            Case "text"
                Dim textrange As IHTMLTxtRange
                textrange = CType(iSelection.createRange, IHTMLTxtRange)
                Obj = textrange.parentElement
                Return FindAnyTableTag(CType(Obj, IHTMLDOMNode))
            Case "none"
                'Not done yet...
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks up from a DOM node to the nearest TABLE, TD, TH or TR, stopping at BODY or the top
    ''' element, and returns Nothing when none lies in between. A node that cannot be cast to
    ''' IHTMLElement, such as a text node, makes the first loop climb through parentNode.
    ''' </summary>
    Public Shared Function FindAnyTableTag(ByVal iDomNode As IHTMLDOMNode) As IHTMLElement
        If iDomNode Is Nothing Then
            Log.Trace.Fail("Cannot find any table in Node that is Nothing!", "")
            Return Nothing
        End If
        Dim lIsValid As Boolean = True
        Dim lHtmlElement As IHTMLElement
        Try
            ' Under COM interop, CType to an interface the object does not support throws
            ' InvalidCastException, so the Try works as a type test.
            lHtmlElement = CType(iDomNode, IHTMLElement)
            lIsValid = False
        Catch ex As Exception
            lIsValid = True
        End Try
        'Step up until we find a Element to work with
        While lIsValid And iDomNode.parentNode IsNot Nothing
            Try
                lHtmlElement = CType(iDomNode, IHTMLElement)
                lIsValid = False
            Catch ex As Exception
                lIsValid = True
            End Try
            iDomNode = iDomNode.parentNode
        End While
        If iDomNode Is Nothing Then Return Nothing
        lHtmlElement = CType(iDomNode, IHTMLElement)
        'Look for TABLE,TD,Th, or TR
        While Not IsAnyTableTag(lHtmlElement.tagName) AndAlso _
            lHtmlElement.tagName <> "BODY" AndAlso _
            lHtmlElement.parentElement IsNot Nothing
            lHtmlElement = lHtmlElement.parentElement
        End While
        'Check if the element found was the one sought
        If IsAnyTableTag(lHtmlElement.tagName) Then
            Return lHtmlElement
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Like FindAnyTableTag, but climbs to the nearest element whose tagName equals tagString. For
    ''' the callers, which pass TABLE or TR, the final IsAnyTableTag test acts as an equality check:
    ''' the climb stops only on that tag, on BODY or at the top, and BODY and the top element are
    ''' not table tags.
    ''' </summary>
    Private Shared Function FindTableTag(ByVal iDomNode As IHTMLDOMNode, ByVal tagString As String) As IHTMLElement
        Dim lIsValid As Boolean = True
        Dim lHtmlElement As IHTMLElement
        Try
            lHtmlElement = CType(iDomNode, IHTMLElement)
            lIsValid = False
        Catch ex As Exception
            lIsValid = True
        End Try
        'Step up until we find a Element to work with
        While lIsValid And iDomNode.parentNode IsNot Nothing
            Try
                lHtmlElement = CType(iDomNode, IHTMLElement)
                lIsValid = False
            Catch ex As Exception
                lIsValid = True
            End Try
            iDomNode = iDomNode.parentNode
        End While
        If iDomNode Is Nothing Then Return Nothing
        lHtmlElement = CType(iDomNode, IHTMLElement)
        'Look for the requested tag
        While lHtmlElement.tagName <> tagString AndAlso _
            lHtmlElement.tagName <> "BODY" AndAlso _
            lHtmlElement.parentElement IsNot Nothing
            lHtmlElement = lHtmlElement.parentElement
        End While
        'Check if the element found was the one sought
        If IsAnyTableTag(lHtmlElement.tagName) Then
            Return lHtmlElement
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' The comparison is case-sensitive, so only upper-case tag names match; TBODY, THEAD and TFOOT
    ''' are not counted, so climbs pass through them.
    ''' </summary>
    Private Shared Function IsAnyTableTag(ByVal TagName As String) As Boolean
        Select Case TagName
            Case "TABLE", "TD", "TH", "TR"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Nearest enclosing TABLE of an element, or the element itself when it is a TABLE; Nothing
    ''' when the climb reaches BODY or the top first. In nested tables this is the innermost one.
    ''' </summary>
    Public Shared Function FindTable(ByVal iNode As IHTMLElement) As IHTMLTable
        Log.Trace.Assert(Not iNode Is Nothing, "HTML Node Nothing")
        If iNode Is Nothing Then Return Nothing
        While iNode.tagName <> "TABLE" AndAlso _
            iNode.tagName <> "BODY" AndAlso _
            iNode.parentElement IsNot Nothing
            iNode = iNode.parentElement
        End While
        If iNode.tagName = "TABLE" Then
            Return CType(iNode, IHTMLTable)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function FindTable(ByVal iDomNode As IHTMLDOMNode) As IHTMLElement
        Return WADHTMLTableManipulate.FindTableTag(iDomNode, "TABLE")
    End Function

    ''' <summary>
    ''' Nearest enclosing TR, or Nothing when the climb reaches BODY or the top first.
    ''' </summary>
    Public Shared Function FindRow(ByVal iNode As IHTMLElement) As IHTMLTableRow
        While iNode.tagName <> "TR" AndAlso _
            iNode.tagName <> "BODY" AndAlso _
            iNode.parentElement IsNot Nothing
            iNode = iNode.parentElement
        End While
        If iNode.tagName = "TR" Then
            Return CType(iNode, IHTMLTableRow)
        Else
            Return Nothing
        End If
    End Function


    Public Shared Function FindRow(ByVal iDomNode As IHTMLDOMNode) As IHTMLElement
        Return WADHTMLTableManipulate.FindTableTag(iDomNode, "TR")
    End Function


    ''' <summary>
    ''' Returns row iy of the table that encloses iNOde, not the row that holds the node;
    ''' CellLocation.Row uses this to reach the row a spanned cell extends into.
    ''' </summary>
    Public Shared Function FindRow(ByVal iNOde As IHTMLElement, ByVal iy As Integer) As IHTMLTableRow
        Dim lTable As IHTMLTable = FindTable(iNOde)
        Log.Trace.Assert(iy >= 0, "No information provided")
        Log.Debug.Assert(lTable.rows.length > iy, "No information provided", "")
        Return CType(lTable.rows.item(iy, Reflection.Missing.Value), IHTMLTableRow)
    End Function

    ''' <summary>
    ''' Nearest enclosing TD or TH. A TABLE node returns Nothing at once, so the table frame counts
    ''' as outside any cell, which the index helpers treat as the first position or as append.
    ''' </summary>
    Public Shared Function FindCell(ByVal iNode As IHTMLElement) As IHTMLTableCell
        If iNode.tagName = "TABLE" Then Return Nothing
        While iNode.tagName <> "TD" AndAlso _
            iNode.tagName <> "TH" AndAlso _
            iNode.tagName <> "BODY" AndAlso _
            iNode.parentElement IsNot Nothing
            iNode = iNode.parentElement
        End While
        If iNode.tagName = "TD" OrElse iNode.tagName = "TH" Then
            Return CType(iNode, IHTMLTableCell)
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "internal TableModel class"
    ''' <summary>
    ''' Logical grid over a table whose cells may span rows and columns; position (x, y) is column x
    ''' of row y as if every span were split. GetObjectAt replays the rows from the top on each
    ''' call, so the model caches nothing and sees DOM edits made between calls. The edit methods
    ''' combine these lookups with insertCell, deleteCell and span changes, and the shown callers
    ''' build a new model for each operation.
    ''' </summary>
    Friend Class HTMLTableModel
        Private mTable As IHTMLTable
        Dim sNew As Integer
        Friend Sub New(ByVal iHTMLTable As IHTMLTable)
            mTable = iHTMLTable
        End Sub
        ''' <summary>
        ''' The row is the cell's parent row. The column is found by scanning x from 0 up to
        ''' NoColumns and taking the first position the cell covers, which is its anchor column; a
        ''' cell covering columns 1 and 2 returns x = 1. Nothing comes back when the cell is not
        ''' found in that row.
        ''' </summary>
        Friend Function GetCellPosition(ByVal iCell As IHTMLTableCell) As CellLocation
            Dim x, y As Integer
            Dim lRow As IHTMLTableRow = getRow(iCell)
            Dim lObject As CellLocation

            y = lRow.rowIndex
            For x = 0 To NoColumns
                lObject = GetObjectAt(x, y)
                If lObject.Cell Is iCell Then
                    Return lObject
                End If
            Next
            Log.Debug.Fail("Not part of table!", "")
            Return Nothing
        End Function

        Friend Function getRow(ByVal iIndex As Integer) As IHTMLTableRow
            Return CType(mTable.rows.item(iIndex, Reflection.Missing.Value), IHTMLTableRow)
        End Function

        Friend Function getRow(ByVal iCell As IHTMLTableCell) As IHTMLTableRow
            Return CType(CType(iCell, IHTMLElement).parentElement, IHTMLTableRow)
        End Function

        Private ReadOnly Property NoHeaderRows() As Integer
            Get
                If mTable.tHead Is Nothing Then
                    Return 0
                Else
                    Return mTable.tHead.rows.length
                End If
            End Get
        End Property

        Private ReadOnly Property NoRows() As Integer
            Get
                Return mTable.rows.length
            End Get
        End Property

        ''' <summary>
        ''' Counts logical columns. In each row, lColIndex moves one position per cell, but first
        ''' jumps over positions reserved in lHash by rowspans from above; keys are "row-column" and
        ''' values the colSpan to jump. Each cell then moves lColIndex to its last column and
        ''' reserves its start column in each lower row it spans. Example: row 0 = A (rowSpan 2), B
        ''' and row 1 = C; row 0 reserves "1-0" with value 1 and ends at index 1, and row 1 jumps to
        ''' 1 for C, so the result is 1 + 1 = 2.
        ''' </summary>
        Friend ReadOnly Property NoColumns() As Integer
            Get
                Dim lMaxColIndex As Integer = 0
                Dim lRowIndex As Integer = -1
                Dim lRow As IHTMLTableRow
                Dim lColIndex As Integer
                Dim lCell As IHTMLTableCell
                Dim lCellwascounted As Boolean = False
                Dim lHash As New Hashtable

                Dim lInsertedRowIndex As Integer
                Dim lKey, lValue As String
                For Each lRow In mTable.rows
                    lRowIndex += 1
                    lColIndex = -1
                    For Each lCell In lRow.cells
                        lCellwascounted = True
                        lColIndex += 1
                        lKey = lRowIndex.ToString & "-" & lColIndex.ToString
                        While lHash.ContainsKey(lKey)
                            lColIndex += CInt(lHash(lKey))
                            lKey = lRowIndex.ToString & "-" & lColIndex.ToString
                        End While
                        lColIndex += (lCell.colSpan - 1)
                        For lInsertedRowIndex = lRowIndex + 1 To lRowIndex + lCell.rowSpan - 1
                            lValue = lInsertedRowIndex.ToString & "-" & (lColIndex - lCell.colSpan + 1).ToString
                            lHash.Add(lValue, lCell.colSpan)
                        Next
                    Next
                    lMaxColIndex = System.Math.Max(lMaxColIndex, lColIndex)
                Next
                'For TestCases
                If lCellwascounted = True Then
                    ' Without any cell the If fails and the Get ends with no Return, which yields
                    ' 0.
                    Return lMaxColIndex + 1
                End If
            End Get
        End Property

#Region "Delete"

        ''' <summary>
        ''' Builds a model for iTable and deletes row iRowNo, repairing the spans that cross it.
        ''' </summary>
        Public Overloads Shared Sub DeleteRow(ByVal iTable As IHTMLTable, ByVal iRowNo As Integer)
            Dim lModel As HTMLTableModel
            lModel = New HTMLTableModel(iTable)
            lModel.DeleteRowAt(iRowNo)
        End Sub

        ''' <summary>
        ''' Deletes the row that holds iNode; the index comes from FindRowIndex.
        ''' </summary>
        Public Overloads Shared Sub DeleteRow(ByVal iNode As IHTMLElement)
            Dim lRowNo As Integer
            Dim lTable As IHTMLTable = FindTable(iNode)

            If lTable Is Nothing Then Return
            Dim lModel As HTMLTableModel
            lModel = New HTMLTableModel(lTable)
            lRowNo = FindRowIndex(iNode, EnumRelativePosition.Below)
            lModel.DeleteRowAt(lRowNo)
        End Sub

        Public Overloads Shared Sub DeleteColumn(ByVal iTable As IHTMLTable, ByVal iColNo As Integer)
            Dim lModel As HTMLTableModel
            lModel = New HTMLTableModel(iTable)
            lModel.DeleteColAt(iColNo)
        End Sub

        Public Overloads Shared Sub DeleteColumn(ByVal iNode As IHTMLElement)
            Dim lColNo As Integer
            Dim lTable As IHTMLTable = FindTable(iNode)
            If lTable Is Nothing Then Return
            Dim lModel As HTMLTableModel
            lModel = New HTMLTableModel(lTable)

            lColNo = FindColumnIndex(iNode, EnumRelativePosition.Below)
            lModel.DeleteColAt(lColNo)
        End Sub

        Public Shared Sub DeleteTable(ByVal iNode As IHTMLElement)
            Dim lTable As IHTMLTable = FindTable(iNode)
            Dim lParentElement As IHTMLElement

            If lTable Is Nothing Then Return
            lParentElement = CType(lTable, IHTMLElement).parentElement
            CType(lParentElement, IHTMLDOMNode).removeChild(CType(lTable, IHTMLDOMNode))
            lTable = Nothing
        End Sub

        ''' <summary>
        ''' Deletes row iRowNo and keeps rowspans consistent. The first pass hands each tall cell
        ''' anchored in this row over to a new cell in the next row: same colSpan, one row less,
        ''' placed at CellsToLeft there and styled like the old cell. The old cell shrinks to one
        ''' row and is removed with its row, together with its content. The second pass shortens the
        ''' cells that span into the row from above. Example: A at (0,0) with rowSpan 3; deleting
        ''' row 1 leaves A with rowSpan 2, and deleting row 0 creates a new cell in row 1 with
        ''' rowSpan 2.
        ''' </summary>
        Public Sub DeleteRowAt(ByVal iRowNo As Integer)
            Dim lLocation As CellLocation
            Dim lList As ArrayList
            Dim lColCount As Integer = NoColumns
            Dim lColNo As Integer
            Dim lNewLocation As CellLocation
            Dim lNewCell As IHTMLTableCell
            For lColNo = 0 To lColCount - 1
                lLocation = GetObjectAt(lColNo, iRowNo)
                If lLocation.Cell IsNot Nothing AndAlso _
                   lLocation.starty = lLocation.y AndAlso _
                   lLocation.Cell.rowSpan > 1 AndAlso _
                   iRowNo + 1 < NoRows AndAlso _
                   lLocation.startx = lLocation.x Then
                    ' Only the anchor column (startx = x) acts, so a cell with colSpan 3 is handed
                    ' over once, not three times. The new cell fills exactly the positions that
                    ' the old span covered in row iRowNo + 1, so lookups for the columns further
                    ' right still line up.
                    lNewLocation = GetObjectAt(lColNo, iRowNo + 1)
                    lNewCell = CType(lNewLocation.Row().insertCell(lNewLocation.CellsToLeft), IHTMLTableCell)
                    CopyTDTHStyleFrom(lColNo, iRowNo, lNewCell)
                    lNewCell.colSpan = lLocation.Cell.colSpan
                    lNewCell.rowSpan = lLocation.Cell.rowSpan - 1
                    lLocation.Cell.rowSpan = 1
                End If
            Next
            ' Spans from above are collected first and shortened afterwards, because each
            ' GetObjectAt replays the spans, and a cell shortened early would change what later
            ' columns resolve to.
            lList = New ArrayList
            For lColNo = 0 To lColCount - 1
                lLocation = GetObjectAt(lColNo, iRowNo)
                If lLocation.Cell IsNot Nothing AndAlso _
                   lLocation.starty < lLocation.y AndAlso _
                   lLocation.startx = lLocation.x Then
                    lList.Add(lLocation)
                End If
            Next
            For Each lLocation In lList
                lLocation.Cell.rowSpan -= 1
            Next
            ' deleteRow removes the row together with the cells anchored in it.
            mTable.deleteRow(iRowNo)
        End Sub

        ''' <summary>
        ''' Removes logical column iColNo. Single cells at that column are deleted, tall cells one
        ''' column wide are deleted once, and wider cells lose one column of span. After a spanning
        ''' cell the loop skips the rows it covers, so each cell is handled once. Rows too short to
        ''' reach the column are left alone.
        ''' </summary>
        Public Sub DeleteColAt(ByVal iColNo As Integer)
            Dim lLocation As CellLocation
            Dim lRowNo As Integer
            Dim lRowCount As Integer = NoRows
            ' The layout is read before any change: a deleted cell would shift a rowspan from
            ' above into the column.
            Dim lList As New ArrayList
            For lRowNo = 0 To lRowCount - 1
                lList.Add(GetObjectAt(iColNo, lRowNo))
            Next
            For lRowNo = 0 To lRowCount - 1
                lLocation = CType(lList(lRowNo), CellLocation)
                If lLocation.Cell IsNot Nothing Then
                    If lLocation.IsSingle Then
                        lLocation.Row().deleteCell(lLocation.Cell.cellIndex)
                    ElseIf lLocation.Cell.colSpan = 1 Then
                        lLocation.Row().deleteCell(lLocation.Cell.cellIndex)
                        ' Rows are scanned top-down, so a tall cell is first met at its anchor
                        ' row, and adding rowSpan - 1 moves the loop to the last row it covers
                        ' before Next steps below it.
                        lRowNo += lLocation.Cell.rowSpan - 1
                    Else
                        lLocation.Cell.colSpan -= 1
                        lRowNo += lLocation.Cell.rowSpan - 1
                    End If
                End If
            Next
        End Sub

#End Region

        ''' <summary>
        ''' Returns the CellLocation for logical position (x, y): the cell covering it plus that
        ''' cell's anchor (startx, starty). Rows 0 to y are replayed left to right, and rowspans
        ''' reaching lower rows are recorded in lHash by row and start column so the walker skips
        ''' them there. A cell is returned as soon as its span covers both x and y, which can happen
        ''' in a row above y. When row y ends before x, a location without a cell comes back; a y
        ''' past the last row, or a negative y, gives Nothing.
        ''' </summary>
        Friend Function GetObjectAt(ByVal x As Integer, ByVal y As Integer) As CellLocation
            Dim lHash As New Hashtable
            Dim lIndex, lColumnwalker As Integer

            Dim lRow As IHTMLTableRow
            Dim lRowEnum As System.Collections.IEnumerator
            Dim lKey As String
            Dim lCell As IHTMLTableCell
            Dim lInsertedRowIndex As Integer
            Dim lInsertedValue As String

            If y >= mTable.rows.length Then Return Nothing
            For lIndex = 0 To y
                lRow = CType(mTable.rows.item(lIndex, Reflection.Missing.Value), IHTMLTableRow)
                lRowEnum = lRow.cells.GetEnumerator
                For lColumnwalker = 0 To x
                    lKey = lIndex.ToString & _
                           "-" & lColumnwalker.ToString
                    While lHash.ContainsKey(lKey)
                        lColumnwalker += CInt(lHash(lKey))
                        lKey = lIndex.ToString & "-" & lColumnwalker.ToString

                    End While
                    ' A span from above may carry the walker past x; no cell of this row covers x then.
                    If lColumnwalker > x Then Exit For
                    If lRowEnum.MoveNext Then
                        lCell = CType(lRowEnum.Current, IHTMLTableCell)
                        ' Example: row 0 = A (colSpan 2), B. For (1,0) the walker meets A at 0 and
                        ' 0 + 2 > 1, so A comes back with startx 0. For (2,0), A is passed, the
                        ' walker moves to 1 and then steps to 2, and B is returned.
                        If lColumnwalker + lCell.colSpan > x AndAlso _
                           lIndex + lCell.rowSpan > y Then
                            Return New CellLocation(Me, x, y, lCell, lColumnwalker, lIndex)
                        Else
                            lColumnwalker += lCell.colSpan - 1
                            For lInsertedRowIndex = lIndex + 1 To lIndex + lCell.rowSpan - 1
                                lInsertedValue = lInsertedRowIndex.ToString & "-" & (lColumnwalker - lCell.colSpan + 1).ToString
                                lHash.Add(lInsertedValue, lCell.colSpan)
                            Next
                        End If
                    Else
                        ' A row that runs out before x matters only in row y; in rows above, the
                        ' walk just goes on with the next row.
                        If lIndex = y Then
                            Return New CellLocation(Me, x, y) 'case for end of table
                        End If
                    End If
                Next
            Next
        End Function

#Region "Cell Location Structure"
        ' a class representing the location of a cell
        ' in the physical table
        Friend Class CellLocation
            Friend mTable As HTMLTableModel
            ''' <summary>
            ''' x and y are the requested position; startx and starty are where the covering cell
            ''' begins, so x = startx and y = starty together mark the anchor position.
            ''' </summary>
            Friend x As Integer
            Friend y As Integer

            Friend isHead As Boolean
            '(in case of merge)
            Friend startx As Integer
            ''' <summary>
            ''' For a location without a cell both equal x and y, so starty &lt; y never holds
            ''' there, which InsertRowAt relies on.
            ''' </summary>
            Friend starty As Integer

            Friend Cell As IHTMLTableCell

            ''' <summary>
            ''' Location past the end of a row: no cell, and the anchor is the position itself.
            ''' </summary>
            Friend Sub New(ByVal iHTMLTableModel As HTMLTableModel, ByVal ix As Integer, ByVal iy As Integer)
                Init(iHTMLTableModel, ix, iy, Nothing, ix, iy)
            End Sub

            Friend Sub New(ByVal iHTMLTableModel As HTMLTableModel, ByVal ix As Integer, ByVal iy As Integer, ByVal iCell As IHTMLTableCell, ByVal iStartx As Integer, ByVal iStarty As Integer)
                Init(iHTMLTableModel, ix, iy, iCell, iStartx, iStarty)
            End Sub


            Friend Sub Init(ByVal iHTMLTableModel As HTMLTableModel, ByVal ix As Integer, ByVal iy As Integer, ByVal iCell As IHTMLTableCell, ByVal iStartx As Integer, ByVal iStarty As Integer)
                mTable = iHTMLTableModel
                x = ix
                y = iy
                Cell = iCell
                startx = iStartx
                starty = iStarty
            End Sub

            ''' <summary>
            ''' Also True when there is no cell, so callers test Cell first when they need one.
            ''' </summary>
            Friend Function IsSingle() As Boolean
                If Not Cell Is Nothing Then
                    If Cell.rowSpan <> 1 OrElse _
                       Cell.colSpan <> 1 Then
                        Return False
                    End If
                End If
                Return True
            End Function

            ''' <summary>
            ''' Both branches give row y of the table; the cell only leads to its table, so for a
            ''' position covered by a span from above this is a row below the cell's own row.
            ''' </summary>
            Friend Function Row() As IHTMLTableRow
                If Cell Is Nothing Then
                    Return mTable.getRow(y)
                End If
                Return WADHTMLTableManipulate.FindRow(CType(Cell, IHTMLElement), y)
            End Function

            ''' <summary>
            ''' Number of physical cells in row y that sit left of position x, which is the
            ''' insertCell index that puts a new cell at x. A cell anchored in row y answers with
            ''' its own cellIndex; otherwise the count comes from position x - 1, plus one when that
            ''' position's cell starts in row y. Example: row 1 holds C at column 0, and column 1 is
            ''' covered by a span from row 0; at (1,1) the result is 1 + 0 (C sits at column 0) = 1.
            ''' </summary>
            Friend ReadOnly Property CellsToLeft() As Integer
                Get
                    If x = 0 Then
                        Return 0
                    ElseIf Not Cell Is Nothing Then
                        If starty = y Then
                            Return Cell.cellIndex
                        End If
                    End If
                    Dim lPreviousObject As CellLocation = mTable.GetObjectAt(x - 1, y)
                    If lPreviousObject.starty = y Then
                        Return 1 + lPreviousObject.CellsToLeft
                    End If
                    Return lPreviousObject.CellsToLeft
                End Get
            End Property

            ''' <summary>
            ''' Debug text with the position, anchor, span values and the cell's outerHTML.
            ''' </summary>
            Public Overloads Function ToString() As String
                Dim s As String
                s = ("x=" & x.ToString & _
                      "y = " & y.ToString & _
                      "start:" & startx.ToString _
                      & "/" _
                      & starty.ToString _
                      & ")" & vbCrLf)
                If Cell Is Nothing Then
                    s &= "(NoCell!)"
                Else
                    s &= ("ci=" & Cell.cellIndex & _
                          " cs=" & Cell.colSpan & _
                          " rs=" & Cell.rowSpan & vbCrLf)
                    s &= CType(Cell, IHTMLElement).outerHTML
                End If
                Return s
            End Function

        End Class
#End Region

#Region "Merge / Unmerge"

        ''' <summary>
        ''' The members start at 1, so a function of this type that ends without Return yields 0,
        ''' which is neither member; MergeCells on a single position and UnMergeCell on success both
        ''' end that way.
        ''' </summary>
        Public Enum EnumMergeResults
            Done = 1
            NotPossibleLeaksOut = 2
        End Enum

        ''' <summary>
        ''' Splits the cell covering (ixs, iys) into single cells; the column and row bounds assume
        ''' that callers pass the anchor position. The cell keeps its content and shrinks to 1 x 1,
        ''' then each other position of its old rectangle gets a new cell from InsertCellAt, styled
        ''' like the anchor. Example: A at (0,0) with colSpan 2 and rowSpan 2, and C to its right in
        ''' row 1: new cells go to (1,0), (0,1) and (1,1); in row 1 the first lands at index 0 and
        ''' the second between it and C.
        ''' </summary>
        Public Function UnMergeCell(ByVal ixs As Integer, ByVal iys As Integer) As EnumMergeResults
            Dim lCellLocation As CellLocation
            lCellLocation = GetObjectAt(ixs, iys)

            If lCellLocation.Cell Is Nothing Then Return EnumMergeResults.NotPossibleLeaksOut
            If lCellLocation.Cell.colSpan = 1 AndAlso _
               lCellLocation.Cell.rowSpan = 1 Then
                Return EnumMergeResults.NotPossibleLeaksOut
            End If

            Dim lexe As Integer = ixs + lCellLocation.Cell.colSpan - 1
            ' A rowSpan running past the table's last row splits only into the rows there are.
            Dim leye As Integer = Math.Min(iys + lCellLocation.Cell.rowSpan, NoRows) - 1
            Dim lNewCellLocation As CellLocation

            'Location for cells and Copy content
            lCellLocation.Cell.rowSpan = 1
            lCellLocation.Cell.colSpan = 1

            ' Row by row, left to right: InsertCellAt pads the row up to ix - 1 and reads
            ' CellsToLeft, so each position's left neighbours already hold their cells when it is
            ' filled.
            For lywalker As Integer = iys To leye
                For lxwalker As Integer = ixs To lexe
                    If lxwalker <> ixs OrElse lywalker <> iys Then
                        lNewCellLocation = InsertCellAt(lxwalker, lywalker)
                        CopyTDTHStyleFrom(ixs, iys, lNewCellLocation.Cell)
                    End If
                Next
            Next
        End Function

        ''' <summary>
        ''' Merges the rectangle from (ixs, iys) to (ixe, iye) into its top-left cell. Outside
        ''' unit-test mode the user confirms first, and answering No returns Done with nothing
        ''' changed. Reversed corners are swapped by a recursive call. The merge is refused with
        ''' NotPossibleLeaksOut when any cell touching the rectangle reaches outside it. The cells
        ''' anchored inside, other than the top-left one, are removed with their content after the
        ''' top-left cell's spans are widened.
        ''' </summary>
        Public Function MergeCells(ByVal ixs As Integer, ByVal iys As Integer, ByVal ixe As Integer, ByVal iye As Integer) As EnumMergeResults
            Dim lCellLocation As CellLocation
            Dim lCell As IHTMLTableCell
            Dim lList As ArrayList
            Dim lCellLocationWorker As CellLocation
            Dim i, k As Integer
            If Not Log.Trace.UnitTestsMode Then
                If Message.QuestionYesNo(WADR3Text.WADText("X45", "Merge Cells"), _
                                         WADR3Text.WADText("X46", "Content of the first cell will be " & _
                                                           "kept, " & _
                                                           "content of merged cells will be removed.") & vbCrLf & _
                                         WADR3Text.WADText("X47", "Do you want to proceed?")) _
                            = MsgBoxResult.No Then
                    Return EnumMergeResults.Done
                End If
            End If
            If ixs <> ixe OrElse iys <> iye Then
                If ixe < ixs Then Return MergeCells(ixe, iys, ixs, iye)
                If iye < iys Then Return MergeCells(ixs, iye, ixe, iys)

                ' Find Cell at xs/yz
                lCellLocation = GetObjectAt(ixs, iys)
                ' The start position lies inside a cell that begins further left in the same row.
                If lCellLocation.startx <> ixs AndAlso _
                   lCellLocation.starty = iys Then
                    Return EnumMergeResults.NotPossibleLeaksOut
                ElseIf Not lCellLocation.Cell Is Nothing AndAlso _
                       lCellLocation.startx + lCellLocation.Cell.colSpan - 1 = ixe AndAlso _
                       lCellLocation.starty + lCellLocation.Cell.rowSpan - 1 = iye Then
                    'Cell Exactly fits
                    Return EnumMergeResults.Done
                End If
                ' Example: in a 2 x 2 grid of single cells A B / C D, merging (0,0)-(1,1) passes
                ' every check and collects B, C and D. A gets colSpan 2 and rowSpan 2, and the
                ' three cells are deleted, which leaves row 1 without cells.
                lList = New ArrayList
                For i = iys To iye
                    For k = ixs To ixe
                        lCellLocationWorker = GetObjectAt(k, i)
                        If Not lCellLocationWorker.Cell Is Nothing Then
                            ' Check if Block can be merged
                            If lCellLocationWorker.startx + lCellLocationWorker.Cell.colSpan - 1 > ixe Then Return EnumMergeResults.NotPossibleLeaksOut
                            If lCellLocationWorker.starty + lCellLocationWorker.Cell.rowSpan - 1 > iye Then Return EnumMergeResults.NotPossibleLeaksOut
                            If lCellLocationWorker.startx < ixs Then Return EnumMergeResults.NotPossibleLeaksOut
                            If lCellLocationWorker.starty < iys Then Return EnumMergeResults.NotPossibleLeaksOut

                            If lCellLocationWorker.startx = k AndAlso _
                               lCellLocationWorker.starty = i AndAlso _
                               (k > ixs OrElse i > iys) Then
                                'row at Pos ix/iy which contributes to merge but is not the
                                'anchor cell and not empty.
                                lList.Add(lCellLocationWorker.Cell)
                            End If
                        End If
                    Next k
                Next i
                ' The top-left position lies past the end of its row; AssureRowLength appends
                ' cells up to it so there is an anchor to widen.
                If lCellLocation.Cell Is Nothing Then
                    AssureRowLength(getRow(iys), ixs)
                    lCellLocation = GetObjectAt(ixs, iys)
                End If
                lCellLocation.Cell.colSpan = ixe - ixs + 1
                lCellLocation.Cell.rowSpan = iye - iys + 1
                ' Cells are deleted only after all lookups, each through its own row and the
                ' cellIndex read at that moment, so earlier deletions in the same row do not throw
                ' off the index.
                For Each lCell In lList
                    getRow(lCell).deleteCell(lCell.cellIndex)
                Next
                Return EnumMergeResults.Done
            End If
        End Function

#End Region

        ''' <summary>
        ''' Copies bgColor, borderColor, vAlign, align, the class name and the style attribute from
        ''' the cell covering (ix, iy) to iTargetCell. When that position has no cell, or lies past
        ''' the last row, it tries the position to the left, and at column 0 the one above, so short
        ''' rows take the style of their nearest cell to the left or of earlier rows. Negative
        ''' positions return without copying.
        ''' </summary>
        Private Sub CopyTDTHStyleFrom(ByVal ix As Integer, ByVal iy As Integer, ByVal iTargetCell As IHTMLTableCell)
            If ix < 0 Or iy < 0 Then Exit Sub
            sNew = sNew + 1
            Dim lLocation As CellLocation = GetObjectAt(ix, iy)
            If lLocation Is Nothing OrElse lLocation.Cell Is Nothing Then
                If ix > 0 Then
                    CopyTDTHStyleFrom(ix - 1, iy, iTargetCell)
                ElseIf iy > 0 Then
                    CopyTDTHStyleFrom(ix, iy - 1, iTargetCell)
                Else
                    Log.Debug.Fail("Illegal copy attempts", "")
                End If
            Else
                iTargetCell.bgColor = lLocation.Cell.bgColor
                iTargetCell.borderColor = lLocation.Cell.borderColor
                iTargetCell.vAlign = lLocation.Cell.vAlign
                iTargetCell.align = lLocation.Cell.align
                CType(iTargetCell, IHTMLElement).className = CType(lLocation.Cell, IHTMLElement).className
                CType(iTargetCell, IHTMLElement).setAttribute("style", CType(lLocation.Cell, IHTMLElement).getAttribute("style"), 1)
            End If
        End Sub

        ''' <summary>
        ''' Inserts a logical column so that the new cells sit at column iColNo. lUnmarked is True,
        ''' so the tests read iColNo = 0 and iColNo &gt;= NoColumns. At column 0 every row gets a
        ''' cell at the front, styled from column 1, the former first column. At or past the end,
        ''' rows are padded up to iColNo. Otherwise each row is decided by its position at iColNo:
        ''' single or one-column-wide cells get a new cell before them, a wide cell crossed by the
        ''' new column widens by one, and a wide cell starting at the column gets a new cell before
        ''' it.
        ''' </summary>
        Public Sub InsertColAt(ByVal iColNo As Integer)
            Dim lRow As Integer
            Dim r As Integer = NoRows
            Dim lCell, lCell2, lCell3 As IHTMLTableCell
            Dim lUnmarked As Boolean = True
            If lUnmarked = (iColNo = 0) Then
                For lRow = 0 To NoRows - 1
                    lCell = CType(CType(mTable.rows.item(lRow, Reflection.Missing.Value), IHTMLTableRow).insertCell(0), IHTMLTableCell)
                    CopyTDTHStyleFrom(1, lRow, lCell)
                Next
            ElseIf lUnmarked = (iColNo >= NoColumns) Then
                For lRow = 0 To NoRows - 1
                    AssureRowLength(CType(mTable.rows.item(lRow, Reflection.Missing.Value), IHTMLTableRow), iColNo)
                Next
            Else
                Dim location As CellLocation
                ' Example: row 0 = A (colSpan 2), B and row 1 = C, D, E. Inserting at column 1
                ' widens A to colSpan 3 and puts a new cell before D, styled like C.
                For lRow = 0 To r - 1
                    location = GetObjectAt(iColNo, lRow)
                    If location.Cell Is Nothing Then
                        'We need to insert a a complete extra cell
                        AssureRowLength(location.Row, iColNo)
                    ElseIf location.IsSingle Then
                        'Case 1: No merge at all: Add cell
                        lCell2 = CType(location.Row.insertCell(location.Cell.cellIndex), IHTMLTableCell)
                        ' insertCell at the cell's own index places the new cell just before it.
                        CopyTDTHStyleFrom(iColNo - 1, lRow, lCell2)
                    ElseIf location.Cell.colSpan = 1 Then
                        'simple offset by 1
                        lCell3 = CType(location.Row.insertCell(location.CellsToLeft), IHTMLTableCell)
                        CopyTDTHStyleFrom(iColNo - 1, lRow, lCell3)
                    ElseIf location.starty = location.y AndAlso _
                           location.startx < location.x Then
                        'Expand
                        location.Cell.colSpan += 1
                        ' Widening at the anchor row covers every row the cell spans, so those
                        ' rows are skipped; in them the cell already fills the new position.
                        lRow += location.Cell.rowSpan - 1
                    Else
                        If location.Cell.colSpan + location.startx <= iColNo Then
                            Dim lCell5 As IHTMLTableCell = CType(location.Row.insertCell(location.CellsToLeft), IHTMLTableCell)
                            CopyTDTHStyleFrom(iColNo - 1, lRow, lCell5)
                        Else
                            Dim lCell4 As IHTMLTableCell = CType(location.Row.insertCell(location.CellsToLeft), IHTMLTableCell)
                            CopyTDTHStyleFrom(iColNo - 1, lRow, lCell4)
                        End If
                    End If
                Next
            End If
        End Sub

#Region "Insert"

        Private Shared Function GetRowIndex(ByVal iRow As IHTMLTableRow) As Integer
            Return iRow.rowIndex
        End Function

        ''' <summary>
        ''' Makes sure row iRow has a cell at every logical position from 0 to iLength. A position
        ''' without a cell gets a new cell appended at the row's end, and a position covered by a
        ''' span keeps that cell. Because positions are filled left to right, an appended cell lands
        ''' on the current position. Returns the cell at iLength, or Nothing when iLength is below 0
        ''' and the loop never runs.
        ''' </summary>
        Private Function AssureRowLength(ByVal iRow As IHTMLTableRow, ByVal iLength As Integer) As IHTMLTableCell
            Dim lLocation As CellLocation
            Dim lRowIndex As Integer = GetRowIndex(iRow)
            For lcounter As Integer = 0 To iLength
                lLocation = GetObjectAt(lcounter, lRowIndex)
                If lLocation.Cell Is Nothing Then
                    'Insert Cell
                    AssureRowLength = CType(iRow.insertCell(iRow.cells.length), IHTMLTableCell)
                    CopyTDTHStyleFrom(lcounter, lRowIndex, AssureRowLength)
                Else
                    AssureRowLength = lLocation.Cell
                End If
            Next
        End Function

        ''' <summary>
        ''' Puts a new single cell at (ix, iy) and returns its location. It pads the row up to ix -
        ''' 1 so the insertion index exists, inserts at CellsToLeft, and looks the position up
        ''' again, which now resolves to the new cell.
        ''' </summary>
        Friend Function InsertCellAt(ByVal ix As Integer, ByVal iy As Integer) As CellLocation
            AssureRowLength(getRow(iy), ix - 1)
            Dim lLocation As CellLocation = GetObjectAt(ix, iy)
            Dim lCell As IHTMLTableCell = CType(getRow(iy).insertCell(lLocation.CellsToLeft), IHTMLTableCell)
            lLocation = GetObjectAt(ix, iy)
            Log.Debug.Assert(lCell Is lLocation.Cell, "No information provided", "")
            Return lLocation
        End Function

        ''' <summary>
        ''' Inserts an empty row at iRowNo and fills it. At index 0 the row gets NoColumns cells
        ''' styled from the row below; past the end it is appended and styled from the row above.
        ''' Otherwise each cell spanning across the insertion point grows by one row at its start
        ''' column, and every other position gets a new cell styled from the row above.
        ''' </summary>
        Public Sub InsertRowAt(ByVal iRowNo As Integer)
            Dim lColCount As Integer
            Dim lRow As IHTMLTableRow
            Dim lColNo As Integer
            Dim lCell As IHTMLTableCell
            Dim lLocation As CellLocation
            Dim lNewCell As IHTMLTableCell
            If iRowNo = 0 Then
                lRow = CType(mTable.insertRow(0), IHTMLTableRow)
                AssureRowLength(lRow, NoColumns - 1)
                For Each lCell In lRow.cells
                    ' After the insert the old first row is row 1; cellIndex serves as the column,
                    ' which matches the logical column only while that row has no spans to its
                    ' left.
                    CopyTDTHStyleFrom(lCell.cellIndex, 1, lCell)
                Next
            ElseIf iRowNo > NoRows Then
                iRowNo = NoRows
                lRow = CType(mTable.insertRow(iRowNo), IHTMLTableRow)
                AssureRowLength(lRow, NoColumns - 1)
                For Each lCell In lRow.cells
                    CopyTDTHStyleFrom(lCell.cellIndex, iRowNo - 1, lCell)
                Next
            Else
                ' Example: row 0 = A (rowSpan 2), B and row 1 = C at column 1. Inserting at 1:
                ' position (0,1) resolves to A from row 0, so A grows to rowSpan 3; (1,1) has no
                ' cell because B ends in row 0, so AssureRowLength appends one, styled like B.
                lRow = CType(mTable.insertRow(iRowNo), IHTMLTableRow)
                lColCount = NoColumns
                For lColNo = 0 To lColCount - 1
                    lLocation = GetObjectAt(lColNo, iRowNo)
                    ' A location without a cell has starty equal to y, so it falls through to Case
                    ' Else.
                    Select Case True
                        Case lLocation.starty < lLocation.y
                            'Spanned from above: expand the anchor cell
                            If lLocation.startx = lLocation.x Then
                                ' A cell wider than one column is met at each of its columns; only
                                ' its start column extends it, so it grows once.
                                lLocation.Cell.rowSpan += 1
                            End If
                        Case Else
                            Log.Debug.Assert(lLocation.Cell Is Nothing, "No information provided", "")
                            ' AssureRowLength returns the cell now at lColNo, which is the newly
                            ' appended one because this position had no cell.
                            lNewCell = AssureRowLength(lRow, lColNo)
                            Log.Debug.Assert(lNewCell.colSpan = 1 AndAlso lNewCell.rowSpan = 1, "No information provided", "")
                            CopyTDTHStyleFrom(lColNo, iRowNo - 1, lNewCell)
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds a model on the node's table and inserts at the index from FindNextRowIndex; a
        ''' node outside any table changes nothing.
        ''' </summary>
        Public Overloads Shared Sub InsertRow(ByVal iNode As IHTMLElement, ByVal iRelPos As EnumRelativePosition)
            Dim lNewRowIndex As Integer
            Dim lTable As IHTMLTable
            Log.Trace.Assert(iRelPos = EnumRelativePosition.Above OrElse _
                             iRelPos = EnumRelativePosition.Below, _
                             "No information provided")

            lTable = FindTable(iNode)
            If lTable Is Nothing Then Return
            Dim lModel As HTMLTableModel
            lModel = New HTMLTableModel(lTable)
            lNewRowIndex = FindNextRowIndex(iNode, iRelPos)
            lModel.InsertRowAt(lNewRowIndex)
        End Sub

        ''' <summary>
        ''' Builds a model on the node's table and inserts at the logical column from
        ''' FindNextColIndex; a node outside any table changes nothing.
        ''' </summary>
        Public Overloads Shared Sub InsertCol(ByVal iNode As IHTMLElement, ByVal iRelPos As EnumRelativePosition)
            Dim lTable As IHTMLTable
            Dim lModel As HTMLTableModel
            Dim lNewColIndex As Integer

            Log.Trace.Assert(iRelPos = EnumRelativePosition.ToLeft OrElse _
                             iRelPos = EnumRelativePosition.ToRight, _
                             "No information provided")

            lTable = FindTable(iNode)
            If lTable Is Nothing Then Return
            lModel = New HTMLTableModel(lTable)
            lNewColIndex = FindNextColIndex(iNode, iRelPos)
            lModel.InsertColAt(lNewColIndex)
        End Sub

#End Region

    End Class
#End Region

End Class
