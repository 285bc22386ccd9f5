' A user control for editing a div element through the element manipulator interface. ResetTag
' links each input control to a named entry of the given buffer, either a style or an element
' attribute, so it must run before edits can reach that buffer. CommitTagChanges adds nothing
' further. The Load handler sets localized captions.
Imports dramevel.bi.et.wad.wadconst

Public Class WADctlHTMLEditDiv
    Implements IWADHTMLElementManipulator

#Region "Inhaltselemente"

    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        'All bound properties are commited automatically
        Return True
    End Function

    ''' <summary>
    ''' Binds properties to a dts in the collection
    ''' </summary>
    ''' <param name="iBuffer"></param>
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag

        ' Border width, border style, size and colors go to the Styles table; alignment and class
        ' name go to the Elements table.
        nudBorder.BindProperty("borderwidth", EnumWADDTSTableType.Styles, iBuffer)
        txtBorderStyle.BindProperty("borderstyle", EnumWADDTSTableType.Styles, iBuffer)
        cmbAlignment.BindProperty("align", EnumWADDTSTableType.Elements, iBuffer)
        txtWidth.BindProperty("width", EnumWADDTSTableType.Styles, iBuffer)
        txtHeight.BindProperty("height", EnumWADDTSTableType.Styles, iBuffer)
        txtBGColor.BindProperty("backgroundcolor", EnumWADDTSTableType.Styles, iBuffer)
        txtfgColor.BindProperty("color", EnumWADDTSTableType.Styles, iBuffer)
        txtBorderColor.BindProperty("bordercolor", EnumWADDTSTableType.Styles, iBuffer)
        ' Unlike the other bindings, the class name binding is also given the element's tag name.
        cmbClassName.BindProperty("className", EnumWADDTSTableType.Elements, iBuffer, iBuffer.HTMLElement.tagName)

    End Sub


#End Region

    ''' <summary>
    ''' This keeps the border style text consistent with the width. For example, a width of 2 gives
    ''' "solid", and a width of 0 gives "none".
    ''' </summary>
    Private Sub nudBorder_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBorder.ValueChanged
        'message changed by a user so update dts
        If nudBorder.Value > 0 Then
            txtBorderStyle.Text = "solid"
        Else
            txtBorderStyle.Text = "none"
        End If
    End Sub

    Private Sub ctlEditDiv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each caption is fetched with a text key plus its English wording.
        cmbStyle.Text = WADR3Text.WADText("H15", "CSS-classname")
        GroupBox1.Text = WADR3Text.WADText("715", "Size")
        GroupBox2.Text = WADR3Text.WADText("H22", "Border")
        grpLayout.Text = WADR3Text.WADText("H20", "Color")

        ' The color label reuses key H20, the same key as the color group box.
        lblColor.Text = WADR3Text.WADText("H20", "Color")
        Label5.Text = WADR3Text.WADText("707", "horizontal")
        Label4.Text = WADR3Text.WADText("708", "vertical")
        lblAlignment.Text = WADR3Text.WADText("702", "Alignment")
        lblBorderThickness.Text = WADR3Text.WADText("H21", "Thickness")
        lblBgColor.Text = WADR3Text.WADText("H24", "Background")
        lblTextColor.Text = WADR3Text.WADText("H23", "Text")
    End Sub

    Private Sub ctlEditDiv_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub
End Class
