' Part of the stand-in for Internet Explorer's HTML DOM (mshtml): TABLE, THEAD/TBODY/TFOOT, TR and
' TD/TH, on AngleSharp's table API. Every collection and index is read from the current DOM.
Imports System.Collections.Generic
Imports System.Linq
Imports AngleSharp.Dom
Imports AngleSharp.Html.Dom

Namespace mshtml

    ''' <summary>
    ''' Covers only width, height, rows, the head, row insertion and deletion, and cells; mshtml's
    ''' table also has members such as border, cellPadding, cellSpacing, caption, tFoot and tBodies,
    ''' which this stub lacks.
    ''' </summary>
    Public Class HTMLTable
        Inherits HTMLElement
        Implements IHTMLTable, IHTMLTable2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Private ReadOnly Property Table() As IHtmlTableElement
            Get
                Return CType(Node, IHtmlTableElement)
            End Get
        End Property

        Public Property width() As Object Implements IHTMLTable.width
            Get
                Return GetObjectAttr("width")
            End Get
            Set(ByVal value As Object)
                CheckLength(value)
                SetAttr("width", value)
            End Set
        End Property

        Public Property height() As Object Implements IHTMLTable.height
            Get
                Return GetObjectAttr("height")
            End Get
            Set(ByVal value As Object)
                CheckLength(value)
                SetAttr("height", value)
            End Set
        End Property

        ''' <summary>All rows: THEAD rows first, then the bodies in order, then TFOOT.</summary>
        Public ReadOnly Property rows() As IHTMLElementCollection Implements IHTMLTable.rows
            Get
                Return NewCollection(Function() Table.Rows.Cast(Of INode)())
            End Get
        End Property

        Public ReadOnly Property tHead() As IHTMLTableSection Implements IHTMLTable.tHead
            Get
                Return CType(Owner.Wrap(Table.Head), IHTMLTableSection)
            End Get
        End Property

        ''' <summary>The THEAD, created when missing before the first child that is no CAPTION or COLGROUP.</summary>
        Public Function createTHead() As Object Implements IHTMLTable.createTHead
            If Table.Head Is Nothing Then
                Dim lBefore As IElement = Table.Children.FirstOrDefault(Function(c) c.LocalName <> "caption" AndAlso c.LocalName <> "colgroup")
                Table.InsertBefore(Owner.Dom.CreateElement("thead"), lBefore)
            End If
            Return tHead
        End Function

        ''' <summary>
        ''' Inserts before the row now at index. Appending (-1 or the row count) goes to the last
        ''' TBODY, created when there is none, so that body rows never land in THEAD.
        ''' </summary>
        Public Function insertRow(Optional ByVal index As Integer = -1) As Object Implements IHTMLTable.insertRow
            If index = -1 OrElse index = Table.Rows.Length Then
                Dim lBody As IHtmlTableSectionElement = Table.Bodies.LastOrDefault
                If lBody Is Nothing Then lBody = Table.CreateBody
                Return Owner.Wrap(lBody.AppendChild(Owner.Dom.CreateElement("tr")))
            End If
            Return Owner.Wrap(Table.InsertRowAt(index))
        End Function

        ''' <summary>-1 or omitted deletes the last row.</summary>
        Public Sub deleteRow(Optional ByVal index As Integer = -1) Implements IHTMLTable.deleteRow
            If index = -1 Then index = Table.Rows.Length - 1
            Table.RemoveRowAt(index)
        End Sub

        ''' <summary>All cells of this table (not of nested ones) in document order.</summary>
        Public ReadOnly Property cells() As IHTMLElementCollection Implements IHTMLTable2.cells
            Get
                Return NewCollection(AddressOf AllCells)
            End Get
        End Property

        Private Iterator Function AllCells() As IEnumerable(Of INode)
            For Each lChild As IElement In Table.Children
                Dim lRows As IEnumerable(Of IElement) = If(TypeOf lChild Is IHtmlTableSectionElement, lChild.Children, {lChild})
                For Each lRow As IElement In lRows
                    If TypeOf lRow Is IHtmlTableRowElement Then
                        For Each lCell As INode In CType(lRow, IHtmlTableRowElement).Cells
                            Yield lCell
                        Next
                    End If
                Next
            Next
        End Function
    End Class

    ''' <summary>
    ''' Exposes only rows and insertRow; mshtml's table section also has deleteRow, align, vAlign
    ''' and bgColor, which this stub lacks.
    ''' </summary>
    Public Class HTMLTableSection
        Inherits HTMLElement
        Implements IHTMLTableSection

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Private ReadOnly Property Section() As IHtmlTableSectionElement
            Get
                Return CType(Node, IHtmlTableSectionElement)
            End Get
        End Property

        Public ReadOnly Property rows() As IHTMLElementCollection Implements IHTMLTableSection.rows
            Get
                Return NewCollection(Function() Section.Rows.Cast(Of INode)())
            End Get
        End Property

        ''' <summary>-1 or omitted appends.</summary>
        Public Function insertRow(Optional ByVal index As Integer = -1) As Object Implements IHTMLTableSection.insertRow
            Return Owner.Wrap(Section.InsertRowAt(index))
        End Function
    End Class

    ''' <summary>
    ''' mshtml's row also has bgColor, borderColor and sectionRowIndex, which this stub lacks.
    ''' </summary>
    Public Class HTMLTableRow
        Inherits HTMLElement
        Implements IHTMLTableRow, IHTMLTableRow2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Private ReadOnly Property Row() As IHtmlTableRowElement
            Get
                Return CType(Node, IHtmlTableRowElement)
            End Get
        End Property

        Public Property align() As String Implements IHTMLTableRow.align
            Get
                Return GetAttr("align")
            End Get
            Set(ByVal value As String)
                SetAttr("align", value)
            End Set
        End Property

        Public Property vAlign() As String Implements IHTMLTableRow.vAlign
            Get
                Return GetAttr("valign")
            End Get
            Set(ByVal value As String)
                SetAttr("valign", value)
            End Set
        End Property

        Public ReadOnly Property cells() As IHTMLElementCollection Implements IHTMLTableRow.cells
            Get
                Return NewCollection(Function() Row.Cells.Cast(Of INode)())
            End Get
        End Property

        ''' <summary>Position in the table's rows (THEAD rows counted first).</summary>
        Public ReadOnly Property rowIndex() As Integer Implements IHTMLTableRow.rowIndex
            Get
                Return Row.Index
            End Get
        End Property

        ''' <summary>A new TD before the cell now at index; -1 or omitted appends.</summary>
        Public Function insertCell(Optional ByVal index As Integer = -1) As Object Implements IHTMLTableRow.insertCell
            Return Owner.Wrap(Row.InsertCellAt(index, TableCellKind.Td))
        End Function

        ''' <summary>-1 or omitted deletes the last cell.</summary>
        Public Sub deleteCell(Optional ByVal index As Integer = -1) Implements IHTMLTableRow.deleteCell
            Row.RemoveCellAt(index)
        End Sub
    End Class

    ''' <summary>
    ''' mshtml's cell also has members such as noWrap, background and height, which this stub lacks.
    ''' </summary>
    Public Class HTMLTableCell
        Inherits HTMLElement
        Implements IHTMLTableCell, IHTMLTableCell2

        Friend Sub New(ByVal iDocument As HTMLDocument, ByVal iNode As INode)
            MyBase.New(iDocument, iNode)
        End Sub

        Private ReadOnly Property Cell() As IHtmlTableCellElement
            Get
                Return CType(Node, IHtmlTableCellElement)
            End Get
        End Property

        Public Property colSpan() As Integer Implements IHTMLTableCell.colSpan
            Get
                Return Cell.ColumnSpan
            End Get
            Set(ByVal value As Integer)
                Cell.ColumnSpan = value
            End Set
        End Property

        Public Property rowSpan() As Integer Implements IHTMLTableCell.rowSpan
            Get
                Return Cell.RowSpan
            End Get
            Set(ByVal value As Integer)
                Cell.RowSpan = value
            End Set
        End Property

        ''' <summary>Current position within the row.</summary>
        Public ReadOnly Property cellIndex() As Integer Implements IHTMLTableCell.cellIndex
            Get
                Return Cell.Index
            End Get
        End Property

        Public Property bgColor() As Object Implements IHTMLTableCell.bgColor
            Get
                Return GetObjectAttr("bgcolor")
            End Get
            Set(ByVal value As Object)
                SetAttr("bgcolor", value)
            End Set
        End Property

        Public Property borderColor() As Object Implements IHTMLTableCell.borderColor
            Get
                Return GetObjectAttr("bordercolor")
            End Get
            Set(ByVal value As Object)
                SetAttr("bordercolor", value)
            End Set
        End Property

        Public Property vAlign() As String Implements IHTMLTableCell.vAlign
            Get
                Return GetAttr("valign")
            End Get
            Set(ByVal value As String)
                SetAttr("valign", value)
            End Set
        End Property

        Public Property align() As String Implements IHTMLTableCell.align
            Get
                Return GetAttr("align")
            End Get
            Set(ByVal value As String)
                SetAttr("align", value)
            End Set
        End Property

        Public Property width() As Object Implements IHTMLTableCell.width
            Get
                Return GetObjectAttr("width")
            End Get
            Set(ByVal value As Object)
                SetAttr("width", value)
            End Set
        End Property
    End Class

End Namespace
