Imports dramevel.bi.et.wad.wadhtmlediting

' Windows of two test classes shown at once on different threads crash Mono's WinForms: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DialogTests

    <Fact>
    Public Sub InsertAnyTagOffersTheTagNamesAndSetsTheChosenId()
        ' Expected names are the enum names with their six-character TAGID_ prefix cut off, minus
        ' five internal entries. They stay in declaration order, so the combo must list exactly
        ' these names in that order. Except also drops any repeated name.
        Dim lExpected As String() = [Enum].GetNames(GetType(WADHTMLConst.ELEMENT_TAG_ID)).Where(Function(n) n.StartsWith("TAGID_")).Select(Function(n) n.Substring(6)).Except({"NULL", "UNKNOWN", "ROOT", "COMMENT_RAW", "LAST_PREDEFINED"}).ToArray
        Using lDialog As New WADdlgHTMLInsertAnyTag
            Dim lResult As DialogResult = ShowModal(lDialog,
                Sub()
                    Assert.Equal(lExpected, lDialog.cmbTagName.Items.Cast(Of String).ToArray)
                    lDialog.cmbTagName.SelectedItem = "TD"
                    lDialog.btnOK.PerformClick()
                End Sub)
            Assert.Equal(DialogResult.OK, lResult)
            ' The OK click maps the chosen text back to the enum value, so "TD" returns as
            ' TAGID_TD.
            Assert.Equal(WADHTMLConst.ELEMENT_TAG_ID.TAGID_TD, lDialog.SelectedElementTagID)
        End Using
    End Sub

    <Fact>
    Public Sub SplitCellSlidersSetRowsAndColsAndFillFollowsTheRadios()
        Using lDialog As New WADdlgHTMLSplitCell With {.Rows = 3, .Cols = 4}
            ShowModal(lDialog,
                Sub()
                    ' The row slider does not show the row count itself. Rows 3 appears as
                    ' position 6, and position 7 below reads back as 2 rows. The column slider
                    ' matches Cols one to one: 4 shows 4, and 2 gives 2.
                    Assert.Equal({6, 4}, {lDialog.trbRows.Value, lDialog.trbCols.Value})
                    lDialog.trbRows.Value = 7
                    lDialog.trbCols.Value = 2
                    Assert.Equal({2, 2}, {lDialog.Rows, lDialog.Cols})
                    ' FillAll and the radio buttons mirror each other both ways. Checking
                    ' rbnFillAll sets the property, and clearing the property checks rbnFillFirst.
                    Assert.False(lDialog.FillAll)
                    lDialog.rbnFillAll.Checked = True
                    Assert.True(lDialog.FillAll)
                    lDialog.FillAll = False
                    Assert.True(lDialog.rbnFillFirst.Checked)
                    lDialog.btnOK.PerformClick()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SplitCellPreviewFillsTheFirstCellOrAllAndDrawsTheGrid()
        Using lDialog As New WADdlgHTMLSplitCell With {.Rows = 2, .Cols = 3}
            ShowModal(lDialog,
                Sub()
                    Dim lPanel As Panel = lDialog.Panel1
                    ' Integer division sizes the cells of the 3 by 2 grid. A 300 by 200 panel
                    ' gives 100 by 100 cells, so the first cell's center is (50, 50) and the last
                    ' cell's is (250, 150).
                    Dim lCellWidth As Integer = lPanel.Width \ 3, lCellHeight As Integer = lPanel.Height \ 2
                    ' Each call renders the panel again, so the second bitmap reflects the FillAll
                    ' change.
                    Dim lPaint = Function() As Bitmap
                                     Dim lBitmap As New Bitmap(lPanel.Width, lPanel.Height)
                                     lPanel.DrawToBitmap(lBitmap, New Rectangle(0, 0, lPanel.Width, lPanel.Height))
                                     Return lBitmap
                                 End Function
                    Using lFirst As Bitmap = lPaint()
                        Assert.Equal(Color.Orange.ToArgb, lFirst.GetPixel(lCellWidth \ 2, lCellHeight \ 2).ToArgb)
                        Assert.NotEqual(Color.Orange.ToArgb, lFirst.GetPixel(lPanel.Width - lCellWidth \ 2, lPanel.Height - lCellHeight \ 2).ToArgb)
                        ' A grid line is expected at the first column border, five pixels above
                        ' the bottom edge. Probing one pixel either side allows for rounding in
                        ' where the line lands.
                        Assert.Contains(Color.Blue.ToArgb, {-1, 0, 1}.Select(Function(d) lFirst.GetPixel(lCellWidth + d, lPanel.Height - 5).ToArgb))
                    End Using
                    ' Setting the property alone, without a radio click, must repaint the preview
                    ' with every cell filled.
                    lDialog.FillAll = True
                    Using lAll As Bitmap = lPaint()
                        Assert.Equal(Color.Orange.ToArgb, lAll.GetPixel(lPanel.Width - lCellWidth \ 2, lPanel.Height - lCellHeight \ 2).ToArgb)
                    End Using
                    lDialog.btnCancel.PerformClick()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SplitCellRowSliderAtItsEndGrowsOnTheWindowThread()
        Using lDialog As New WADdlgHTMLSplitCell With {.Rows = 8, .Cols = 3}
            ShowModal(lDialog,
                Sub()
                    ' lThread stays 0 until a ValueChanged arrives after this subscription, so the
                    ' wait ends only once the slider moves by itself.
                    Dim lThread As Integer = 0
                    AddHandler lDialog.trbRows.ValueChanged, Sub() lThread = Threading.Thread.CurrentThread.ManagedThreadId
                    WaitFor(Function() lThread <> 0, 5000)
                    ' Equal ids show that the change was raised on the thread running these steps.
                    Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, lThread)
                    ' Starting from Rows 8, the slider's Maximum grows to 16 and its position to
                    ' 9, while Rows keeps 8.
                    Assert.Equal({16, 9, 8}, {lDialog.trbRows.Maximum, lDialog.trbRows.Value, lDialog.Rows})
                    lDialog.btnCancel.PerformClick()
                End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' TheObject is set before the modal show, because the steps expect the boxes to be filled as
    ''' soon as they run. The show's result is returned after the dialog is disposed.
    ''' </summary>
    Private Shared Function EditPacked(ByVal iElement As IHTMLElement, ByVal iSteps As Action(Of WADdlgHTMLAlterPackedString)) As DialogResult
        Using lDialog As New WADdlgHTMLAlterPackedString
            lDialog.TheObject = iElement
            Return ShowModal(lDialog, Sub() iSteps(lDialog))
        End Using
    End Function

    <Fact>
    Public Sub PackedAttributeIsShownDecodedAndWrittenBackEncoded()
        Dim lSpan As IHTMLElement = Parse("<span id=""s"" SAPBWPACK=""+ADw-item name+AD0AIg-x+ACI-/+AD4-"">v</span>").getElementById("s")
        EditPacked(lSpan,
            Sub(d)
                ' txtHTML holds the element's whole markup, and txtPacked holds the attribute in
                ' the decoded form spelled out here.
                Assert.Equal(lSpan.outerHTML, d.txtHTML.Text)
                Assert.Equal("<item name=""x""/>", d.txtPacked.Text)
                d.txtPacked.Text = "<item name=""y""/>"
                ' Update writes the text back encoded, and Quit only closes. The attribute is read
                ' after the dialog is gone, which shows the change stayed on the element.
                d.btnUpdate.PerformClick()
                d.btnQuit.PerformClick()
            End Sub)
        Assert.Equal("+ADw-item name+AD0AIg-y+ACI-/+AD4-", lSpan.getAttribute("SAPBWPACK"))
    End Sub

    <Fact>
    Public Sub PackedAttributeDialogDisablesItsBoxesAndWritesNothingOnAnElementWithoutOne()
        Dim lSpan As IHTMLElement = Parse("<span id=""s"">v</span>").getElementById("s")
        EditPacked(lSpan,
            Sub(d)
                ' Without a SAPBWPACK attribute, both boxes stay disabled and the caption keeps
                ' its trailing space.
                Assert.Equal({False, False}, {d.txtHTML.Enabled, d.txtPacked.Enabled})
                Assert.Equal("Error on Access ", d.Text)
                ' Update is still clicked, to show that it does not create the attribute.
                d.btnUpdate.PerformClick()
                d.btnQuit.PerformClick()
            End Sub)
        Assert.Null(lSpan.getAttribute("SAPBWPACK"))
    End Sub

    ''' <summary>
    ''' Close ends the modal show once the steps finish, since none of them closes the form.
    ''' </summary>
    Private Shared Sub EditColumnPattern(ByVal iSteps As Action(Of FormTestColEdit))
        Using lForm As New FormTestColEdit
            ShowModal(lForm, Sub()
                                 iSteps(lForm)
                                 lForm.Close()
                             End Sub)
        End Using
    End Sub

    ''' <summary>Types the pattern, validates it and returns the error box, or with a column count the widths it lists.</summary>
    Private Shared Function Validate(ByVal iForm As FormTestColEdit, ByVal iPattern As String, Optional ByVal iCols As Integer = 0) As String
        iForm.cmbEntries.Text = iPattern
        iForm.btnValidate.PerformClick()
        ' Without a column count, the error box is returned at once, whether it is empty or not.
        If iCols = 0 Then Return iForm.txtError.Text
        ' The widths share the error box, so the pattern must first have parsed cleanly.
        Assert.Equal("", iForm.txtError.Text)
        iForm.txtNoCols.Value = iCols
        iForm.btnColGroup.PerformClick()
        Return iForm.txtError.Text
    End Function

    <Fact>
    Public Sub ColumnPatternShowsItsNiceStringAndWidthsOrMarksTheError()
        EditColumnPattern(
            Sub(f)
                ' <2-3> expands to columns 2 and 3, and the open range <4+> fills columns 4
                ' through the count of 5. The list begins with a semicolon.
                Assert.Equal(";1:20%;2:100px;3:100px;4:1*;5:1*", Validate(f, "Main:<1>20%;<2-3>100px;<4+>1*", 5))
                ' The nice string keeps the tokens but drops the semicolons between them.
                Assert.Equal("Main:<1>20%<2-3>100px<4+>1*", f.txtNiceString.Text)
                Assert.Equal(Color.Black, f.cmbEntries.ForeColor)
                ' A failure keeps the text up to the bad token, marks it with <HERE> and drops the
                ' rest. An index too large for an integer fails the same way, and the combo turns
                ' red.
                Assert.Equal("Main:<1>20%;<HERE>??? Parse Error!", Validate(f, "Main:<1>20%;abc"))
                Assert.Equal("20%;<HERE>??? Parse Error!", Validate(f, "20%;<99999999999>10%"))
                Assert.Equal(Color.Red, f.cmbEntries.ForeColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub ColumnPatternRulesAreCheckedAfterParsing()
        EditColumnPattern(
            Sub(f)
                ' These rules are checked after parsing, so <HERE> stands first. They cover an
                ' empty body after the name, a falling index, more than one + range, and % widths
                ' over 100 (60 + 50 = 110).
                Assert.Equal("<HERE>No Valid Token found", Validate(f, "Main:"))
                Assert.Equal("<HERE>Column indices must be monotonous (3)", Validate(f, "<3>10%;<2>10%"))
                Assert.Equal("<HERE>Use only one or zero + Ranges", Validate(f, "<1+>1*;<3+>2*"))
                Assert.Equal("<HERE>Sum of % Entries > 100", Validate(f, "60%;50%"))
                ' An index may repeat, so <3> after <1-3> passes.
                Assert.Equal("", Validate(f, "<1-3>10%;<3>5px"))
                ' Typing alone already reports the rule error, without the marker.
                f.cmbEntries.Text = "60%;50%"
                Assert.Equal("Sum of % Entries > 100", f.txtError.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ColumnWidthsFollowTheTokenOrder()
        EditColumnPattern(
            Sub(f)
                ' Tokens without an index take the next column, and the last one repeats to fill
                ' the rest: 20% for column 1, then 3em for columns 2 to 4.
                Assert.Equal(";1:20%;2:3em;3:3em;4:3em", Validate(f, "20%;3em", 4))
                Assert.Equal("<1>20%<2>3em", f.txtNiceString.Text)
                ' An open range stops before the next explicit index. <2+> fills columns 2 to 4
                ' because <5> follows, and <3+> fills columns 3 to 5 because of <6>.
                Assert.Equal(";1:20%;2:1*;3:1*;4:1*;5:50px", Validate(f, "20%;<2+>1*;<5>50px", 5))
                Assert.Equal(";1:10%;2:10%;3:1*;4:1*;5:1*;6:50px", Validate(f, "<1-2>10%;<3+>1*;<6>50px", 6))
            End Sub)
    End Sub

End Class
