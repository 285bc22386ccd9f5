' A user control that edits an image element's attributes. ResetTag binds each field to an
' attribute of the supplied element buffer, and Load sets localized captions on the labels and
' groups. CommitTagChanges passes the source text through WADMimeServer.MapMimes before reporting
' success. Fields reflect a buffer only after ResetTag has bound them.
Imports dramevel.bi.et.wad.WADStyleSheetServices
Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.wad.ui.Forms
Public Class ctlEditPicture
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator

    '-----------------------------------------------------------------
    ' WAD-DTS Interaction
    '-----------------------------------------------------------------
#Region " WAD-DTS Interaction "
    ''' <summary>
    ''' Returns True in every case, so the caller never sees a failure from this control; the only
    ''' change made is to the source text.
    ''' </summary>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Me.txtURL.Text = WADMimeServer.MapMimes(Me.txtURL.Text, True)
        Return True
    End Function

    ''' <summary>
    ''' Each field binds to one attribute of iBuffer in the Elements table: alt, border, align, src,
    ''' hspace and vspace.
    ''' </summary>
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        Me.txtAlternate.BindProperty("alt", EnumWADDTSTableType.Elements, iBuffer)
        Me.nudBorder.BindProperty("border", EnumWADDTSTableType.Elements, iBuffer)
        Me.cmbAlignment.BindProperty("align", EnumWADDTSTableType.Elements, iBuffer)

        Me.txtURL.MimeType = WADMimeServer.EnumMimeType.Any
        Me.txtURL.BindProperty("src", EnumWADDTSTableType.Elements, iBuffer)
        ' Key 975 also supplies the source group caption in Load, so both use one localized
        ' string.
        Me.txtURL.AccessibleNames(WADR3Text.WADText("975", "Image Source"), WADR3Text.WADText("A03", "Select Image"))

        Me.txtSpacingHoriz.BindProperty("hspace", EnumWADDTSTableType.Elements, iBuffer)
        Me.txtSpacingVert.BindProperty("vspace", EnumWADDTSTableType.Elements, iBuffer)
    End Sub
#End Region

    ''' <summary>
    ''' Each WADText call passes a key with an English default text.
    ''' </summary>
    Private Sub ctlEditPicture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblAlignment.Text = WADR3Text.WADText("702", "Alignment")
        Me.lblBorderThickness.Text = WADR3Text.WADText("703", "Border Thickness")
        Me.lblText.Text = WADR3Text.WADText("704", "text")
        Me.lblSRC.Text = WADR3Text.WADText("705", "Source")
        Me.grpSpacing.Text = WADR3Text.WADText("706", "Spacing")
        Me.lblHorizontal.Text = WADR3Text.WADText("707", "Horizontal")
        Me.lblVertical.Text = WADR3Text.WADText("708", "Vertical")
        Me.grpSourceInformation.Text = WADR3Text.WADText("975", "Image Source")
        Me.grpLayout.Text = WADR3Text.WADText("710", "Layout")
        Me.grpAlternateText.Text = WADR3Text.WADText("711", "Alternate text")
    End Sub
End Class
