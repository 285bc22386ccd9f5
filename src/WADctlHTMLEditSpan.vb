''' <summary>
''' Binds an element's id and className properties to the ID text box and class-name combo, and sets
''' the localized group and label captions on load; CommitTagChanges always reports success.
''' </summary>
Public Class WADctlHTMLEditSpan
	Inherits WAD.UI.Forms.UserControl
	Implements IWADHTMLElementManipulator

	Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
		Return True
	End Function

	Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        txtID.BindProperty("id", EnumWADDTSTableType.Elements, iBuffer)
        ' The class-name combo also receives the element's tagName.
        cmbClassName.BindProperty("className", EnumWADDTSTableType.Elements, iBuffer, iBuffer.HTMLElement.tagName)
	End Sub


    Private Sub WADctlHTMLEditBody_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grpStyle.Text = wadconst.WADR3Text.WADText("H15", "CSS-classname")
        lblID.Text = wadconst.WADR3Text.WADText("H32", "ID")
    End Sub
End Class
