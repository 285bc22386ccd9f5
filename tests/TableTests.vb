Imports Model = dramevel.bi.et.wad.wadhtmlediting.WADHTMLTableManipulate.HTMLTableModel
Imports Manip = dramevel.bi.et.wad.wadhtmlediting.WADHTMLTableManipulate

''' <summary>
''' Each test builds a table with Parse and Grid, runs the manipulation commands or the table model
''' on it, and compares Shape's read-out, where "_" is an empty cell and [c,r] a span.
''' </summary>
Public Class TableTests

    Public Sub New()
        ' xUnit creates the class anew for every test, so the mode is set before each one.
        dramevel.bi.et.common.appl.Log.Trace.UnitTestsMode = True
    End Sub

    <Fact>
    Public Sub AlignTableReshapesRowsColumnsAndHeader()
        Dim lTable As IHTMLTable = Table(Parse(Grid("a b c/d e f/g h i")))

        ' From 3x3 to 4 rows of 2 cells, with the first row moved into a THEAD.
        Manip.AlignTable(lTable, 4, 2, 1)

        Assert.Equal(1, Manip.DetermineHeaderRowCount(lTable))
        Assert.Equal(4, Manip.DetermineRowCount(lTable))
        Assert.Equal(2, Manip.DetermineColCount(lTable))
        For Each lRow As IHTMLTableRow In lTable.rows
            Assert.Equal(2, lRow.cells.length)
        Next
        Assert.Equal("THEAD", CType(lTable.rows.item(0), IHTMLElement).parentElement.tagName)
    End Sub

    <Fact>
    Public Sub CreateTableFillsAnEmptyTable()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t""></table>"))

        Manip.CreateTable(lTable, 2, 3)

        Assert.Equal("_ _ _/_ _ _", Shape(lTable))
        Assert.Equal("20px", CType(CType(lTable.rows.item(0), IHTMLTableRow).cells.item(2), IHTMLTableCell).width)
    End Sub

    <Fact>
    Public Sub RowAndColumnCommandsNextToACell()
        Dim lDoc As mshtml.HTMLDocument = Parse(Grid("a b c/d e f/g h i"))
        Dim lTable As IHTMLTable = Table(lDoc)
        Dim lE As IHTMLElement = lDoc.getElementById("e")

        ' Commands take a cell and work relative to it: the new row goes after e's row, and the
        ' new column goes before e's column in every row, including the new one.
        Manip.InsertRow(lE, Manip.EnumRelativePosition.Below)
        Assert.Equal("a b c/d e f/_ _ _/g h i", Shape(lTable))
        Manip.InsertCol(lE, Manip.EnumRelativePosition.ToLeft)
        Assert.Equal("a _ b c/d _ e f/_ _ _ _/g _ h i", Shape(lTable))
        ' e now sits in column 2, so that column, b e h at the start, is removed.
        Manip.DeleteColumn(lE)
        Assert.Equal("a _ c/d _ f/_ _ _/g _ i", Shape(lTable))
        Manip.DeleteRow(lDoc.getElementById("d"))
        Assert.Equal("a _ c/_ _ _/g _ i", Shape(lTable))

        ' Any cell inside is enough to remove the whole table element.
        Manip.DeleteTable(lDoc.getElementById("a"))
        Assert.Null(lDoc.getElementById("t"))
    End Sub

    <Fact>
    Public Sub ModelMergesAndSplitsABlock()
        Dim lTable As IHTMLTable = Table(Parse(Grid("a b c/d e f/g h i")))
        Dim lModel As New Model(lTable)

        ' Arguments are column then row of two corners: the 2x2 block of a, b, d, e collapses into
        ' a, and every grid position it covers maps to that one cell.
        Assert.Equal(Model.EnumMergeResults.Done, lModel.MergeCells(0, 0, 1, 1))
        Assert.Equal("a[2,2] c/f/g h i", Shape(lTable))
        Assert.Same(lModel.GetObjectAt(0, 0).Cell, lModel.GetObjectAt(1, 1).Cell)
        ' Column 2 of row 1 is f, the only cell left in that row; the column count is still 3.
        Assert.Equal("f", CType(lModel.GetObjectAt(2, 1).Cell, IHTMLElement).innerText)
        Assert.Equal(3, lModel.NoColumns)

        ' Splitting gives back four cells; the text stays in the top-left one.
        lModel.UnMergeCell(0, 0)
        Assert.Equal("a _ c/_ _ f/g h i", Shape(lTable))

        lTable = Table(Parse(Grid("a b/c d[1,2]")))
        ' d's rowspan of 2 reaches past the last row; splitting it adds no row.
        Call New Model(lTable).UnMergeCell(1, 1)
        Assert.Equal("a b/c d", Shape(lTable))
    End Sub

    <Fact>
    Public Sub ModelRefusesAMergeThatCutsASpan()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t""><tr><td colspan=""2"">a</td><td>b</td></tr><tr><td>c</td><td>d</td><td>e</td></tr></table>"))
        Dim lModel As New Model(lTable)

        ' Columns 1-2 of rows 0-1 would take half of a, which spans columns 0-1, so the merge is
        ' refused and the table is left as it was.
        Assert.Equal(Model.EnumMergeResults.NotPossibleLeaksOut, lModel.MergeCells(1, 0, 2, 1))
        Assert.Equal("a[2,1] b/c d e", Shape(lTable))
    End Sub

    <Fact>
    Public Sub ModelDeletesARowThatAnchorsARowSpan()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t""><tr><td>a</td><td rowspan=""3"">b</td></tr><tr><td>c</td></tr><tr><td>d</td></tr></table>"))
        Dim lModel As New Model(lTable)

        ' b spans rows 0-2; with row 0 gone, an empty cell with rowspan 2 takes its place in the
        ' next row, and b's text is not carried over.
        lModel.DeleteRowAt(0)

        Assert.Equal("c _[1,2]/d", Shape(lTable))
        Assert.Equal(2, lModel.NoColumns)

        lTable = Table(Parse(Grid("a b/c d[1,2]")))
        ' Deleting the overhanging d's row leaves only row 0.
        Call New Model(lTable).DeleteRowAt(1)
        Assert.Equal("a b", Shape(lTable))
    End Sub

    <Fact>
    Public Sub ModelInsertsRowsAtTheEdgesAndInsideASpan()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t""><tr><td rowspan=""2"">a</td><td>b</td></tr><tr><td>c</td></tr></table>"))
        Dim lModel As New Model(lTable)

        ' Inside a's span, a grows to 3 rows and the new row gets a cell only for column 1; at the
        ' top the span is not grown and the row is full width; an index past the end appends.
        lModel.InsertRowAt(1)
        Assert.Equal("a[1,3] b/_/c", Shape(lTable))
        lModel.InsertRowAt(0)
        Assert.Equal("_ _/a[1,3] b/_/c", Shape(lTable))
        lModel.InsertRowAt(9)
        Assert.Equal("_ _/a[1,3] b/_/c/_ _", Shape(lTable))
    End Sub

    <Fact>
    Public Sub ModelInsertsAndDeletesColumnsAndCells()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t""><tr><td colspan=""2"">a</td><td>b</td></tr><tr><td>c</td><td>d</td><td>e</td></tr></table>"))
        Dim lModel As New Model(lTable)

        ' Inside a's colspan, a widens to 3 and only row 1 gets a new cell; deleting column 0
        ' shrinks a back to 2 and removes c.
        lModel.InsertColAt(1)
        Assert.Equal("a[3,1] b/c _ d e", Shape(lTable))
        lModel.DeleteColAt(0)
        Assert.Equal("a[2,1] b/_ d e", Shape(lTable))

        ' e is removed through the DOM, leaving row 1 one cell short; InsertCellAt(2,1) fills
        ' column 2 of that row and returns that position.
        CType(lTable.rows.item(1), IHTMLTableRow).deleteCell(2)
        Dim lLocation = lModel.InsertCellAt(2, 1)
        Assert.Equal(2, lLocation.x)
        Assert.Equal("a[2,1] b/_ d _", Shape(lTable))
    End Sub

    ''' <summary>p1 spans two columns, s1 two rows.</summary>
    Private Const cSpans As String = "p0 q0 r0 s0/p1[2,1] r1 s1[1,2]/p2 q2 r2/p3 q3 r3 s3"

    <Fact>
    Public Sub ModelFindsTheCellLeftOfABlockBelowARowSpan()
        ' b1 covers column 1 in rows 1-2 and c2 covers columns 2-3 in rows 2-4; column 1 of row 3
        ' lies below the first and left of the second, so it must resolve to b3. Row 5 is past the
        ' last row and gives Nothing.
        Dim lModel As New Model(Table(Parse(Grid("a0 b0 c0 d0 e0/a1 b1[1,2] c1 d1 e1/a2 c2[2,3] e2/a3 b3 e3/a4 b4 e4"))))

        Assert.Equal("b3", CType(lModel.GetObjectAt(1, 3).Cell, IHTMLElement).innerText)
        Assert.Null(lModel.GetObjectAt(0, 5))
    End Sub

    <Fact>
    Public Sub ModelDeletesAColumnLeftOfARowSpan()
        Dim lTable As IHTMLTable = Table(Parse(Grid(cSpans)))

        ' Removing column 2 takes r0 to r3; p1's colspan and s1's rowspan are untouched.
        Call New Model(lTable).DeleteColAt(2)

        Assert.Equal("p0 q0 s0/p1[2,1] s1[1,2]/p2 q2/p3 q3 s3", Shape(lTable))
    End Sub

    <Fact>
    Public Sub RowAndColumnCommandsKeepTheSpans()
        Dim lDoc As mshtml.HTMLDocument = Parse(Grid(cSpans))
        ' Row 2 has no cell in column 3, which s1 covers, yet it still gets a new cell at the
        ' right edge.
        Manip.InsertCol(lDoc.getElementById("s3"), Manip.EnumRelativePosition.ToRight)
        Assert.Equal("p0 q0 r0 s0 _/p1[2,1] r1 s1[1,2] _/p2 q2 r2 _/p3 q3 r3 s3 _", Shape(Table(lDoc)))

        lDoc = Parse(Grid(cSpans))
        Manip.DeleteColumn(lDoc.getElementById("r1"))
        Assert.Equal("p0 q0 s0/p1[2,1] s1[1,2]/p2 q2/p3 q3 s3", Shape(Table(lDoc)))

        lDoc = Parse(Grid(cSpans))
        ' Inserting below r1 lands inside s1's span: s1 grows to 3 rows and the new row has three
        ' cells. Deleting r1's row then leaves s1's remainder as an empty cell with rowspan 2 in
        ' the inserted row.
        Manip.InsertRow(lDoc.getElementById("r1"), Manip.EnumRelativePosition.Below)
        Assert.Equal("p0 q0 r0 s0/p1[2,1] r1 s1[1,3]/_ _ _/p2 q2 r2/p3 q3 r3 s3", Shape(Table(lDoc)))
        Manip.DeleteRow(lDoc.getElementById("r1"))
        Assert.Equal("p0 q0 r0 s0/_ _ _ _[1,2]/p2 q2 r2/p3 q3 r3 s3", Shape(Table(lDoc)))
    End Sub

    <Fact>
    Public Sub TableWidthThatIsNoLengthIsNotAllowed()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t"" width=""50%""><tr><td>x</td></tr></table>"))
        Dim lData As New WADHTMLTableEditData(lTable)
        ' "wide" is no length, so applying shows one message and the table keeps 50%.
        lData.fTableWidth.Value = "wide"

        Assert.Equal({"Proposed Table Width 'wide' is not allowed"}, AnsweringMessages(Sub() lData.ApplyData(lTable), "Ok"))
        Assert.Equal("50%", lTable.width)
    End Sub

    <Fact>
    Public Sub MergesAndSplitsTheSelectedCells()
        Dim lDoc As mshtml.HTMLDocument = Parse(Grid("a b c/d e f/g h i"))
        Dim lTable As IHTMLTable = Table(lDoc)

        ' Selecting from b to f covers columns 1-2 of rows 0-1, which are merged into b.
        lDoc.SelectText(lDoc.getElementById("b"), lDoc.getElementById("f"))
        Assert.Same(lTable, Manip.FindAnyTableTag(lDoc.selection))
        Assert.True(Manip.MergeCells(lDoc.selection, lDoc.activeElement))
        Assert.Equal("a b[2,2]/d/g h i", Shape(lTable))

        lDoc.SelectText(lDoc.getElementById("d"), lDoc.getElementById("d"))
        ' Only a spanned cell can be split.
        Assert.False(Manip.CanUnMerge(lDoc.selection, lDoc.activeElement))
        lDoc.SelectText(lDoc.getElementById("b"), lDoc.getElementById("b"))
        Assert.True(Manip.CanUnMerge(lDoc.selection, lDoc.activeElement))
        Assert.True(Manip.UnMerge(lDoc.selection, lDoc.activeElement))
        Assert.Equal("a b _/d _ _/g h i", Shape(lTable))
    End Sub

    <Fact>
    Public Sub ReadsStylesCountsAndEnclosingParts()
        Dim lDoc As mshtml.HTMLDocument = Parse("<table id=""t""><thead><tr class=""r""><th class=""h"">x</th><th class=""h"">y</th></tr></thead>" &
            "<tbody><tr class=""r""><td id=""c"" class=""d""><span id=""s"">1</span></td><td class=""e"">2</td></tr></tbody></table>")
        Dim lTable As IHTMLTable = Table(lDoc)

        Assert.Equal("r", Manip.DetermineRowStyle(lTable))
        Assert.Equal("h", Manip.DetermineTHStyle(lTable))
        ' The two body cells carry different classes, d and e, so the style reads as mixed; a
        ' table with no th cells reads "".
        Assert.Equal(Manip.cMIXED, Manip.DetermineTDStyle(lTable))
        Assert.Equal("", Manip.DetermineTHStyle(Table(Parse(Grid("a b")))))
        Assert.Equal(2, Manip.DetermineRowCount(lTable))
        Assert.Equal(2, Manip.DetermineColCount(lTable))
        Assert.Equal(1, Manip.DetermineHeaderRowCount(lTable))

        Dim lSpan As IHTMLElement = lDoc.getElementById("s")
        Assert.Same(lTable, Manip.FindTable(lSpan))
        Assert.Same(lDoc.getElementById("c"), Manip.FindCell(lSpan))
        Assert.Same(lDoc.getElementById("c").parentElement, Manip.FindRow(lSpan))
        ' From the span, the nearest table part is its cell.
        Assert.Same(lDoc.getElementById("c"), Manip.FindAnyTableTag(CType(lSpan, IHTMLDOMNode)))
        Assert.Null(Manip.FindTable(lDoc.body))
    End Sub

    <Fact>
    Public Sub AppliesATableStyleRow()
        Dim lTable As IHTMLTable = Table(Parse("<table id=""t"" class=""old""><thead><tr><td>x</td></tr></thead><tbody><tr class=""old""><td class=""old"">1</td></tr></tbody></table>"))
        Dim lStyles As New DTSTableStyles
        Dim lStyle As DTSTableStyles.TABLESTYLESRow = lStyles.TABLESTYLES.NewTABLESTYLESRow
        lStyle.STYLENAME = "Blue"
        lStyle.TABLECLASSNAME = "tab"
        lStyle.THCLASSNAME = "head"
        lStyle.TDCLASSNAME = "cell"

        ' The header row holds a td here, yet its style reads head afterwards; rows end with no
        ' class, so old is not kept.
        Manip.ApplyStyle(lTable, lStyle)

        Assert.Equal("tab", CType(lTable, IHTMLElement).className)
        Assert.Equal("head", Manip.DetermineTHStyle(lTable))
        Assert.Equal("cell", Manip.DetermineTDStyle(lTable))
        ' In VB, = with "" is also true for Nothing.
        Assert.True(Manip.DetermineRowStyle(lTable) = "")
    End Sub

End Class
