Imports System.IO
Imports dramevel.bi.et.common

Public Class FormTestTableTests

    Public Sub New()
        ' The model's merge asks no question in unattended runs.
        dramevel.bi.et.common.appl.Log.Trace.UnitTestsMode = True
    End Sub

    ''' <summary>
    ''' Fetches the table with id THETABLE from the browser's current document. Both casts assume
    ''' the page offers IHTMLDocument3 and that the element is a table.
    ''' </summary>
    Private Shared Function TheTable(ByVal iForm As FormTestTable) As IHTMLTable
        Return CType(CType(iForm.AxCWADMXBrowser21.document, IHTMLDocument3).getElementById("THETABLE"), IHTMLTable)
    End Function

    ''' <summary>
    ''' Rows are split by / and cells by spaces. [2,1] marks a cell spanning two columns and one
    ''' row, as A1 followed by C1 shows. E1[1,2] spans two rows, so row 2 has no E cell.
    ''' </summary>
    Private Const cSample As String = "A0 B0 C0 D0 E0/A1[2,1] C1 D1 E1[1,2]/A2 B2 C2 D2[1,2]/A3 B3 C3 E3/A4 B4 C4[2,1] E4/A5 B5 C5 D5 E5"

    <Fact>
    Public Sub LoadsTheSampleTableAndRunsTheModelButtons()
        Using lForm As New FormTestTable
            lForm.Show()
            ' The document must finish loading before the table can be read.
            WaitFor(Function() lForm.AxCWADMXBrowser21.document IsNot Nothing)
            Assert.Equal(cSample, Shape(TheTable(lForm)))

            lForm.nudX.Value = 3 : lForm.nudY.Value = 3
            lForm.btnGetObjectAt.PerformClick()
            Assert.StartsWith("Found", lForm.Label1.Text)
            Assert.EndsWith("C=5", lForm.Label1.Text)
            lForm.nudX.Value = 0 : lForm.nudY.Value = 0 : lForm.nudXE.Value = 1 : lForm.nudYE.Value = 0
            ' Merging (0,0) to (1,0) gives A0[2,1], and unmerging A1 at y 1 leaves A1 beside an
            ' empty cell. Deleting row 5 and column 4 drops the A5 row and the E column, and the
            ' row inserted at 0 arrives empty.
            lForm.btnMerge.PerformClick()
            lForm.nudY.Value = 1
            lForm.btnUnMerge.PerformClick()
            lForm.nudX.Value = 4 : lForm.nudY.Value = 5
            lForm.btnDeleteRowAt.PerformClick()
            lForm.btnDeleteColAt.PerformClick()
            lForm.nudY.Value = 0
            lForm.btnInsertRowAt.PerformClick()
            Assert.Equal("_ _ _ _/A0[2,1] C0 D0/A1 _ C1 D1/A2 B2 C2 D2[1,2]/A3 B3 C3/A4 B4 C4[2,1]", Shape(TheTable(lForm)))
        End Using
    End Sub

    <Theory>
    <InlineData("1", "t1_1_merge_3_4_2_2.html", "t1_6_insert_col_at_0.html")>
    <InlineData("2", "t2_1_AlignTable_3_3_1.html", "t2_7_AlignTable_2_2_1.html")>
    Public Sub RunsItsTestStepsIntoVerioutput(ByVal iTestNo As String, ByVal iFirst As String, ByVal iLast As String)
        Dim lDir As String = BExFileServices.ResolveFilename("verioutput")
        ' Old output files are deleted first, so the check cannot pass on an earlier run's
        ' results.
        For Each lName As String In {iFirst, iLast}
            File.Delete(Path.Combine(lDir, lName))
        Next
        Using lForm As New FormTestTable
            lForm.LoadURL = BExFileServices.GetEntryAssemblyDirectory() & "sampleTable.htm"
            lForm.TestNo = iTestNo
            lForm.TestPrefix = "t" & iTestNo
            lForm.Show()
            ' The wait ends once the form is no longer visible, after its steps have written their
            ' files.
            WaitFor(Function() Not lForm.Visible)
        End Using
        Dim lFirst As IHTMLTable = Table(Parse(File.ReadAllText(Path.Combine(lDir, iFirst))), "THETABLE")
        Dim lLast As IHTMLTable = Table(Parse(File.ReadAllText(Path.Combine(lDir, iLast))), "THETABLE")
        If iTestNo = "1" Then
            ' The merge of columns 2-3, rows 2-4 keeps C2; the last step put a column in front.
            Assert.Equal("A0 B0 C0 D0 E0/A1[2,1] C1 D1 E1[1,2]/A2 B2 C2[2,3]/A3 B3 E3/A4 B4 E4/A5 B5 C5 D5 E5", Shape(lFirst))
            Assert.Equal("_ A0 B0 C0 _ D0 E0/_ A1[2,1] C1 _ D1 E1/_ A3 _ B3 _ _[2,1] E3/_ A5 B5 C5 _ D5 E5", Shape(lLast))
        Else
            ' 3 rows (one of them in THEAD) of 3 columns, at last 2 rows (one in THEAD) of 2.
            Assert.Equal("_ _ _/A0 B0 C0/A1[2,1] C1", Shape(lFirst))
            Assert.Equal(1, lFirst.tHead.rows.length)
            Assert.Equal("_ _/_ A0", Shape(lLast))
            Assert.Equal(1, lLast.tHead.rows.length)
        End If
    End Sub

End Class
