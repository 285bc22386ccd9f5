' Edits an HTML head element's title and stylesheet list inside a user control. ResetTag stores
' the element buffer and builds fresh edit data from the head element. The Load handler then shows
' the title and binds the stylesheet grid to that data. CommitTagChanges copies the title back and
' applies the edit data to the same element. ResetTag must run before Load or commit, since both
' read fTED and mBuffer.
Imports dramevel.bi.et.wad.wadconst.WADR3Text
Imports dramevel.bi.et.common.appl

Public Class WADctlHTMLEditHead
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Called at the end of each load, so labels are set again whenever ResetTag reloads an already
    ''' created control.
    ''' </summary>
    Private Sub SetText()
        'set control text
        Me.grpTitle.Text = WADText("H10", "Title (Titel-Tag)")
        Me.tpgStyles.Text = WADText("H11", "Stylesheets")
        'set textfield strings
        Me.grpStyleSheets.Text = WADText("H11", "Stylesheets")
        Me.dcoHREF.HeaderText = WADText("H12", "Stylesheetpath(href)")
        Me.tpgMetaTags.Text = WADText("H13", "Meta tags")
        Me.tpgScript.Text = WADText("812", "Script References")
    End Sub

    ''' <summary>
    ''' Also called directly from ResetTag; each run rebinds the grid to the current fTED, so a new
    ''' fTED replaces the shown rows.
    ''' </summary>
    Private Sub WADctlEditTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'initialise with existing values
        Log.Debug.Assert(Not fTED Is Nothing, "No information provided", "")
        Me.txtTitle.Text = fTED.fTitleText.Value
        Me.dtgStyleSheets.DataSource = fTED.fDTSHead.STYLESHEET
        Me.dtgStyleSheets.AccessibleName = WADText("A05", "Style sheets table. Please maintain href and media attributes.")
        SetText()
        'initialization done
    End Sub

    Private mFTED As WADHTMLHeadEditData
    Friend Property fTED() As WADHTMLHeadEditData
        Get
            Return mFTED
        End Get
        Set(ByVal Value As WADHTMLHeadEditData)
            mFTED = Value
        End Set
    End Property

    Private mBuffer As WADHTMLElementBuffer
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        ' Only the title needs copying here; grid edits go straight into the bound STYLESHEET
        ' table.
        Me.fTED.fTitleText.Value = Me.txtTitle.Text
        fTED.AcceptChanges()
        fTED.ApplyData(CType(mBuffer.HTMLElement, mshtml.IHTMLHeadElement))
        Return True
    End Function

    ''' <summary>
    ''' Replaces any pending edits with fresh data read from the head element; a control that
    ''' has already loaded shows the new data at once.
    ''' </summary>
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        mBuffer = iBuffer
        Me.fTED = New WADHTMLHeadEditData(CType(mBuffer.HTMLElement, mshtml.IHTMLHeadElement))
        ' Before the control is created, the normal Load event does this initialisation instead.
        If Created Then WADctlEditTable_Load(Me, EventArgs.Empty)
    End Sub

    Private Sub dtgStyleSheets_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgStyleSheets.Resize
        ' The href column fills the width left after the media column and row header, but never
        ' below 25. For example, width 400, media 100 and header 15 give 285; width 130 gives 15,
        ' so 25 is used.
        If 25 < Me.dtgStyleSheets.Width - Me.dcoMedia.Width - Me.DataGridTableStyle1.RowHeaderWidth Then
            Me.dcoHREF.Width = Me.dtgStyleSheets.Width - Me.dcoMedia.Width - Me.DataGridTableStyle1.RowHeaderWidth
        Else
            Me.dcoHREF.Width = 25
        End If
    End Sub
End Class
