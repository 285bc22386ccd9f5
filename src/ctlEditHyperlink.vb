' Edits a hyperlink element's href through a link-URL picker: ResetTag binds the picker to the
' supplied element buffer, and the Load handler fills captions from localized text.
Imports dramevel.bi.et.wad.ui.Forms
Imports dramevel.bi.et.wad.wadconst
Public Class ctlEditHyperlink
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator

    ''' <summary>
    ''' Returns True whatever iShowWarnings is.
    ''' </summary>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Return True

    End Function

    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag

        txtURL.FieldType = WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.LINK
        ' isInsertion is not consulted, so new and existing tags get the same href binding.
        txtURL.BindProperty("href", EnumWADDTSTableType.Elements, iBuffer)

        txtURL.AccessibleNames(WADR3Text.WADText("974", "Hyperlink Source"), WADR3Text.WADText("A04", "Select Command"))
    End Sub

  
    Private Sub ctlEditHyperlink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set some texts from the I18N

        lblURL.Text = WADR3Text.WADText("H27", "href")
        ' Shares text key "974" with the picker's accessible name set in ResetTag.
        grpHyperlink.Text = WADR3Text.WADText("974", "Hyperlink Source")


    End Sub

End Class
