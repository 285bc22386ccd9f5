' Fills a style combo box with the CSS class names available for an HTML tag, then binds it to a
' property row.
Imports Microsoft.mshtml


Imports dramevel.bi.et.wad.WADStyleSheetServices

Imports dramevel.bi.et.common.BEXCOMMON
Imports dramevel.bi.et.common.BExControls
Imports dramevel.bi.et.common.appl

Friend Class WADHTMLDTSBoundStyleSelectComboBox
    Inherits WADHTMLDTSBoundDataSourceComboBox

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    Private WithEvents mTable As DataTable

    Friend Overloads Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer, ByVal iTagName As String)
        ' The list is set before the inherited three-argument BindProperty runs, so the items
        ' exist when binding starts.
        Me.DataSource = WADStyleSheetServer.AvailableClassNames(iTagName)
        BindProperty(iPropertyname, iTableType, iBuffer)
    End Sub
End Class
