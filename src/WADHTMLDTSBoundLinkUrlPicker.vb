' A user control that pairs a bound text box with a pick button and edits a property value stored
' as a packed XML attribute. A click unpacks the box's ActualText and parses it. It then picks a
' value-help dialog by the first child element (command, text or other), or by FieldType when
' there is nothing usable to parse, and runs it through doDLGEdit. On OK the edited document is
' packed back into ActualText, and a readable summary from MakeVisibleTextString is shown.
' BindProperty must run before a click, because the stored property name seeds a fresh document
' when the current value is not packed XML.
#Region " Imports "

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Xml

Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.common.BExControls
Imports dramevel.bi.et.wad.wadconst.Resources

#End Region

Partial Friend Class WADHTMLDTSBoundLinkUrlPicker

    ''' <summary>
    ''' Left unassigned this holds 0, which is LINK, so a control whose FieldType is never set opens
    ''' the command editor and shows the command icon.
    ''' </summary>
    Private mFieldType As EnumFieldType

    ''' <summary>
    ''' Set by BindProperty and passed to getInitialPackedAttributeDoc when the current value gives
    ''' no usable document.
    ''' </summary>
    Private mPropertyName As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend Enum EnumFieldType
        TEXT = 1
        [LINK] = 0
        XML = 2
    End Enum

    Friend Property FieldType() As EnumFieldType
        Get
            Return mFieldType
        End Get
        Set(ByVal Value As EnumFieldType)
            mFieldType = Value
            ' Forwarded so the text box shows the matching placeholder for packed values.
            txtURL.FieldType = Value
            SetIcon()
        End Set
    End Property

    Public Sub AccessibleNames(ByVal iTextField As String, ByVal iButton As String)
        txtURL.AccessibleName = iTextField
        btnPickURL.AccessibleName = iButton
    End Sub

    Private Sub btnPickAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickURL.Click
        Dim dlgResult As DialogResult
        ' Stays Nothing when ActualText is not packed, which sends the click to the fresh-document
        ' path below.
        Dim xmlAttributeText As XmlDocument

        If common.BExXMLServices.BExXMLDoc.isPackedAttribute(txtURL.ActualText) Then
            Dim lXmlString As String = common.BExXMLServices.BExXMLDoc.unpackAttribute(txtURL.ActualText)

            Try
                xmlAttributeText = New common.BExXMLServices.BExXMLDoc
                xmlAttributeText.XmlResolver = Nothing
                xmlAttributeText.LoadXml(lXmlString)
            Catch ex As Exception
                common.appl.Log.Debug.Exception("Non-XML in BI-Attribute" + lXmlString, ex)
                common.appl.Log.Debug.Fail("Non XML in BI-Attribute " + lXmlString, "")
                ' Clearing the document makes a malformed packed value fall back to a fresh
                ' document instead of ending the click.
                xmlAttributeText = Nothing
            End Try
        End If
        If xmlAttributeText Is Nothing Then
            ' With no usable document the editor is chosen by FieldType; XML and any other type
            ' only log and leave dlgResult at its default of None, so nothing is written back.
            xmlAttributeText = GlobalConst.getInitialPackedAttributeDoc(mPropertyName)
            Select Case mFieldType
                Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.LINK
                    dlgResult = doCommandEdit(xmlAttributeText)
                Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.TEXT
                    dlgResult = doTextEdit(xmlAttributeText)
                Case Else
                    common.appl.Log.Debug.Fail("NIY", "")
            End Select
            GoTo resultCheck
        End If

        Const lAttributeElementName As String = "attribute"

        ' Read if attribute is of type element.
        Dim lChildElement As XmlElement
        Dim xmlAttributeElement As XmlElement = xmlAttributeText.DocumentElement

        If Not xmlAttributeElement Is Nothing Then
            lChildElement = Nothing
            ' Only a root named "attribute" is searched for a first element child; any other root
            ' leaves lChildElement Nothing and is handled by FieldType, like an empty attribute.
            If xmlAttributeElement.LocalName = lAttributeElementName Then

                lChildElement = common.BExXMLServices.BExXMLShared.getFirstElementChildNode(xmlAttributeElement)
            End If

            If lChildElement Is Nothing Then
                Select Case mFieldType
                    Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.LINK
                        dlgResult = doCommandEdit(xmlAttributeText)
                    Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.TEXT
                        dlgResult = doTextEdit(xmlAttributeText)
                    Case Else
                        common.appl.Log.Debug.Fail("NIY", "")
                End Select
                GoTo resultCheck
            End If

            ' Example: <attribute><text localkey="K"/></attribute> reaches the "text" case, while
            ' a child such as <image/> falls through to the XML editor.
            Select Case lChildElement.LocalName

                Case "command"
                    dlgResult = doCommandEdit(xmlAttributeText)

                    ' now we found a tag that not our basic tags of the editor we will at moment call the XML Editor
                Case "text"
                    dlgResult = doTextEdit(xmlAttributeText)

                Case Else
                    common.appl.Log.Debug.Fail("NIY, call XML Editor", "")
                    dlgResult = doXMLEdit(xmlAttributeText)
            End Select

        Else
            ' A document without a root element goes straight to the XML editor.
            common.appl.Log.Debug.Fail("NIY, call XML Editor", "")
            dlgResult = doXMLEdit(xmlAttributeText)
        End If
