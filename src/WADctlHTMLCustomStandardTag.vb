' Serves as the fallback editor for tags without a dedicated one. Resetting it binds the
' class-name combo box to the element's className, and committing it always succeeds.
Imports System.Windows.Forms
Imports Microsoft.mshtml
Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.common.HTMLDOMServices
Imports dramevel.bi.et.common
Imports dramevel.bi.et.wad.wadhtmleditingDlls

Partial Friend Class WADctlHTMLCustomStandardTag
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator

    Public TheObject As Object

    Private OrgTextPacked As String
    Private OrgTextUnpacked As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Implementation of IWADHTMLElementManipulator"


    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges

        ' Returns True unconditionally, so this editor never blocks WADctlAlterTagGeneric's
        ' overall commit.
        Return True

    End Function

    Public Sub ResetTag(ByRef iBuffer As wadhtmlediting.WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        ' The combo is bound to the buffer itself rather than to a copy. It is rebound on every
        ' reset, passing the element's tag name with the Elements table type.
        Me.cmbClassName.BindProperty("className", EnumWADDTSTableType.Elements, iBuffer, iBuffer.HTMLElement.tagName)

    End Sub


#End Region

    Private Sub WADctlHTMLCustomStandardTag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.cmbStyle.Text = WADR3Text.WADText("H15", "CSS-classname")

    End Sub


End Class
