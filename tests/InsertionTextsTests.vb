Imports System.IO
Imports dramevel.bi.et.wad.wadhtmlediting

''' <summary>
''' Checks that the insertion texts come from the shipped set, fall back to an empty tag pair, and
''' can be read back from a serialised insertions file in a separate application domain.
''' </summary>
Public Class InsertionTextsTests

    ''' <summary>Runs in an application domain beside another insertions file, where the texts load anew.</summary>
    Public Class InsertionProbe
        Inherits MarshalByRefObject

        Public Function Lookup(ByVal iTags As String()) As String
            Return String.Join(",", iTags.Select(Function(t) WADHTMLInsertionTexts.GetInsertion(t).Text & "@" & WADHTMLInsertionTexts.GetInsertion(t).Cursor))
        End Function
    End Class

    ''' <summary>Serialises the entries as the insertions file of a program in a new folder, and looks the tags up there.</summary>
    Private Shared Function LookupInFolderWith(ByVal iEntries As WADHTMLInsertionTexts.HTMLInsertion(), ByVal ParamArray iTags As String()) As String
        ' A random folder name keeps repeated runs from sharing a file.
        Dim lFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(lFolder)
        WADHTMLInsertionTexts.Serialize(Path.Combine(lFolder, "HTMLInsertions.xml"), New WADHTMLInsertionTexts.HTMLInsertionList With {.HTMLInsertions = iEntries})
        Dim lSetup As New AppDomainSetup With {.ApplicationBase = lFolder}
        ' The new domain's base is the folder, so its texts load from the file just written rather
        ' than being the ones already loaded here.
        Dim lDomain As AppDomain = AppDomain.CreateDomain("insertions", Nothing, lSetup)
        Try
            Dim lProbe As InsertionProbe = CType(lDomain.CreateInstanceFromAndUnwrap(GetType(InsertionProbe).Assembly.Location, GetType(InsertionProbe).FullName), InsertionProbe)
            Return lProbe.Lookup(iTags)
        Finally
            ' Unloading and deleting run even when the lookup throws.
            AppDomain.Unload(lDomain)
            Directory.Delete(lFolder, True)
        End Try
    End Function

    <Fact>
    Public Sub GivesTheShippedTextOrAnEmptyTagPair()
        Dim lById As WADTextInsertion = WADHTMLInsertionTexts.GetInsertion(WADHTMLConst.ELEMENT_TAG_ID.TAGID_TD)
        Dim lByName As WADTextInsertion = WADHTMLInsertionTexts.GetInsertion("td")
        ' Cursor 4 is the length of "<td>", placing the caret before the &nbsp; content.
        Assert.Equal({"<td>&nbsp;</td>", "4"}, {lById.Text, lById.Cursor.ToString})
        Assert.Equal({"<td>&nbsp;</td>", "4"}, {lByName.Text, lByName.Cursor.ToString})
        Dim lMissing As WADTextInsertion = WADHTMLInsertionTexts.GetInsertion(WADHTMLConst.ELEMENT_TAG_ID.TAGID_BLOCKQUOTE)
        Assert.Equal({"<blockquote></blockquote>", "0"}, {lMissing.Text, lMissing.Cursor.ToString})
    End Sub

    <Fact>
    Public Sub SerializedFileIsReadBack()
        Dim lEntries = {New WADHTMLInsertionTexts.HTMLInsertion("a", "<a href=""x"">&amp;</a>", 12), New WADHTMLInsertionTexts.HTMLInsertion("hr", "<hr>", 4)}
        ' Entities and quotes survive the round trip; td is not in the file, so it gets the empty
        ' pair "<td></td>@0" instead of the shipped text.
        Assert.Equal("<a href=""x"">&amp;</a>@12,<hr>@4,<td></td>@0", LookupInFolderWith(lEntries, "a", "hr", "td"))
    End Sub

    <Fact>
    Public Sub ADuplicateTagStopsReadingButKeepsTheEntriesBefore()
        Dim lEntries = {New WADHTMLInsertionTexts.HTMLInsertion("p", "<p>x</p>", 3), New WADHTMLInsertionTexts.HTMLInsertion("p", "<p>y</p>", 3), New WADHTMLInsertionTexts.HTMLInsertion("hr", "<hr>", 4)}
        ' The second "p" ends reading: the first p is kept, and hr, written after the duplicate,
        ' falls back to its empty pair.
        Assert.Equal("<p>x</p>@3,<hr></hr>@0", LookupInFolderWith(lEntries, "p", "hr"))
    End Sub

End Class
