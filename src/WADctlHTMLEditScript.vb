' Binds a script element's text and language properties to the editor's text box and language
' combo, and sets the two buttons' icons from the shared small image list on load. ResetTag must
' run before the controls show any element, because it is the only place the bindings to the
' buffer are set.
Imports dramevel.bi.et.common
Public Class WADctlHTMLEditScript
    Inherits WAD.UI.Forms.UserControl
    Implements IWADHTMLElementManipulator

    ''' <summary>
    ''' Ignores iShowWarnings and always returns True, so callers never see a failed commit from
    ''' this control.
    ''' </summary>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Return True
    End Function

    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        txtScriptText.BindProperty("text", EnumWADDTSTableType.Elements, iBuffer)
        cmbLanguage.BindProperty("language", EnumWADDTSTableType.Elements, iBuffer)
    End Sub

    Private Sub ctlEditScript_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnBWURL.ImageList = BExSharedImageList.SmallImageList
        btnBWURL.ImageIndex = 119
        btnCMDURL.ImageList = BExSharedImageList.SmallImageList
        btnCMDURL.ImageIndex = 535
    End Sub

    Private Sub btnCMDURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCMDURL.Click
        Message.MsgBox("NIY", MsgBoxStyle.OkOnly, Nothing)
    End Sub

    Private Sub btnBWURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBWURL.Click
        Message.MsgBox("NIY", MsgBoxStyle.OkOnly, Nothing)
    End Sub
End Class
