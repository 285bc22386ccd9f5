Imports System.IO
Imports dramevel.bi.et.wad.wadhtmlediting
Imports dramevel.bi.et.wad.wadconst

''' <summary>
''' Each test opens the tag dialog on one element with EditInDialog, drives its editor tab,
''' attribute and style grids and buttons inside the lambda, then checks the element's outerHTML
''' afterwards.
''' </summary>
Public Class TagDialogTests

    ''' <summary>
    ''' The inline style gives the div editor a width, a background colour and a 2px solid border to
    ''' show.
    ''' </summary>
    Private Const cDiv As String = "<div id=""d1"" class=""box"" title=""old"" align=""right"" style=""width: 100px; background-color: #ffeecc; border-width: 2px; border-style: solid"">text</div>"

    <Fact>
    Public Sub EditsADivAndCommitsOnOK()
        Dim lDiv As IHTMLElement = Parse(cDiv).getElementById("d1")
        Dim lResult As DialogResult = EditInDialog(lDiv,
            Sub(d)
                Assert.Contains("d1", d.Text)
                ' The caption names the id, and the info label names the tag.
                Assert.Contains("<DIV>", Find(Of Label)(d, "txtObjectInfo").Text)
                Dim lEditor As WADctlHTMLEditDiv = FindType(Of WADctlHTMLEditDiv)(d)
                Assert.Equal("100px", lEditor.txtWidth.Text)
                Assert.Equal("#ffeecc", lEditor.txtBGColor.Text)
                ' The numeric box shows 2 for "2px", without the unit.
                Assert.Equal(2D, lEditor.nudBorder.Value)
                lEditor.txtWidth.Text = "300px"
                ' Tab 1 holds the attribute grid, tab 2 the style grid.
                Dim lAttributes As WADctlAlterAttributes = ShowTab(d, 1).ctlAttributes
                ' The name filter narrows the grid to that property, so row 0, column 1 is its
                ' value.
                lAttributes.txtPropertyName.Text = "title"
                EditGridCell(lAttributes.dtgAttributes, 0, 1, "new")
                ' Values that the editor shows in a combo keep the grid's edit too.
                lAttributes.txtPropertyName.Text = "align"
                EditGridCell(lAttributes.dtgAttributes, 0, 1, "center")
                ' className in the grid is written out as the class attribute.
                lAttributes.txtPropertyName.Text = "className"
                EditGridCell(lAttributes.dtgAttributes, 0, 1, "lead")
                d.btnOK.PerformClick()
            End Sub)
        Assert.Equal(DialogResult.OK, lResult)
        Assert.Contains("title=""new""", lDiv.outerHTML)
        Assert.Contains("align=""center""", lDiv.outerHTML)
        Assert.Contains("class=""lead""", lDiv.outerHTML)
        Assert.Contains("width: 300px", lDiv.outerHTML)
        ' Style values that were not touched, like the border width, are kept when the width is
        ' changed.
        Assert.Contains("border-width: 2px", lDiv.outerHTML)
    End Sub

    <Fact>
    Public Sub ApplyCommitsAndCancelDropsTheRest()
        Dim lDiv As IHTMLElement = Parse(cDiv).getElementById("d1")
        Dim lResult As DialogResult = EditInDialog(lDiv,
            Sub(d)
                Dim lEditor As WADctlHTMLEditDiv = FindType(Of WADctlHTMLEditDiv)(d)
                lEditor.txtWidth.Text = "300px"
                ' Apply writes at once; the later Cancel drops only the height edit, not the
                ' applied width.
                d.btnApply.PerformClick()
                Assert.Contains("width: 300px", lDiv.outerHTML)
                lEditor.txtHeight.Text = "50px"
                d.btnCancel.PerformClick()
            End Sub)
        Assert.Equal(DialogResult.Cancel, lResult)
        Assert.Contains("width: 300px", lDiv.outerHTML)
        Assert.DoesNotContain("height", lDiv.outerHTML)
    End Sub

    <Fact>
    Public Sub GridsFilterTheirRowsByNamePrefix()
        Dim lDiv As IHTMLElement = Parse(cDiv).getElementById("d1")
        EditInDialog(lDiv,
            Sub(d)
                Dim lAttributes As WADctlAlterAttributes = ShowTab(d, 1).ctlAttributes
                ' A trailing * matches by prefix.
                lAttributes.txtPropertyName.Text = "inner*"
                Assert.Equal({"innerHTML", "innerText"}, lAttributes.dtvAttributes.Cast(Of DataRowView).Select(Function(r) CStr(r("PROPERTYNAME"))).OrderBy(Function(n) n).ToArray)
                ' A lone quote makes the filter expression invalid, which is shown as one message.
                Dim lMessages As List(Of String) = AnsweringMessages(Sub() lAttributes.txtPropertyName.Text = "'", "Ok")
                Assert.Equal({"This filter expression has incorrect syntax."}, lMessages.ToArray)

                Dim lStyles As WADctlAlterStyles = ShowTab(d, 2).ctlStyles
                ' Style names are in camelCase, so bor* finds the three border properties.
                lStyles.txtPropertyName.Text = "bor*"
                Assert.Equal({"borderColor", "borderStyle", "borderWidth"}, lStyles.dtvStyles.Cast(Of DataRowView).Select(Function(r) CStr(r("PROPERTYNAME"))).OrderBy(Function(n) n).ToArray)
                d.btnCancel.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub RejectedValueWarnsAndAsksToCorrect()
        Dim lCell As IHTMLElement = Parse("<table><tr><td id=""c"" colspan=""2"">x</td></tr></table>").getElementById("c")
        Dim lMessages As New List(Of String)
        Dim lResult As DialogResult = EditInDialog(lCell,
            Sub(d)
                Dim lAttributes As WADctlAlterAttributes = ShowTab(d, 1).ctlAttributes
                lAttributes.txtPropertyName.Text = "colSpan"
                EditGridCell(lAttributes.dtgAttributes, 0, 1, "wide")
                ' On OK the rejected colSpan value is reported first; then the question to correct
                ' is answered Yes, which keeps the dialog open with no result.
                lMessages = AnsweringMessages(Sub() d.btnOK.PerformClick(), "Ok", "Yes")
                Assert.Equal(DialogResult.None, d.DialogResult)
                d.btnCancel.PerformClick()
            End Sub)
        Assert.Equal(DialogResult.Cancel, lResult)
        Assert.Equal(2, lMessages.Count)
        Assert.Contains("colSpan", lMessages(0))
        Assert.Contains("correct your inputs", lMessages(1))
        ' Cancelling afterwards leaves the original colspan of 2.
        Assert.Contains("colspan=""2""", lCell.outerHTML)
    End Sub

    <Fact>
    Public Sub CellEditorShowsAndWritesAlignmentAndSize()
        Dim lDoc As mshtml.HTMLDocument = Parse("<table><tr id=""r"" align=""left""><td id=""c"" align=""center"" valign=""top"" style=""width: 40px"">x</td></tr></table>")
        Dim lCell As IHTMLElement = lDoc.getElementById("c")
        EditInDialog(lCell,
            Sub(d)
                Dim lEditor As WADctlHTMLEditTD = FindType(Of WADctlHTMLEditTD)(d)
                Assert.Equal("center", lEditor.cmbAlignment.Text)
                Assert.Equal("top", lEditor.cmbValign.Text)
                Assert.Equal("40px", lEditor.txtWidth.Text)
                ' The horizontal list does not offer middle, which is a vertical value.
                Assert.DoesNotContain("middle", lEditor.cmbAlignment.Items.Cast(Of String))
                lEditor.cmbAlignment.SelectedItem = "right"
                lEditor.cmbValign.SelectedItem = "bottom"
                lEditor.txtWidth.Text = "80px"
                d.btnOK.PerformClick()
            End Sub)
        Assert.Contains("align=""right""", lCell.outerHTML)
        Assert.Contains("valign=""bottom""", lCell.outerHTML)
        Assert.Contains("width: 80px", lCell.outerHTML)
        ' The row opens in the same cell editor and shows its own align.
        EditInDialog(lDoc.getElementById("r"),
            Sub(d)
                Assert.Equal("left", FindType(Of WADctlHTMLEditTD)(d).cmbAlignment.Text)
                d.btnCancel.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub ClassEditorsOfferTheStyleSheetClasses()
        Dim lCss As String = Path.Combine(Path.GetTempPath, "wadtest.css")
        ' Classes are taken from the selectors: .red applies to any element, big and small only to
        ' span, box only to div, and the commented .old is ignored.
        File.WriteAllText(lCss, ".red { color: red } span.big, p > span.small { font-size: 2em } div.box { } /* .old { } */")
        dramevel.bi.et.wad.WADStyleSheetServices.WADStyleSheetServer.StyleSheetFile = lCss
        Dim lDoc As mshtml.HTMLDocument = Parse("<span id=""s"" class=""red"">a</span><p id=""p"">b</p>")
        Dim lSpan As IHTMLElement = lDoc.getElementById("s")
        EditInDialog(lSpan,
            Sub(d)
                Dim lCombo As ComboBox = FindType(Of WADctlHTMLEditSpan)(d).cmbClassName
                ' The span is offered big, red and small, in sorted order.
                Assert.Equal({"big", "red", "small"}, CType(lCombo.DataSource, String()))
                Assert.Equal("red", lCombo.Text)
                Assert.Equal("s", FindType(Of WADctlHTMLEditSpan)(d).txtID.Text)
                lCombo.SelectedItem = "big"
                d.btnOK.PerformClick()
            End Sub)
        Assert.Equal("big", lSpan.className)
        EditInDialog(lDoc.getElementById("p"),
            Sub(d)
                ' A p is offered only red, the class without an element.
                Assert.Equal({"red"}, CType(FindType(Of WADctlHTMLCustomStandardTag)(d).cmbClassName.DataSource, String()))
                d.btnCancel.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub BodyEditorSetsTheBorderStyleFromTheWidth()
        ' Parse("") gives an empty body whose style is set directly.
        Dim lDoc As mshtml.HTMLDocument = Parse("")
        lDoc.body.setAttribute("style", "width: 500px; border-width: 1px; border-style: solid")
        EditInDialog(lDoc.body,
            Sub(d)
                Dim lEditor As WADctlHTMLEditBody = FindType(Of WADctlHTMLEditBody)(d)
                Assert.Equal("500px", lEditor.txtWidth.Text)
                ' A border of 0 writes border-style none along with a width of 0px.
                lEditor.nudBorder.Value = 0
                d.btnOK.PerformClick()
            End Sub)
        Assert.Contains("border-style: none", lDoc.body.outerHTML)
        Assert.Contains("border-width: 0px", lDoc.body.outerHTML)
    End Sub

    <Fact>
    Public Sub BorderWidthBoxShowsAStyleEditAndKeepsItsUnit()
        Dim lDiv As IHTMLElement = Parse(cDiv).getElementById("d1")
        EditInDialog(lDiv,
            Sub(d)
                Dim lStyles As WADctlAlterStyles = ShowTab(d, 2).ctlStyles
                lStyles.txtPropertyName.Text = "borderWidth"
                ' Editing borderWidth in the style grid updates the numeric box to 3, while the
                ' grid keeps "3px" with its unit.
                EditGridCell(lStyles.dtgStyles, 0, 1, "3px")
                Assert.Equal(3D, FindType(Of WADctlHTMLEditDiv)(d).nudBorder.Value)
                Assert.Equal("3px", lStyles.dtvStyles(0)("VALUE"))
                d.btnOK.PerformClick()
            End Sub)
        Assert.Contains("border-width: 3px", lDiv.outerHTML)
    End Sub

    <Fact>
    Public Sub CommentsAndBWItemsGetTheirViews()
        Dim lDoc As mshtml.HTMLDocument = Parse("<!-- note --><div id=""bw"" sapbwtemp=""x"" alt=""Chart"" title=""Sales""></div>")
        ' The comment node is the body's first child and reports tagName "!".
        Dim lComment As IHTMLElement = CType(CType(lDoc.body.children, IHTMLElementCollection).item(0), IHTMLElement)
        Assert.Equal("!", lComment.tagName)
        EditInDialog(lComment,
            Sub(d)
                Assert.Equal("This tag cannot be edited", FindType(Of WADctlHTMLEditComment)(d).lblVHNotAvailable.Text)
                d.btnCancel.PerformClick()
            End Sub)
        EditInDialog(lDoc.getElementById("bw"),
            Sub(d)
                ' The div with sapbwtemp opens as a BW item; its label joins alt and title with a
                ' colon, and the caption adds the id in parentheses.
                Assert.Equal("View BW Item Chart:Sales (bw)", d.Text)
                Assert.Equal("Chart:Sales", FindType(Of WADctlHTMLViewBWObject)(d).txtLABEL.Text)
                d.btnCancel.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub DocumentationLinkOpensTheTagsDocumentation()
        ' With an empty help pattern there is no documentation address for the tag.
        PubSettings.AppSettings.HTMLHelpPattern = ""
        Dim lMessages As New List(Of String)
        EditInDialog(Parse(cDiv).getElementById("d1"),
            Sub(d)
                Dim lLink As LinkLabel = Find(Of LinkLabel)(d, "txtObjectDocuLink")
                ' LinkLabel raises LinkClicked only through its protected OnLinkClicked, so that
                ' method is invoked by reflection with the first link.
                lMessages = AnsweringMessages(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                  Invoke(lLink, {New LinkLabelLinkClickedEventArgs(lLink.Links(0))}), "Ok")
                d.btnCancel.PerformClick()
            End Sub)
        Assert.Equal({"No documentation address is set for 'DIV'."}, lMessages.ToArray)
    End Sub

End Class
