''' <summary>
''' Lets the user edit the shared editing configuration's table styles in a grid. Load binds the
''' grid and accepts pending changes, so that state becomes the baseline. OK accepts the edits,
''' while any other close rejects them back to that baseline.
''' </summary>
Friend Class WADdlgHTMLMaintainTableStyles
    Inherits dramevel.bi.et.wad.ui.Forms.Form

    Private mDTS As DTSTableStyles

    Friend Property DTS() As DTSTableStyles
        Get
            DTS = mDTS
        End Get
        Set(ByVal Value As DTSTableStyles)
            mDTS = Value
            ' Value must not be Nothing, since its table is read at once to rebind the grid.
            dtgTableStyles.DataSource = mDTS.TABLESTYLES
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mDTS.TABLESTYLES.AcceptChanges()
    End Sub

    Private Sub WADdlgHTMLMaintainTableStyles_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Cancel and the close box restore the rows accepted on load.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then mDTS.TABLESTYLES.RejectChanges()
    End Sub

    Private Sub WADfrmHTMLMaintainTableStyles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DTS = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles
        ' Without this, a later RejectChanges could also undo changes made before the dialog
        ' opened.
        mDTS.TABLESTYLES.AcceptChanges()
        btnSaveNow.ImageList = dramevel.bi.et.common.BExSharedImageList.SmallImageList
        btnSaveNow.ImageIndex = 124
    End Sub

    Private Sub btnSaveNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNow.Click
        ' Saves the whole shared configuration, not just this table.
        WADHTMLEditingConfiguration.DefInstance.Save()
    End Sub
End Class
