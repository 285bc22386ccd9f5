' A user control edits an HTML table element's size, header-row count, table style and summary,
' and serves as an IWADHTMLElementManipulator. The host must call ResetTag first, which stores the
' element buffer and builds the edit data from the table; the Load handler then copies that data
' into the controls. CommitTagChanges reads the controls back into the edit data, accepts the
' changes and applies them to the table element. The table styles come from the shared editing
' configuration's dataset through a view sorted by name, and that view is rebuilt after the
' maintenance dialog closes with OK.
Imports System.Data.DataTable
Imports System.Data.DataView
Imports mshtml
Imports dramevel.bi.et.common.BExData.BExCommonData

Public Class WADctlHTMLEditTable
    Implements IWADHTMLElementManipulator

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Variables"

    Private mFTED As WADHTMLTableEditData

    Friend Property fTED() As WADHTMLTableEditData
        Get
            Return mFTED
        End Get
        Set(ByVal value As WADHTMLTableEditData)
            mFTED = value
        End Set
    End Property

#End Region

#Region "Events"

    Private Sub WADctlEditTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' fTED must already be set by ResetTag. A column or row count of zero leaves the size
        ' control's own default in place.
        dramevel.bi.et.common.appl.Log.Debug.Assert(Not fTED Is Nothing, "No information provided", "")
        If fTED.fTableNoCols.Value <> 0 Then ctlSize.Cols = fTED.fTableNoCols.Value
        If fTED.fTableNoRows.Value <> 0 Then ctlSize.Rows = fTED.fTableNoRows.Value

        FillComboBoxes()

        nudNumHeaderRow.Value = fTED.fTableNoHeaderRows.Value
        ctlSize.NumUPDownHeaderRows = nudNumHeaderRow


        ' A table with no style row leaves the combo box text unchanged.
        If Not fTED.fTableStyleRow.Value Is Nothing Then
            cmbTableStyle.Text = CType(fTED.fTableStyleRow.Value, DTSTableStyles.TABLESTYLESRow).STYLENAME
        End If
        lblWidth.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("712", "Width")
        lblHeight.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("713", "Height")
        lblHeader.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("714", "Header")
        grpSize.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("715", "Size")
        grpSummary.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("716", "Summary")
        grpHeaderRows.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("717", "Nr. of header rows")
        grpTableContent.Text = dramevel.bi.et.wad.wadconst.WADR3Text.WADText("907", "Table Content")
        txtSizeHeight.Text = fTED.fTableHeight.Value
        txtSizeWidth.Text = fTED.fTableWidth.Value

        btnMaintainTableStyles.ImageList = dramevel.bi.et.common.BExSharedImageList.SmallImageList
        btnMaintainTableStyles.ImageIndex = 536

    End Sub

#End Region

#Region "Methods"

    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        fTED.fTableNoCols.Value = ctlSize.Cols
        fTED.fTableNoRows.Value = ctlSize.Rows
        fTED.fTableNoHeaderRows.Value = CInt(nudNumHeaderRow.Value)
        ' Single quotes are doubled so that a style named a'b gives the filter STYLENAME='a''b'
        ' and does not end the string literal early.
        fTED.fTableStyleRow.Value = SelectSingleRow(WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES, "STYLENAME='" & cmbTableStyle.Text.Replace("'", "''") & "'")
        fTED.fTableHeight.Value = txtSizeHeight.Text
        fTED.fTableWidth.Value = txtSizeWidth.Text
        fTED.AcceptChanges()
        ' The table element comes from the buffer that ResetTag stored, so this needs ResetTag to
        ' have run.
        fTED.ApplyData(CType(mBuffer.HTMLElement, IHTMLTable))
        ' The result is True on every path, whatever iShowWarnings holds.
        Return True
    End Function

    Private mBuffer As WADHTMLElementBuffer

    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        mBuffer = iBuffer
        ' For a new table, the width is set on the element before the edit data is built, so fTED
        ' reads 100% from the element.
        If isInsertion Then
            CType(mBuffer.HTMLElement, IHTMLTable).width = "100%"
            txtSizeWidth.Text = "100%"
        End If
        fTED = New WADHTMLTableEditData(CType(mBuffer.HTMLElement, IHTMLTable))
        txtSummary.BindProperty("summary", EnumWADDTSTableType.Elements, mBuffer)

    End Sub


    Private Sub btnSaveToDTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A column pattern with no name is not stored.
        If fTED.fTableColumnPattern.Name = String.Empty Then Exit Sub

        Dim lCPATTERN As String = fTED.fTableColumnPattern.NiceString
        Dim lNAME As String = fTED.fTableColumnPattern.Name
        Dim lRow As System.Data.DataRow

        ' This works as an upsert keyed on NAME. If no row has this name, a new row is added;
        ' otherwise the existing row's pattern text is overwritten.
        lRow = SelectSingleRow(WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.COLUMNPATTERNS, "NAME='" & fTED.fTableColumnPattern.Name.Replace("'", "''") & "'")
        If lRow Is Nothing Then
            WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.COLUMNPATTERNS.AddCOLUMNPATTERNSRow(lNAME, fTED.fTableColumnPattern.NiceString)
        Else
            CType(lRow, DTSTableStyles.COLUMNPATTERNSRow).CPATTERN = lCPATTERN
        End If
    End Sub

    Private Sub btnRectify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub FillComboBoxes()
        ' BeginInit and EndInit group the table and sort assignments, so the view is set up once
        ' with both in place.
        dtvTableStyles.BeginInit()
        dtvTableStyles.Table = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES
        dtvTableStyles.Sort = "STYLENAME"
        dtvTableStyles.EndInit()
    End Sub

    Private Sub btnMaintainTableStyles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaintainTableStyles.Click

        'Create the modal dialog
        Dim dlgHTMLTableStyles As WADdlgHTMLMaintainTableStyles
        dlgHTMLTableStyles = New WADdlgHTMLMaintainTableStyles()

        'Show the Modal Dialogue.
        If (dramevel.bi.et.wad.wadconst.WADDialogStarter.ShowDialog( _
                    CType(dlgHTMLTableStyles, System.Windows.Forms.Form), _
                    Nothing, _
                    Nothing, _
                    Nothing) = System.Windows.Forms.DialogResult.OK) Then
            FillComboBoxes()
        End If

    End Sub

    Private Sub nudNumHeaderRow_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumHeaderRow.ValueChanged
        ' A fractional value is rounded to a whole number. CInt rounds halves to even, so 2.5
        ' becomes 2 and 3.5 becomes 4. Setting the value raises this event again, but the values
        ' then match, so the second call stops.
        If CInt(nudNumHeaderRow.Value) <> nudNumHeaderRow.Value Then
            nudNumHeaderRow.Value = CInt(nudNumHeaderRow.Value)
        End If
    End Sub

#End Region
End Class
