' Maps HTML tag names to text insertions, each a snippet plus a cursor offset. The map is loaded
' once, by the shared constructor, from an XML resource file. Lookups go by tag enum or by tag
' string, and unknown tags get a default empty element pair with the cursor at 0. Serialize writes
' a list in the same compact XML layout, so a file it produces can be read back.
Imports dramevel.bi.et.common
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports dramevel.bi.et.wad.wadconst
Imports System.Text

Public Class WADHTMLInsertionTexts

    <System.Serializable()> Public Class HTMLInsertion
        <XmlElement(ElementName:="T")> Public TagName As String
        <XmlElement(ElementName:="I")> Public Insertion As String
        <XmlElement(ElementName:="O")> Public Cursor As Integer
        Public Sub New()

        End Sub
        Public Sub New(ByVal iTagName As String, ByVal iInsertion As String, ByVal iCursor As Integer)
            TagName = iTagName
            Insertion = iInsertion
            Cursor = iCursor
        End Sub

    End Class

    Public Structure HTMLInsertionList
        <XmlArray(ElementName:="A"), XmlArrayItem(ElementName:="E")> Public HTMLInsertions As HTMLInsertion()
    End Structure

    ''' <summary>
    ''' Shared by ReadInsertions and Serialize, so both use the same XML layout.
    ''' </summary>
    Private Shared smXML As XmlSerializer = New XmlSerializer(GetType(HTMLInsertionList))

    ''' <summary>
    ''' Keyed by TagName exactly as stored in the file. String keys compare case-sensitively, while
    ''' the enum overload always looks up lower case.
    ''' </summary>
    Private Shared mInsertions As Hashtable = New Hashtable

    Shared Sub New()
        ReadInsertions()
    End Sub

    ''' <summary>
    ''' returns the text insertion for a tag (eg. td)
    ''' </summary>
    Public Shared Function GetInsertion(ByVal iID As WADHTMLConst.ELEMENT_TAG_ID) As WADTextInsertion
        ' Example: a member named TAGID_TD becomes td.
        Dim lTag As String = System.Enum.GetName(GetType(WADHTMLConst.ELEMENT_TAG_ID), iID).ToLower
        If lTag.StartsWith("tagid_") Then lTag = lTag.Substring("tagid_".Length)
        Return GetInsertion(lTag.ToLower)
    End Function

    Public Shared Function GetInsertion(ByVal iTag As String) As WADTextInsertion
        If mInsertions.ContainsKey(iTag) Then
            Return CType(mInsertions(iTag), WADTextInsertion)
        Else
            ' something like '<tag></tag>' and the cursor at position 0
            Dim lWI As New WADTextInsertion("<" & iTag & "></" & iTag & ">", 0)
            Return lWI
        End If
    End Function

    Private Shared Sub ReadInsertions()
        Dim reader As XmlTextReader
        Try
            reader = New XmlTextReader(BExFileServices.ResolveFilename(Resources.HTMLInsertions))
            ' With no resolver, DTDs or external entities referenced by the file are not fetched.
            reader.XmlResolver = Nothing

            If Not reader Is Nothing Then
                Dim lIL As HTMLInsertionList = CType(smXML.Deserialize(reader), HTMLInsertionList)
                mInsertions.Clear()
                Dim lHTMLInsertions As HTMLInsertion
                For Each lHTMLInsertions In lIL.HTMLInsertions
                    ' A duplicate TagName makes Add throw; the catch then keeps the entries added
                    ' before it.
                    mInsertions.Add(lHTMLInsertions.TagName, New WADTextInsertion(lHTMLInsertions.Insertion, lHTMLInsertions.Cursor))
                Next
                reader.Close()
            End If
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            ' ignore exception, return default values

        End Try
    End Sub

    ''' <summary>
    ''' Overwrites iFn with the list in the format ReadInsertions expects; errors propagate, and the
    ''' writer is closed either way.
    ''' </summary>
    Public Shared Sub Serialize(ByVal iFn As String, ByVal iData As HTMLInsertionList)
        ' delete the file if it exists
        If File.Exists(iFn) Then File.Delete(iFn)

        Dim writer As XmlTextWriter
        Try
            writer = New XmlTextWriter(iFn, Encoding.UTF8)
            smXML.Serialize(writer, iData)

        Catch ex As Exception
            Throw ex
        Finally
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Sub

End Class
