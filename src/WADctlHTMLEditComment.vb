Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.wad.wadhtmlediteditinghost
Imports dramevel.bi.et.wad.wadbackendservices

''' <summary>
''' User control that edits an element buffer's "data" text in a text box and is driven through
''' IWADHTMLElementManipulator.
''' </summary>
Friend Class WADctlHTMLEditComment
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Always reports success and ignores iShowWarnings, because edits reach the buffer through the
    ''' binding made in ResetTag.
    ''' </summary>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Return True
    End Function

    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        ' Rebinding on each reset points the text box at the newly supplied buffer.
        txtScriptText.BindProperty("data", EnumWADDTSTableType.Elements, iBuffer)
        ' The box is made editable whether or not isInsertion is set.
        txtScriptText.Enabled = True
        txtScriptText.ReadOnly = False
    End Sub

    Private Sub WADctlHTMLEditComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVHNotAvailable.Text = WADR3Text.WADText("911", "This tag cannot be edited")
    End Sub
End Class
