''' <summary>
''' Holds an editor for an HTML element's width, height, vertical and horizontal alignment and CSS
''' class name. ResetTag must run before editing: it binds each input to the element buffer it
''' receives, then trims both alignment lists to the values the shown code keeps. Load fills the
''' label and group captions from text keys. CommitTagChanges writes nothing itself and reports
''' success.
''' </summary>
Public Class WADctlHTMLEditTD
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl       '26.08.2013
    Implements IWADHTMLElementManipulator       '22.01.2010

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns True whatever iShowWarnings is, so a commit through this control never fails.
    ''' </summary>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Return True
    End Function

    Public Sub ResetTag(ByRef iBuffer As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        'ALTER 25.2.2010
        Me.txtWidth.BindProperty("width", EnumWADDTSTableType.Styles, iBuffer)
        ' Width and height bind to the Styles table, while the alignment and class bindings below
        ' bind to the Elements table.
        Me.txtHeight.BindProperty("height", EnumWADDTSTableType.Styles, iBuffer)
        Me.cmbValign.BindProperty("valign", EnumWADDTSTableType.Elements, iBuffer)
        Me.cmbAlignment.BindProperty("align", EnumWADDTSTableType.Elements, iBuffer)
        ' Only the class name binding also gets the element's tag name.
        Me.cmbClassName.BindProperty("className", EnumWADDTSTableType.Elements, iBuffer, iBuffer.HTMLElement.tagName)

        'For BEX 7.10 new style
        Try
            'valigns
            Me.cmbValign.Items.Remove("left")
            ' Each list is trimmed in its own Try block. An exception here is logged and skips the
            ' rest of the vertical removals, but the horizontal list is still trimmed below.
            Me.cmbValign.Items.Remove("right")
            Me.cmbValign.Items.Remove("center")
            Me.cmbValign.Items.Remove("abstop")
            Me.cmbValign.Items.Remove("absmiddle")
            Me.cmbValign.Items.Remove("absbottom")
            Me.cmbValign.Items.Remove("texttop")

        Catch ex As Exception
            dramevel.bi.et.common.appl.Log.Debug.Exception(ex, Nothing)
        End Try

        Try
            'alignments
            Me.cmbAlignment.Items.Remove("middle")
            ' Takes the vertical and image-style keywords out of the horizontal list.
            Me.cmbAlignment.Items.Remove("bottom")
            Me.cmbAlignment.Items.Remove("top")
            Me.cmbAlignment.Items.Remove("texttop")
            Me.cmbAlignment.Items.Remove("abstop")
            Me.cmbAlignment.Items.Remove("absmiddle")
            Me.cmbAlignment.Items.Remove("absbottom")
            Me.cmbAlignment.Items.Remove("baseline")
        Catch ex As Exception
            dramevel.bi.et.common.appl.Log.Debug.Exception(ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Each caption is looked up by a text key, with an English string passed alongside it.
    ''' </summary>
    Private Sub WADctlHTMLEditTD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'R3Session 17.3.2010 bug 9961
        Me.cmbStyle.Text = wadconst.WADR3Text.WADText("H15", "CSS Classname")

        Me.lblWidth.Text = wadconst.WADR3Text.WADText("H33", "Width")
        Me.lblHeight.Text = wadconst.WADR3Text.WADText("713", "Height")

        Me.lblHAlign.Text = wadconst.WADR3Text.WADText("707", "Horizontal")
        Me.lblValign.Text = wadconst.WADR3Text.WADText("708", "Vertical")
        Me.grpAlignment.Text = wadconst.WADR3Text.WADText("702", "Alignment")

    End Sub


End Class