resultCheck:
        ' Only OK writes back; Cancel and None leave the box unchanged, just as Abort does.
        If dlgResult = DialogResult.OK Then
            ' ActualText is assigned first, so the packed value is stored (and for LINK and TEXT
            ' shown as a placeholder) before SetTextForced puts the readable summary in its place.
            txtURL.ActualText = common.BExXMLServices.BExXMLDoc.packAttribute(xmlAttributeText.OuterXml())
            ' The document's FirstChild is passed, so a document that begins with the <attribute>
            ' element is summarised from that element.
            txtURL.SetTextForced(MakeVisibleTextString(xmlAttributeText.FirstChild), False)

        ElseIf dlgResult = DialogResult.Abort Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Placeholders shown when a packed value is a command or cannot be summarised; the text box
    ''' uses the same strings.
    ''' </summary>
    Private Shared mConstants() As String = {"[command]", "[text]"}

    ' calculates string to display tag CommandAttribute to the user
    Private Shared Function MakeVisibleTextString(ByVal iNode As XmlElement) As String
        ' Example: <attribute><text program="P" key="7"/></attribute> gives the WADText label
        ' followed by ": (P-7)", and value="Hi" gives "Hi" alone; braces mark a localkey and
        ' square brackets a bextextkey.
        If Not iNode Is Nothing _
            AndAlso Not iNode.FirstChild Is Nothing _
            AndAlso iNode.FirstChild.LocalName = "text" Then

            If CType(iNode.FirstChild, XmlElement).HasAttribute("value") Then
                Return CType(iNode.FirstChild, XmlElement).GetAttribute("value")
            ElseIf CType(iNode.FirstChild, XmlElement).HasAttribute("localkey") Then
                Return WADR3Text.WADText("736", "Text") & ": {" & CType(iNode.FirstChild, XmlElement).GetAttribute("localkey") & "}"
            ElseIf CType(iNode.FirstChild, XmlElement).HasAttribute("bextextkey") Then
                Return WADR3Text.WADText("736", "Text") & ": [" & CType(iNode.FirstChild, XmlElement).GetAttribute("bextextkey") & "]"
            ElseIf CType(iNode.FirstChild, XmlElement).HasAttribute("program") _
                AndAlso CType(iNode.FirstChild, XmlElement).HasAttribute("key") Then
                Return WADR3Text.WADText("736", "Text") & ": (" & CType(iNode.FirstChild, XmlElement).GetAttribute("program") & "-" & CType(iNode.FirstChild, XmlElement).GetAttribute("key") & ")"
            Else
                ' An unrecognised text child falls back to the value attribute of iNode rather
                ' than of the child, and GetAttribute gives an empty string when that attribute is
                ' missing.
                common.appl.Log.Trace.Fail("Unknown BI-text tag. Visualized value will eb set to default", "")
                Return WADR3Text.WADText("736", "Text") & ": " & iNode.GetAttribute("value")
            End If
        ElseIf Not iNode Is Nothing _
          AndAlso iNode.LocalName = "text" Then

            ' Same rules as above, applied when iNode is itself the text element.
            If iNode.HasAttribute("value") Then
                Return iNode.GetAttribute("value")
            ElseIf iNode.HasAttribute("localkey") Then
                Return WADR3Text.WADText("736", "Text") & ": {" & iNode.GetAttribute("localkey") & "}"
            ElseIf iNode.HasAttribute("bextextkey") Then
                Return WADR3Text.WADText("736", "Text") & ": [" & iNode.GetAttribute("bextextkey") & "]"
            ElseIf iNode.HasAttribute("program") _
                AndAlso iNode.HasAttribute("key") Then
                Return WADR3Text.WADText("736", "Text") & ": (" & iNode.GetAttribute("program") & "-" & iNode.GetAttribute("key") & ")"
            Else
                common.appl.Log.Trace.Fail("Unknown BI-text tag. Visualized value will eb set to default", "")
                Return WADR3Text.WADText("736", "Text") & ": " & iNode.GetAttribute("value")
            End If

        ElseIf Not iNode Is Nothing _
            AndAlso Not iNode.FirstChild Is Nothing _
            AndAlso iNode.FirstChild.LocalName = "command" Then

            ' A command is not summarised; only its placeholder is shown.
            Return mConstants(0)

        ElseIf iNode.LocalName = "text" Then

            Return mConstants(1)

        Else
            ' Any other node shows its own value attribute, or an empty string if it has none.
            Return iNode.GetAttribute("value")

        End If

    End Function

    Friend Sub BindProperty(ByVal iPropertyname As String, _
                            ByVal iTableType As EnumWADDTSTableType, _
                            ByVal iBuffer As WADHTMLElementBuffer)
        ' Kept for the click handler, which needs the name to build an initial document.
        mPropertyName = iPropertyname
        txtURL.BindProperty(iPropertyname, iTableType, iBuffer)
    End Sub


    Public Property TextBoxEnabled() As Boolean
        Get
            Return txtURL.Enabled
        End Get
        Set(ByVal Value As Boolean)
            txtURL.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The three wrappers differ only in the value-help service name passed to doDLGEdit, which
    ''' edits the given document in place.
    ''' </summary>
    Public Function doCommandEdit(ByRef iXMLDoc As XmlDocument) As DialogResult
        Return doDLGEdit(iXMLDoc, "F4COMMANDATTRIBUTE")
    End Function

    Public Function doTextEdit(ByRef iXMLDoc As XmlDocument) As DialogResult
        Return doDLGEdit(iXMLDoc, "F4TEXTATTRIBUTE")
    End Function

    Public Function doXMLEdit(ByRef iXMLDoc As XmlDocument) As DialogResult
        Return doDLGEdit(iXMLDoc, "F4XMLEDITATTRIBUTE")
    End Function

    ''' <summary>
    ''' Looks the service up by name and runs its dialog with the document's XML and the parent
    ''' form. A non-empty result replaces the document's content and gives OK, while an empty result
    ''' or one that is not XML gives Cancel. A missing service is only logged and returns None,
    ''' which the caller treats like Cancel.
    ''' </summary>
    Public Function doDLGEdit(ByRef iXMLDoc As XmlDocument, ByVal iService As String) As DialogResult
        Dim dlgResult As DialogResult
        Dim f4xmlservice As common.F4Service.IF_F4StandardInterfaces.F4DialogReturnValueService = CType(common.F4Service.F4DefaultServiceProvider.DefInstance. _
            ObtainF4Service(iService, Nothing), common.F4Service.IF_F4StandardInterfaces.F4DialogReturnValueService)


        If f4xmlservice Is Nothing Then
            common.appl.Log.Push("Value Help 'PARAM' not found !")
        Else
            Dim resultstring As String = f4xmlservice.Invoke(iXMLDoc.OuterXml, Me.ParentForm)
            If resultstring <> String.Empty Then
                Try
                    ' Loading into the same instance means the caller's document already holds the
                    ' edited content when OK comes back.
                    iXMLDoc.XmlResolver = Nothing
                    iXMLDoc.LoadXml(resultstring)
                    dlgResult = DialogResult.OK
                Catch ex As System.Exception
                    common.appl.Log.Debug.Fail("NIY", "")
                    Return DialogResult.Cancel
                End Try
                Return dlgResult
            End If
            Return DialogResult.Cancel
        End If
        Return dlgResult
    End Function

    Private Sub WADHTMLDTSBoundLinkUrlPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Also run on load, so the button gets an icon even if FieldType is never assigned.
        SetIcon()
    End Sub

    Private Sub SetIcon()
        btnPickURL.ImageList = common.BExSharedImageList.SmallImageList
        Select Case mFieldType
            Case EnumFieldType.LINK
                btnPickURL.ImageIndex = WADImages.IconIndex_bicommand
            Case EnumFieldType.TEXT
                btnPickURL.ImageIndex = WADImages.IconIndex_bitext
            Case Else
                ' Types other than LINK and TEXT get a fixed index in the shared small image list.
                btnPickURL.ImageIndex = 460
        End Select
    End Sub

End Class
