Imports System.IO
Imports dramevel.bi.et.wad.wadhtmlediting
Imports dramevel.bi.et.common.BExXMLServices

Public Class CustomEditorTests

    ''' <summary>
    ''' Reshapes a 3×3 table to 4 rows by 2 columns with one header row, 50% width and the Striped
    ''' style, then checks that a fresh table gets 100% width from OK alone.
    ''' </summary>
    <Fact>
    Public Sub TableEditorReshapesTheTableAndAppliesTheStyle()
        Dim lStyles As DTSTableStyles.TABLESTYLESDataTable = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES
        ' The configuration's style table is shared by the whole process and is not reset, so the
        ' Striped row is added only when no earlier run has added it, which avoids a duplicate
        ' style name.
        If lStyles.Select("STYLENAME='Striped'").Length = 0 Then
            Dim lRow As DTSTableStyles.TABLESTYLESRow = lStyles.NewTABLESTYLESRow
            lRow.STYLENAME = "Striped"
            lRow.TABLECLASSNAME = "striped"
            lRow.TDCLASSNAME = "stripe"
            lStyles.Rows.Add(lRow)
        End If
        ' Three slash-separated rows of three space-separated cells, which the 3×3 asserts in the
        ' dialog bear out.
        Dim lTable As IHTMLTable = Table(Parse(Grid("a b c/d e f/g h i")))
        EditInDialog(CType(lTable, IHTMLElement),
            Sub(d)
                Dim lEditor As WADctlHTMLEditTable = FindType(Of WADctlHTMLEditTable)(d)
                Assert.Equal(3, lEditor.ctlSize.Rows)
                Assert.Equal(3, lEditor.ctlSize.Cols)
                Assert.Equal(0D, lEditor.nudNumHeaderRow.Value)
                Assert.Equal("(diverse)", lEditor.cmbTableStyle.Text)
                ' Rows go from 3 to 4 and columns from 3 to 2. The 4 rows checked after OK include
                ' the single header row set just below.
                lEditor.ctlSize.nudRows.Value = 4
                lEditor.ctlSize.nudCOLs.Value = 2
                lEditor.nudNumHeaderRow.Value = 1
                lEditor.txtSizeWidth.Text = "50%"
                lEditor.cmbTableStyle.Text = "Striped"
                d.btnOK.PerformClick()
            End Sub)
        ' TABLECLASSNAME ends up on the table's class and TDCLASSNAME on its cells, as the last
        ' two asserts check.
        Assert.Equal(4, lTable.rows.length)
        Assert.Equal(1, WADHTMLTableManipulate.DetermineHeaderRowCount(lTable))
        Assert.Equal(2, WADHTMLTableManipulate.DetermineColCount(lTable))
        Assert.Equal("50%", lTable.width)
        Assert.Equal("striped", CType(lTable, IHTMLElement).className)
        Assert.Equal("stripe", WADHTMLTableManipulate.DetermineTDStyle(lTable))

        Dim lNew As IHTMLTable = Table(Parse("<table id=""t""><tr><td>x</td></tr></table>"))
        ' The third argument is True and nothing is edited, yet OK writes 100% as the width, which
        ' the one-cell markup did not carry.
        EditInDialog(CType(lNew, IHTMLElement), Sub(d) d.btnOK.PerformClick(), True)
        Assert.Equal("100%", lNew.width)
    End Sub

    ''' <summary>
    ''' Cancel and the close box must both revert a grid edit to the style table, while Save now
    ''' followed by OK must keep it, commit it and write it to the user file.
    ''' </summary>
    <Fact>
    Public Sub MaintainTableStylesKeepsRevertsAndSaves()
        Dim lStyles As DTSTableStyles.TABLESTYLESDataTable = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES
        Dim lRow As DTSTableStyles.TABLESTYLESRow = lStyles.NewTABLESTYLESRow
        lRow.STYLENAME = "Plain"
        lStyles.Rows.Add(lRow)
        ' AcceptChanges makes the new row Unchanged, so a later Unchanged state can only come from
        ' the dialog committing its edit.
        lStyles.AcceptChanges()
        ' The row's position in the table serves as its row index in the dialog's grid.
        Dim lIndex As Integer = lStyles.Rows.IndexOf(lRow)
        Try
            Using lDialog As New WADdlgHTMLMaintainTableStyles
                ShowModal(lDialog, Sub()
                                       EditGridCell(lDialog.dtgTableStyles, lIndex, 0, "Dropped")
                                       lDialog.btnCancel.PerformClick()
                                   End Sub)
            End Using
            Assert.Equal("Plain", lRow.STYLENAME)
            ' Second pass: the same edit, but the dialog is closed through Close rather than a
            ' button.
            Using lDialog As New WADdlgHTMLMaintainTableStyles
                ' Closed with the window's close box.
                ShowModal(lDialog, Sub()
                                       EditGridCell(lDialog.dtgTableStyles, lIndex, 0, "Dropped")
                                       lDialog.Close()
                                   End Sub)
            End Using
            Assert.Equal("Plain", lRow.STYLENAME)
            ' The user file is deleted first, so the Contains check can only pass on what Save now
            ' writes during this run.
            Dim lFile As String = dramevel.bi.et.common.BExFileServices.ResolveFilename(dramevel.bi.et.wad.wadconst.Resources.DTSTableStylesUSER)
            File.Delete(lFile)
            Using lDialog As New WADdlgHTMLMaintainTableStyles
                ShowModal(lDialog, Sub()
                                       EditGridCell(lDialog.dtgTableStyles, lIndex, 0, "Kept")
                                       lDialog.btnSaveNow.PerformClick()
                                       lDialog.btnOK.PerformClick()
                                   End Sub)
            End Using
            Assert.Equal("Kept", lRow.STYLENAME)
            ' After Save now and OK the rename is committed rather than left pending as Modified.
            Assert.Equal(DataRowState.Unchanged, lRow.RowState)
            Assert.Contains("<STYLENAME>Kept</STYLENAME>", File.ReadAllText(lFile))
        Finally
            ' Delete marks the committed row Deleted and AcceptChanges then removes it. This
            ' leaves the shared style table as it was, even when an assert above fails.
            lRow.Delete()
            lStyles.AcceptChanges()
        End Try
    End Sub

    ''' <summary>
    ''' Brushes returns shared, process-wide instances. Creating and disposing the control must
    ''' leave their colours BlueViolet and Gold for every later user.
    ''' </summary>
    <Fact>
    Public Sub TableSizeLeavesTheStockBrushesAlone()
        Using New WADctlTableSize
            Assert.Equal({Color.BlueViolet.ToArgb, Color.Gold.ToArgb}, {CType(Brushes.BlueViolet, SolidBrush).Color.ToArgb, CType(Brushes.Gold, SolidBrush).Color.ToArgb})
        End Using
    End Sub

    ''' <summary>
    ''' Moving the column slider to its end must rescale the row slider, and the ValueChanged this
    ''' causes must arrive on the thread the window runs on.
    ''' </summary>
    <Fact>
    Public Sub TableSizeSlidersFollowTheirRangeOnTheWindowThread()
        Using lForm As New Form
            Dim lSize As New WADctlTableSize
            lForm.Controls.Add(lSize)
            ShowModal(lForm,
                Sub()
                    lSize.Rows = 20
                    ' Three rows: the thumb sits in the top quarter of the 30-row range.
                    lSize.trbRows.Value = 28
                    ' Zero means no ValueChanged has been seen yet. It is the condition WaitFor
                    ' polls on.
                    Dim lThread As Integer = 0
                    ' Attached only after the row slider is set, so it records just the change
                    ' caused by the column slider below.
                    AddHandler lSize.trbRows.ValueChanged, Sub() lThread = Threading.Thread.CurrentThread.ManagedThreadId
                    lSize.trbCols.Value = lSize.trbCols.Maximum
                    ' Waits with a limit of 5000, so a change that never comes fails the asserts
                    ' instead of hanging the test.
                    WaitFor(Function() lThread <> 0, 5000)
                    ' Equal thread ids show the rescale ran on this callback's thread and not on
                    ' another one.
                    Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, lThread)
                    ' Both pairs leave the row thumb two steps below the top (30 to 28 before, 15
                    ' to 13 after), which keeps the three rows the comment above names while the
                    ' range halves.
                    Assert.Equal({15, 13, 20}, {lSize.trbRows.Maximum, lSize.trbRows.Value, lSize.trbCols.Maximum})
                    lForm.Close()
                End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Three style sheet links, only the first with a media value. The head editor's grid lists
    ''' them in this order.
    ''' </summary>
    Private Const cHead As String = "<html><head><title>Old</title><link rel=""stylesheet"" href=""a.css"" media=""screen"">" &
        "<link rel=""stylesheet"" href=""b.css""><link rel=""stylesheet"" href=""c.css""></head><body></body></html>"

    ''' <summary>
    ''' The head is the first child of the html element in every document these tests parse. The
    ''' steps run on the head editor before OK commits them.
    ''' </summary>
    Private Shared Sub EditHead(ByVal iDoc As mshtml.HTMLDocument, ByVal iSteps As Action(Of WADctlHTMLEditHead))
        Dim lHead As IHTMLElement = CType(iDoc.documentElement.children, IHTMLElementCollection).item(0)
        EditInDialog(lHead, Sub(d)
                                iSteps(FindType(Of WADctlHTMLEditHead)(d))
                                d.btnOK.PerformClick()
                            End Sub)
    End Sub

    <Fact>
    Public Sub HeadEditorRewritesTitleAndStyleSheetLinks()
        Dim lDoc As mshtml.HTMLDocument = mshtml.HTMLDocument.Parse(cHead)
        EditHead(lDoc, Sub(e)
                           Assert.Equal("Old", e.txtTitle.Text)
                           Assert.Equal(3, e.dtgStyleSheets.BindingContext(e.dtgStyleSheets.DataSource).Count)
                           ' Row 0, column 1 is the media of a.css, the only link that has one.
                           Assert.Equal("screen", e.dtgStyleSheets(0, 1))
                           e.txtTitle.Text = "New"
                           Dim lRows As CurrencyManager = CType(e.dtgStyleSheets.BindingContext(e.dtgStyleSheets.DataSource), CurrencyManager)
                           ' Index 2 is removed before index 1. Removing 1 first would shift c.css
                           ' down to index 1, and the second RemoveAt would then miss it.
                           lRows.RemoveAt(2)
                           lRows.RemoveAt(1)
                           ' The new row lands at index 1, after a.css, and its column 0 takes the
                           ' href d.css.
                           lRows.AddNew()
                           EditGridCell(e.dtgStyleSheets, 1, 0, "d.css")
                       End Sub)
        Dim lHead As String = CType(lDoc.documentElement.children, IHTMLElementCollection).item(0).outerHTML
        Assert.Contains("<TITLE>New</TITLE>", lHead)
        Assert.Contains("href=""a.css""", lHead)
        Assert.Contains("href=""d.css""", lHead)
        Assert.DoesNotContain("b.css", lHead)
        Assert.DoesNotContain("c.css", lHead)
    End Sub

    ''' <summary>
    ''' Removing two sheet rows must delete both link elements, not merely hide them from the grid.
    ''' </summary>
    <Fact>
    Public Sub HeadEditorRemovesEverySurplusLink()
        Dim lDoc As mshtml.HTMLDocument = mshtml.HTMLDocument.Parse(cHead)
        EditHead(lDoc, Sub(e)
                           Dim lRows As CurrencyManager = CType(e.dtgStyleSheets.BindingContext(e.dtgStyleSheets.DataSource), CurrencyManager)
                           lRows.RemoveAt(2)
                           lRows.RemoveAt(1)
                       End Sub)
        ' Counts LINK over the whole document, so a removed link that had moved elsewhere would
        ' still be caught.
        Assert.Equal(1, CType(lDoc.documentElement, IHTMLElement2).getElementsByTagName("LINK").length)
    End Sub

    ''' <summary>
    ''' One editor is reset onto a second head. It must show that head's title and empty sheet list,
    ''' and commit only to it, leaving the first head's title Old.
    ''' </summary>
    <Fact>
    Public Sub HeadEditorResetForAnotherHeadShowsAndWritesThatHead()
        Dim lFirst As IHTMLElement = CType(mshtml.HTMLDocument.Parse(cHead).documentElement.children, IHTMLElementCollection).item(0)
        Dim lSecond As IHTMLElement = CType(mshtml.HTMLDocument.Parse("<html><head><title>Other</title></head><body></body></html>").documentElement.children, IHTMLElementCollection).item(0)
        Using lForm As New Form
            Dim lEditor As New WADctlHTMLEditHead()
            lEditor.ResetTag(New WADHTMLElementBuffer(lFirst), False)
            lForm.Controls.Add(lEditor)
            ' Showing the form creates the control handles, so the second ResetTag runs on a
            ' displayed editor rather than only on one that has never been shown.
            lForm.Show()
            lEditor.ResetTag(New WADHTMLElementBuffer(lSecond), False)
            Assert.Equal("Other", lEditor.txtTitle.Text)
            Assert.Equal(0, lEditor.dtgStyleSheets.BindingContext(lEditor.dtgStyleSheets.DataSource).Count)
            lEditor.txtTitle.Text = "New"
            lEditor.CommitTagChanges(False)
        End Using
        Assert.Contains("<TITLE>New</TITLE>", lSecond.outerHTML)
        Assert.Contains("<TITLE>Old</TITLE>", lFirst.outerHTML)
    End Sub

    ''' <summary>
    ''' Builds a small repository folder with one file, picks that file through the picker and
    ''' checks the repository-form src and a local copy under the temp folder.
    ''' </summary>
    <Fact>
    Public Sub PictureEditorShowsAndWritesTheImageAttributes()
        Dim lRepository As String = Path.Combine(Path.GetTempPath, "wadmime")
        Directory.CreateDirectory(Path.Combine(lRepository, "sap/bw/mime"))
        File.WriteAllBytes(Path.Combine(lRepository, "sap/bw/mime/logo.gif"), {71, 73, 70})
        ' Points the MIME browser at the folder just built, so its list holds
        ' /sap/bw/mime/logo.gif.
        dramevel.bi.et.common.BexMime.Browser.RepositoryFolder = lRepository
        Dim lImg As IHTMLElement = Parse("<img id=""i"" src=""a.gif"" alt=""A"" border=""1"" align=""left"" hspace=""3"" vspace=""4"">").getElementById("i")
        EditInDialog(lImg,
            Sub(d)
                Dim lEditor As ctlEditPicture = FindType(Of ctlEditPicture)(d)
                Assert.Equal("a.gif", lEditor.txtURL.Text)
                Assert.Equal("A", lEditor.txtAlternate.Text)
                Assert.Equal(1D, lEditor.nudBorder.Value)
                Assert.Equal("left", lEditor.cmbAlignment.Text.ToLower)
                Assert.Equal(3D, lEditor.txtSpacingHoriz.Value)
                Assert.Equal(4D, lEditor.txtSpacingVert.Value)
                lEditor.txtAlternate.Text = "Logo"
                lEditor.txtSpacingHoriz.Value = 7
                ' Clicks the URL picker's button and answers the dialog it opens by selecting the
                ' file and accepting.
                AnsweringDialog(Sub() Find(Of Button)(lEditor.txtURL, "btnPickURL").PerformClick(), "MIME Repository",
                                Sub(f)
                                    Dim lList As ListBox = Find(Of ListBox)(f, "lstFiles")
                                    lList.SelectedItem = "/sap/bw/mime/logo.gif"
                                    f.AcceptButton.PerformClick()
                                End Sub)
                d.btnOK.PerformClick()
            End Sub)
        Assert.Contains("src=""bwmimerep:///sap/bw/mime/logo.gif""", lImg.outerHTML)
        Assert.Contains("alt=""Logo""", lImg.outerHTML)
        Assert.Contains("hspace=""7""", lImg.outerHTML)
        Assert.True(File.Exists(Path.Combine(Path.GetTempPath, "bw/MIME/sap/bw/mime/logo.gif")))
    End Sub

    ''' <summary>
    ''' Nulls property rows in an element buffer before the reset. Each editor must show Access
    ''' Error! for them and leave the rows null, so displaying never writes a value back.
    ''' </summary>
    <Fact>
    Public Sub EditorsShowANullValueWithoutWritingIt()
        Dim lDoc As mshtml.HTMLDocument = Parse("<img id=""i"" src=""a.gif"" alt=""A"" align=""left""><div id=""d"" class=""box"" style=""background-color: red"">x</div>" &
                                                "<script id=""s"" language=""VBScript"">x</script>")
        Dim lNulled As New List(Of DataRow)
        Dim lReset As Action(Of IWADHTMLElementManipulator, String, String()) =
            Sub(iEditor, iId, iNames)
                Dim lBuffer As New WADHTMLElementBuffer(lDoc.getElementById(iId))
                For Each lName As String In iNames
                    ' ELEMENT is searched first and STYLE only when it has no row of that name.
                    ' Indexing with (0) throws if neither table holds the name.
                    Dim lRow As DataRow = If(lBuffer.dtsPropertiesStyles.ELEMENT.Select("PROPERTYNAME = '" & lName & "'").FirstOrDefault,
                                             lBuffer.dtsPropertiesStyles.STYLE.Select("PROPERTYNAME = '" & lName & "'")(0))
                    lRow("VALUE") = DBNull.Value
                    lNulled.Add(lRow)
                Next
                iEditor.ResetTag(lBuffer, False)
            End Sub
        ' One Using disposes all three editors, even when an assert fails.
        Using lPicture As New ctlEditPicture, lDiv As New WADctlHTMLEditDiv, lScript As New WADctlHTMLEditScript
            lReset(lPicture, "i", {"src", "alt", "align"})
            Assert.Equal("Access Error!", lPicture.txtAlternate.Text)
            Assert.Equal("Access Error!", lPicture.txtURL.Text)
            lReset(lDiv, "d", {"className", "backgroundColor"})
            Assert.Equal("Access Error!", lDiv.txtBGColor.Text)
            Assert.Equal("Access Error!", lDiv.cmbClassName.Text)
            lReset(lScript, "s", {"language"})
            Assert.Equal("Access Error!", lScript.cmbLanguage.Text)
        End Using
        ' The property name is the message, so a row that was written back names itself in the
        ' failure.
        Assert.All(lNulled, Sub(r) Assert.True(r.IsNull("VALUE"), CStr(r("PROPERTYNAME"))))
    End Sub

    ''' <summary>
    ''' Clicks the picker's button and, in the value help opened for the given service, types the
    ''' XML into txtXML and accepts it.
    ''' </summary>
    Private Shared Sub PickInValueHelp(ByVal iPicker As Control, ByVal iService As String, ByVal iXml As String)
        AnsweringDialog(Sub() Find(Of Button)(iPicker, "btnPickURL").PerformClick(), iService,
                        Sub(f)
                            Find(Of TextBox)(f, "txtXML").Text = iXml
                            f.AcceptButton.PerformClick()
                        End Sub)
    End Sub

    ''' <summary>
    ''' A label made into a text node carries a packed title and SAPBWTEMP REPL. Picking a text sets
    ''' both the shown text and the packed value.
    ''' </summary>
    <Fact>
    Public Sub TextLabelStoresThePickedTextPackedAndShowsIt()
        Dim lLabel As IHTMLElement = Parse("<label id=""l"">old</label>").getElementById("l")
        WADctlHTMLEditBITEXT.MakeBITextNode(lLabel)
        Assert.True(BExXMLDoc.isPackedAttribute(CStr(lLabel.getAttribute("title"))))
        Assert.Equal("REPL", lLabel.getAttribute("SAPBWTEMP"))
        ' The value attribute is what the key text box shows and what must reappear in the
        ' unpacked title after OK.
        Const cText As String = "<bi:text xmlns:bi=""http://xml.sap.com/2005/01/bi/wad/bisp"" value=""Hello"" />"
        EditInDialog(lLabel,
            Sub(d)
                Dim lEditor As WADctlHTMLEditBITEXT = FindType(Of WADctlHTMLEditBITEXT)(d)
                PickInValueHelp(lEditor.txtKeyText, "F4TEXTATTRIBUTE", cText)
                Assert.Equal("Hello", lEditor.txtKeyText.txtURL.Text)
                d.btnOK.PerformClick()
            End Sub)
        ' OK writes the picked text as the label's visible text, alongside the packed definition
        ' in title.
        Assert.Equal("Hello", lLabel.innerText)
        Assert.Contains("value=""Hello""", BExXMLDoc.unpackAttribute(CStr(lLabel.getAttribute("title"))))
    End Sub

    ''' <summary>
    ''' A typed href stays plain with no sapbwhasattr. A command picked from the value help is
    ''' packed into href, the box shows [command] and sapbwhasattr becomes true.
    ''' </summary>
    <Fact>
    Public Sub HyperlinkTakesATypedAddressOrAPackedCommand()
        Dim lDoc As mshtml.HTMLDocument = Parse("<a id=""a1"" href=""old.htm"">x</a><a id=""a2"" href=""old.htm"">y</a>")
        Dim lTyped As IHTMLElement = lDoc.getElementById("a1")
        EditInDialog(lTyped,
            Sub(d)
                Dim lEditor As ctlEditHyperlink = FindType(Of ctlEditHyperlink)(d)
                Assert.Equal("old.htm", lEditor.txtURL.txtURL.Text)
                ' The second tab holds the generic attribute grid for the same element.
                Dim lAttributes As WADctlAlterAttributes = ShowTab(d, 1).ctlAttributes
                ' With the name box set to href, row 0 of both the grid and dtvAttributes is the
                ' href row, as the asserts bear out.
                lAttributes.txtPropertyName.Text = "href"
                EditGridCell(lAttributes.dtgAttributes, 0, 1, "grid.htm")
                Assert.Equal("grid.htm", lEditor.txtURL.txtURL.Text)
                Assert.Equal("grid.htm", lAttributes.dtvAttributes(0)("VALUE"))
                ' The main box is edited after the grid, and OK writes this later value, new.htm.
                lEditor.txtURL.txtURL.Text = "new.htm"
                d.btnOK.PerformClick()
            End Sub)
        Assert.Contains("href=""new.htm""", lTyped.outerHTML)
        Assert.DoesNotContain("sapbwhasattr", lTyped.outerHTML)

        Dim lCommand As IHTMLElement = lDoc.getElementById("a2")
        EditInDialog(lCommand,
            Sub(d)
                Dim lEditor As ctlEditHyperlink = FindType(Of ctlEditHyperlink)(d)
                ' The picked XML is an attribute element wrapping a command. This is the value the
                ' editor packs into href.
                PickInValueHelp(lEditor.txtURL, "F4COMMANDATTRIBUTE", "<attribute name=""href""><command name=""SET_VARIABLES"" /></attribute>")
                Assert.Equal("[command]", lEditor.txtURL.txtURL.Text)
                d.btnOK.PerformClick()
            End Sub)
        Dim lHref As String = CStr(lCommand.getAttribute("href"))
        Assert.Contains("SET_VARIABLES", BExXMLDoc.unpackAttribute(lHref))
        Assert.Equal("true", lCommand.getAttribute("sapbwhasattr"))
    End Sub

    ''' <summary>
    ''' Script text and language come in from the element, and OK writes the changed values back.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditorShowsAndWritesTheTextAndLanguage()
        Dim lScript As IHTMLElement = Parse("<script id=""s"" language=""VBScript"">MsgBox ""start""</script>").getElementById("s")
        EditInDialog(lScript,
            Sub(d)
                Dim lEditor As WADctlHTMLEditScript = FindType(Of WADctlHTMLEditScript)(d)
                Assert.True(lEditor.txtScriptText.Enabled)
                Assert.Equal("MsgBox ""start""", lEditor.txtScriptText.Text)
                Assert.Equal("VBScript", lEditor.cmbLanguage.Text)
                lEditor.txtScriptText.Text = "MsgBox ""go"""
                ' Set through SelectedItem, so the language is chosen from the combo's list rather
                ' than typed.
                lEditor.cmbLanguage.SelectedItem = "JavaScript"
                d.btnOK.PerformClick()
            End Sub)
        Assert.Contains("language=""JavaScript""", lScript.outerHTML)
        Assert.Equal("MsgBox ""go""", CType(lScript, IHTMLScriptElement).text)
    End Sub

    ''' <summary>
    ''' Opening an editor and pressing OK without an edit must leave outerHTML exactly as it was.
    ''' </summary>
    <Fact>
    Public Sub OpeningAndOKWithoutAnEditLeavesTheElementAsItWas()
        Dim lDoc As mshtml.HTMLDocument = Parse("<img id=""i"" src=""a.png"" alt=""x""><a id=""a"" href=""file://" & Path.GetTempPath & "bw/MIME/sap/bw/mime/x.htm"">x</a>")
        For Each lElement As IHTMLElement In {lDoc.getElementById("i"), lDoc.getElementById("a")}
            Dim lBefore As String = lElement.outerHTML
            EditInDialog(lElement, Sub(d) d.btnOK.PerformClick())
            Assert.Equal(lBefore, lElement.outerHTML)
        Next
    End Sub

End Class
