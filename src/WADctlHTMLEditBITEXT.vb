Imports dramevel.bi.et.common.BExXMLServices
Imports dramevel.bi.et.common.appl
Imports dramevel.bi.et.wad.wadconst.WADR3Text
Imports System.Xml.XPath
Imports mshtml


Public Class WADctlHTMLEditBITEXT
    Implements IWADHTMLElementManipulator

#Region " Commit TagChanges "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' commits the changes to the tag.
    ''' </summary>
    ''' <param name="iShowWarnings">parameter to display warnings if the tag is not properly set</param>
    ''' <returns>true if the operation succeeded, otherwise false</returns>
    ''' -----------------------------------------------------------------------------
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Dim innerXMLdoc As System.Xml.XmlDocument
        ' Only a packed title is parsed, so any other key leaves innerXMLdoc at Nothing and the
        ' preview falls back to the shown key text.
        If BExXMLDoc.isPackedAttribute(txtKeyText.txtURL.ActualText) Then
            Dim helptext As String = BExXMLDoc.unpackAttribute(txtKeyText.txtURL.ActualText)
            Try
                ' Text that does not parse as XML is logged and dropped rather than thrown, so the
                ' commit still succeeds.
                innerXMLdoc = New BExXMLDoc : innerXMLdoc.LoadXml(helptext)
            Catch ex As Exception
                Log.Debug.Fail("Non XML in BI-Attribute " & helptext, "")
                innerXMLdoc = Nothing
            End Try
        End If

        ' Update InnerText fields if required
        If Not innerXMLdoc Is Nothing AndAlso innerXMLdoc.InnerText <> "" Then
            txtInnerText.Text = innerXMLdoc.InnerText
        Else
            ' Reached when there is no parsed XML or its inner text is empty.
            txtInnerText.Text = txtKeyText.txtURL.Text
        End If
        Return True
    End Function
#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Function to prepare the Dihidrator in the case when it is reset after an insert or
    ''' an empty element selected for an edit
    ''' Initializes the object
    ''' </summary>
    ''' <param name="iBuffer">the first buffer - content element buffer</param>
    ''' <remarks>
    ''' Calls DTS binding functions for elements.
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        'Initialization of the text picker
        txtKeyText.FieldType = WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.TEXT
        ' The key is stored in the element's title attribute, the same attribute MakeBITextNode
        ' fills with packed XML.
        txtKeyText.BindProperty("title", EnumWADDTSTableType.Elements, iBuffer)
        txtKeyText.TextBoxEnabled = False
        txtKeyText.AccessibleNames(WADText("973", "Text Source"), WADText("A06", "Select Text"))

        'Initialization of the translation area
        txtInnerText.BindProperty("innerText", EnumWADDTSTableType.Elements, iBuffer)
    End Sub

    Public Shared Sub MakeBITextNode(ByVal iObj As IHTMLElement)
        ' Callers must pass an element; the calls below use it directly.
        Log.Debug.Assert(Not iObj Is Nothing, "No information provided", "")

        ' The packed bi:text node starts with an empty value, so its inner text is empty until a
        ' key is picked.
        iObj.setAttribute("title", BExXMLDoc.packAttribute("<bi:text xmlns:bi=""http://xml.sap.com/2005/01/bi/wad/bisp"" value="""" ></bi:text>"), 1)
        iObj.setAttribute("SAPBWTEMP", "REPL", 1)
        iObj.setAttribute("sapbwhasattr", "true", 1)
    End Sub

    Private Sub WADctlHTMLEditBITEXT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grpTextPreview.Text = WADText("930", "Text Preview")
        grpTextProperties.Text = WADText("973", "Text Source")
        lblTextKey.Text = WADText("932", "Text Key")
    End Sub
End Class
