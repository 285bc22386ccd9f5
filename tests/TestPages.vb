''' <summary>Pages and table read-outs shared by the tests.</summary>
Friend Module TestPages

    Friend Function Parse(ByVal iBody As String) As mshtml.HTMLDocument
        Return mshtml.HTMLDocument.Parse("<html><head><title>t</title></head><body>" & iBody & "</body></html>")
    End Function

    Friend Function Table(ByVal iDoc As mshtml.HTMLDocument, Optional ByVal iId As String = "t") As IHTMLTable
        Return CType(iDoc.getElementById(iId), IHTMLTable)
    End Function

    ''' <summary>Rows separated by "/", cells by " ": each cell's text, with [colSpan,rowSpan] when spanned.</summary>
    Friend Function Shape(ByVal iTable As IHTMLTable) As String
        Dim lRows As New List(Of String)
        For Each lRow As IHTMLTableRow In iTable.rows
            Dim lCells As New List(Of String)
            For Each lCell As IHTMLTableCell In lRow.cells
                Dim lText As String = CType(lCell, IHTMLElement).innerText
                If lText = "" Then lText = "_"
                If lCell.colSpan > 1 OrElse lCell.rowSpan > 1 Then lText &= "[" & lCell.colSpan & "," & lCell.rowSpan & "]"
                lCells.Add(lText)
            Next
            lRows.Add(String.Join(" ", lCells))
        Next
        Return String.Join("/", lRows)
    End Function

    ''' <summary>A table of cells named by their letters, rows separated by "/", spans written as Shape writes them.</summary>
    Friend Function Grid(ByVal iRows As String) As String
        Dim lHtml As String = "<table id=""t""><tbody>"
        For Each lRow As String In iRows.Split("/"c)
            lHtml &= "<tr>"
            For Each lCell As String In lRow.Split(" "c)
                Dim lPart() As String = lCell.Split("["c, ","c, "]"c)
                lHtml &= "<td id=""" & lPart(0) & """" & If(lPart.Length > 1, " colspan=""" & lPart(1) & """ rowspan=""" & lPart(2) & """", "") & ">" & lPart(0) & "</td>"
            Next
            lHtml &= "</tr>"
        Next
        Return lHtml & "</tbody></table>"
    End Function

End Module
