' A user control edits the layout of an HTML body element: its size, border, alignment, colors and
' CSS class. ResetTag binds each input control to a named property in the element buffer it is
' given, so the controls show and edit that buffer's values. Changing the border width also fills
' in the border style text. The Load handler sets the captions through WADR3Text.WADText.
Imports dramevel.bi.et.wad.wadhtmledithost
Imports dramevel.bi.et.wad.wadhtmlsnippets
Imports dramevel.bi.et.wad.wadconst

Public Class WADctlHTMLEditBody
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Implementation of Interfaces"
    '********************************************************************
    ' START IWADHTMLElementManipulator implementation
    '********************************************************************
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges

        ' Reports success without any check and writes nothing back, so iShowWarnings has no
        ' effect here.
        Return True

    End Function

    ''' <summary>
    ''' Call this before the user edits anything, because it points every control at iBuffer.
    ''' isInsertion is not used in this method. The class-name binding reads
    ''' iBuffer.HTMLElement.tagName, so the buffer must already hold an element.
    ''' </summary>
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag

        '*********************
        '
        '    STYLE
        '
        '*********************
        Me.nudBorder.BindProperty("borderwidth", _
                                    EnumWADDTSTableType.Styles, iBuffer)
        ' Border width and border style are bound to the Styles table.
        Me.txtBorderStyle.BindProperty("borderstyle", _
                            EnumWADDTSTableType.Styles, iBuffer)
        ' Alignment is bound to the Elements table rather than Styles.
        Me.cmbAlignment.BindProperty("align", _
                                            EnumWADDTSTableType.Elements, iBuffer)
        ' size
        '***************************************************************************
        Me.txtWidth.BindProperty("width", _
                                    EnumWADDTSTableType.Styles, iBuffer)
        ' Width and height, like the color fields below, are bound to the Styles table.
        Me.txtHeight.BindProperty("height", _
                                    EnumWADDTSTableType.Styles, iBuffer)

        '*********************
        '
        '    COLOR
        '
        '*********************

        Me.txtBGColor.BindProperty("backgroundcolor", _
                            EnumWADDTSTableType.Styles, iBuffer)
        ' "color" is the text (foreground) color, and "backgroundcolor" above is the fill.
        Me.txtfgColor.BindProperty("color", _
                            EnumWADDTSTableType.Styles, iBuffer)
        Me.txtBorderColor.BindProperty("bordercolor", _
                            EnumWADDTSTableType.Styles, iBuffer)


        '*********************
        '
        '    HTML
        '
        '*********************

        ' get the class name list form the DTS
        ' and append it to the combobox
        ' bind property
        Me.cmbClassName.BindProperty("className", EnumWADDTSTableType.Elements, iBuffer, iBuffer.HTMLElement.tagName)

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub nudBorder_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBorder.ValueChanged
        ' Keeps the style consistent with the width. A width of 2 gives "solid", and a width of 0
        ' gives "none".
        If nudBorder.Value > 0 Then
            Me.txtBorderStyle.Text = "solid"
        Else
            Me.txtBorderStyle.Text = "none"
        End If
    End Sub

#End Region

  
    Private Sub WADctlHTMLEditBody_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each caption is looked up with a code, with the matching English text passed as the
        ' second argument.
        cmbStyle.Text = wadconst.WADR3Text.WADText("H15", "CSS-classname")        'CSS-Classname
        '-----------------------------------------------------------------------------
        GroupBox1.Text = wadconst.WADR3Text.WADText("715", "Size")       'Size
        '-----------------------------------------------------------------------------
        GroupBox2.Text = wadconst.WADR3Text.WADText("H22", "Border")       'Border
        '-----------------------------------------------------------------------------
        grpLayout.Text = wadconst.WADR3Text.WADText("H20", "Color")       'Color
        ' The group box and this label share code "H20", so they always show the same word.
        lblColor.Text = wadconst.WADR3Text.WADText("H20", "Color")
        '-----------------------------------------------------------------------------
        Label5.Text = wadconst.WADR3Text.WADText("707", "horizontal")          'horizontal
        ' Label5 and Label4 are the horizontal and vertical captions in the Size group.
        Label4.Text = wadconst.WADR3Text.WADText("708", "vertical")          'vertical
        '-----------------------------------------------------------------------------
        Me.lblAlignment.Text = WADR3Text.WADText("702", "Alignment")          'Alignment
        '-----------------------------------------------------------------------------
        Me.lblBorderThickness.Text = wadconst.WADR3Text.WADText("H21", "Thickness") 'Thickness
        ' The color labels use their own codes, H24 and H23.
        lblBgColor.Text = wadconst.WADR3Text.WADText("H24", "Background")        'Background 
        lblTextColor.Text = wadconst.WADR3Text.WADText("H23", "Text")    'Text
    End Sub
End Class
