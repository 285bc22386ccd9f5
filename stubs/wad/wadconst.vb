' Stand-in for the maker's constants and settings library (dramevel.bi.et.wad.wadconst): UI
' texts, fonts, image indexes, logical file names, application settings and the dialog starter.
Imports System.Xml

Namespace dramevel.bi.et.wad.wadconst

    ''' <summary>UI texts: the default text of each key, with &amp;1, &amp;2 … replaced by the arguments.</summary>
    Public Class WADR3Text
        Public Shared Function WADText(ByVal textKey As String, ByVal defaultText As String, ByVal ParamArray args() As String) As String
            Dim lText As String = defaultText
            If args IsNot Nothing Then
                For i As Integer = args.Length - 1 To 0 Step -1
                    lText = lText.Replace("&" & (i + 1).ToString, args(i))
                Next
            End If
            Return lText
        End Function

        Public Shared ReadOnly Property cOK As String = "OK"
        Public Shared ReadOnly Property cCANCEL As String = "Cancel"
        Public Shared ReadOnly Property cAPPLY As String = "Apply"
        Public Shared ReadOnly Property cAPPLYTooltip As String = "Apply the changes without closing the dialog"
        Public Shared ReadOnly Property cHELP As String = "Help"
    End Class

    Public Class GlobalConst
        ''' <summary>An empty packed attribute for an element property: the root "attribute" without a child.</summary>
        Public Shared Function getInitialPackedAttributeDoc(ByVal propertyName As String) As XmlDocument
            Dim lDoc As New XmlDocument
            Dim lRoot As XmlElement = lDoc.CreateElement("attribute")
            lRoot.SetAttribute("name", propertyName)
            lDoc.AppendChild(lRoot)
            Return lDoc
        End Function

        Public Class Fonts
            Public Shared ReadOnly Property EnhancedFontFamily As String = "Tahoma"
            Public Shared ReadOnly Property StandardFontFamily As String = "Microsoft Sans Serif"
            Public Shared ReadOnly Property StandardStrongFontFamily As String = "Arial"
        End Class
    End Class

    ''' <summary>Indexes into BExSharedImageList.SmallImageList.</summary>
    Public Class WADImages
        Public Const IconIndex_bicommand As Integer = 540
        Public Const IconIndex_bitext As Integer = 541
    End Class

    ''' <summary>Logical names of the data files, resolved by BExFileServices.ResolveFilename.</summary>
    Public Class Resources
        Public Shared ReadOnly Property DTSTableStylesUSER As String = "DTSTableStylesUSER.xml"
        Public Shared ReadOnly Property HTMLInsertions As String = "HTMLInsertions.xml"
    End Class

    Public Class PubSettings
        Public Class AppSettingsClass
            Public Property DebugMode As Boolean
            Public Property ExpertMode As Boolean
            ''' <summary>Address of the documentation of a topic, &amp;1 standing for the topic.</summary>
            Public Property HTMLHelpPattern As String = ""
        End Class

        Public Shared ReadOnly Property AppSettings As New AppSettingsClass
    End Class

    Public Class WADDialogStarter
        ''' <summary>Shows the form modally and returns its result.</summary>
        Public Shared Function ShowDialog(ByVal dialog As System.Windows.Forms.Form, ByVal owner As Object, ByVal arg3 As Object, ByVal arg4 As Object) As DialogResult
            Return dialog.ShowDialog(TryCast(owner, IWin32Window))
        End Function
    End Class

End Namespace
