''' <summary>
''' Builds a WADHTMLElementBuffer over an element of cPage and checks how it exposes that element.
''' Attributes appear as rows of dtsPropertiesStyles.ELEMENT and inline style declarations as rows
''' of STYLE, each found by PROPERTYNAME with its text in VALUE. Editing a VALUE sets IsEdited, and
''' CommitTagChanges(False) writes the rows back into the element while other declarations such as
''' color stay in place. A value that does not fit the row's TYPE leaves the markup unchanged. Each
''' test parses its own copy of the page.
''' </summary>
Public Class ElementBufferTests

    Private Const cPage As String = "<html><head><title>t</title></head><body>" &
        "<div id=""d1"" class=""box"" title=""old"" style=""width: 100px; color: red"">text</div>" &
        "<img id=""i1"" src=""a.gif"" hspace=""3""></body></html>"

    <Fact>
    Public Sub ReadsEditsAndCommitsTheElement()
        Dim lDoc As mshtml.HTMLDocument = mshtml.HTMLDocument.Parse(cPage)
        Dim lDiv As IHTMLElement = lDoc.getElementById("d1")
        Dim lBuffer As New WADHTMLElementBuffer(lDiv)
        Dim lElements As WADHTMLElementProperties.ELEMENTDataTable = lBuffer.dtsPropertiesStyles.ELEMENT

        Assert.Equal("d1", lElements.Select("PROPERTYNAME = 'id'")(0)("VALUE"))
        Assert.Equal("old", lElements.Select("PROPERTYNAME = 'title'")(0)("VALUE"))
        Assert.Equal("box", lElements.Select("PROPERTYNAME = 'className'")(0)("VALUE"))
        Assert.Equal("100px", lBuffer.dtsPropertiesStyles.STYLE.Select("PROPERTYNAME = 'width'")(0)("VALUE"))
        Assert.False(lBuffer.IsEdited)

        lElements.Select("PROPERTYNAME = 'title'")(0)("VALUE") = "new"
        lBuffer.dtsPropertiesStyles.STYLE.Select("PROPERTYNAME = 'width'")(0)("VALUE") = "250px"
        Assert.True(lBuffer.IsEdited)
        Assert.True(lBuffer.CommitTagChanges(False))

        Assert.Contains("title=""new""", lDiv.outerHTML)
        Assert.Contains("width: 250px", lDiv.outerHTML)
        Assert.Contains("color: red", lDiv.outerHTML)
    End Sub

    <Fact>
    Public Sub RejectsANonNumericValueForAnIntegerProperty()
        Dim lImg As IHTMLElement = mshtml.HTMLDocument.Parse(cPage).getElementById("i1")
        Dim lBefore As String = lImg.outerHTML
        Dim lBuffer As New WADHTMLElementBuffer(lImg)
        Dim lRow As DataRow = lBuffer.dtsPropertiesStyles.ELEMENT.Select("PROPERTYNAME = 'hspace'")(0)
        Assert.Equal("Int32", lRow("TYPE"))
        lRow("VALUE") = "wide"

        lBuffer.CommitTagChanges(False)

        Assert.Equal(lBefore, lImg.outerHTML)
    End Sub

End Class
