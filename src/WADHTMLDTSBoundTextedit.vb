' Binds a text box to the VALUE column of one property row and keeps the two in step. The row is
' picked by Propertyname from the ELEMENT or STYLE table of an element buffer. BindProperty finds
' the row, shows its value, and then subscribes to the row's table. TextChanged writes edits into
' the row, and RowChanged pulls changes made elsewhere back into the text. Both directions compare
' the text with VALUE first, so an echoed update does not write again. The URL variant maps values
' through mime paths, so the text it shows can differ from the stored value.
Imports System.Runtime.InteropServices
Imports Microsoft.mshtml

Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.BEXCOMMON
Imports dramevel.bi.et.common.BExControls
Imports dramevel.bi.et.server.HTML
Imports dramevel.bi.et.wad.ui.Controls
Imports dramevel.bi.et.common.appl
Imports dramevel.bi.et.common.excp
Imports dramevel.bi.et.common.BexMime

Friend Class WADHTMLDTSBoundTextedit
    Inherits dramevel.bi.et.wad.ui.Controls.BExBCTextBox

    ''' <summary>
    ''' Decides which typed row class, ELEMENTRow or STYLERow, the handlers cast mRow to. It is set
    ''' first in BindProperty so that it matches the table searched.
    ''' </summary>
    Private mTableType As EnumWADDTSTableType

    Private mRow As DataRow

    Private WithEvents mTable As DataTable

    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        Me.mTableType = iTableType
        Dim rowArr() As DataRow
        If iTableType = EnumWADDTSTableType.Elements Then
            ' Select returns every row whose Propertyname matches. With no match, the box is
            ' disabled and the method returns without touching mRow or mTable. With more than one
            ' match, a debug failure is reported and the first row is used.
            rowArr = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & iPropertyname & "'")
            If rowArr Is Nothing OrElse rowArr.Length < 1 Then
                'Datenzugriff auf Propertyname warf Fehler

                'Textbox "on hold" setzen
                Me.Enabled = False
                Exit Sub
            End If
            If rowArr.Length > 1 Then
                'Eine Propertyname genau eine Zelle in DtsProps
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            'Daten ok - Textbox rein
            Me.Enabled = True
            ' mRow is set before Text, so the first Text assignment already runs TextChanged
            ' against the bound row. A text equal to VALUE is not written back, and the error
            ' text for an unreadable (e.g. null) VALUE is shown without raising TextChanged.
            Me.mRow = rowArr(0)
            'Zugriff auf VALUE Feld
            Try
                Me.Text = CType(Me.mRow.Item("VALUE"), String)
            Catch ex As Exception
                'Accessfehler
                Me.SetTextForced("Access Error!", False)
            End Try
            ' Subscribing last means RowChanged is only handled once the initial text is in place.
            Me.mTable = Me.mRow.Table
        Else
            ' Same steps as the element branch, run against the STYLE table.
            rowArr = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & iPropertyname & "'")
            If rowArr Is Nothing OrElse rowArr.Length < 1 Then
                'Datenzugriff auf Propertyname warf Fehler

                'Textbox "on hold" setzen
                Me.Enabled = False
                Exit Sub
            End If
            If rowArr.Length > 1 Then
                'Eine Propertyname genau eine Zelle in DtsProps
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            'Daten ok - Textbox rein
            Me.Enabled = True
            Me.mRow = rowArr(0)
            'Zugriff auf VALUE Feld
            Try
                Me.Text = CType(Me.mRow.Item("VALUE"), String)
            Catch ex As Exception
                'Accessfehler
                Me.SetTextForced("Access Error!", False)
            End Try
            Me.mTable = Me.mRow.Table
        End If
    End Sub

    ''' <summary>
    ''' Writes the text into the bound row, with two exceptions: text "(null)" while VALUE is null,
    ''' so an unset value stays null, and text equal to VALUE. For example, with VALUE "red", text
    ''' "red" writes nothing and "blue" writes "blue". With VALUE null, "(null)" writes nothing, but
    ''' "" writes an empty string. Before a row is bound, nothing happens.
    ''' </summary>
    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If Me.mRow Is Nothing Then Exit Sub
        'Change Daten -> Update DtsProp
        If Me.mTableType = EnumWADDTSTableType.Elements Then

            If Not (Me.Text = "(null)" AndAlso CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).IsVALUENull()) AndAlso (CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).IsVALUENull() OrElse Not Me.Text = CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).VALUE) Then
                CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).VALUE = Me.Text
            End If
        Else
            If Not (Me.Text = "(null)" AndAlso CType(Me.mRow, WADHTMLElementProperties.STYLERow).IsVALUENull()) Then
                If CType(Me.mRow, WADHTMLElementProperties.STYLERow).IsVALUENull() OrElse Not Me.Text = CType(Me.mRow, WADHTMLElementProperties.STYLERow).VALUE Then
                    CType(Me.mRow, WADHTMLElementProperties.STYLERow).VALUE = Me.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' RowChanged fires for every row of the table, and the reference test keeps only the bound
    ''' row. Setting Text raises TextChanged, which finds the text equal to VALUE and writes
    ''' nothing, so the refresh does not loop.
    ''' </summary>
    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If e.Row Is Me.mRow Then
            'Update -> binded DataRow has been changed by someone
            If Me.mTableType = EnumWADDTSTableType.Elements Then
                Me.Text = CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).VALUE
            Else
                Me.Text = CType(Me.mRow, WADHTMLElementProperties.STYLERow).VALUE
            End If
        End If
    End Sub
End Class

''' <summary>
''' Variant that shows values through GetRealValue on binding and MapMimes on refresh, while edits
''' are written back as typed.
''' </summary>
Friend Class WADHTMLDTSBoundURLTextedit
    Inherits dramevel.bi.et.wad.ui.Controls.BExBCTextBox

    Private mTableType As EnumWADDTSTableType

    Private mRow As DataRow

    Private WithEvents mTable As DataTable

    ''' <summary>
    ''' Refreshes with the mapped form of VALUE. If that differs from VALUE, TextChanged writes the
    ''' mapped text back into the row.
    ''' </summary>
    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If e.Row Is Me.mRow Then
            'Update -> binded DataRow has been changed by someone
            If Me.mTableType = EnumWADDTSTableType.Elements Then
                Me.Text = WADStyleSheetServices.WADMimeServer.MapMimes(CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).VALUE, False)
            Else
                Me.Text = WADStyleSheetServices.WADMimeServer.MapMimes(CType(Me.mRow, WADHTMLElementProperties.STYLERow).VALUE, False)
            End If
        End If
    End Sub

    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        Me.mTableType = iTableType
        Dim rowArr() As DataRow
        If iTableType = EnumWADDTSTableType.Elements Then
            rowArr = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & iPropertyname & "'")
            If rowArr Is Nothing OrElse rowArr.Length < 1 Then
                'Datenzugriff auf Propertyname warf Fehler

                'Textbox "on hold" setzen
                Me.Enabled = False
                Exit Sub
            End If
            If rowArr.Length > 1 Then
                'Eine Propertyname genau eine Zelle in DtsProps
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            'Daten ok - Textbox rein
            Me.Enabled = True
            Me.mRow = rowArr(0)
            'Zugriff auf VALUE Feld
            Dim tempText As String

            ' A null VALUE fails the string cast, and this or any failure in the mapping ends in
            ' the catch, which shows the error text instead.
            Try
                tempText = CType(Me.mRow.Item("VALUE"), String)
                Me.Text = GetRealValue(tempText)
            Catch ex As Exception
                'Accessfehler
                Me.SetTextForced("Access Error!", False)
            End Try
            Me.mTable = Me.mRow.Table
        Else
            ' Same steps as the element branch, run against the STYLE table.
            rowArr = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & iPropertyname & "'")
            If rowArr Is Nothing OrElse rowArr.Length < 1 Then
                'Datenzugriff auf Propertyname warf Fehler

                'Textbox "on hold" setzen
                Me.Enabled = False
                Exit Sub
            End If
            If rowArr.Length > 1 Then
                'Eine Propertyname genau eine Zelle in DtsProps
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            'Daten ok - Textbox rein
            Me.Enabled = True
            Me.mRow = rowArr(0)
            'Zugriff auf VALUE Feld
            Dim tempText As String

            Try
                tempText = CType(Me.mRow.Item("VALUE"), String)
                Me.Text = GetRealValue(tempText)
            Catch ex As Exception
                'Accessfehler
                Me.SetTextForced("Access Error!", False)
            End Try
            Me.mTable = Me.mRow.Table
        End If
    End Sub

    Private Function GetRealValue(ByVal lValue As String) As String

        Dim tempTempPath As String
        ' This is the folder the URL picker dumps picked images into.
        tempTempPath = BexFileServices.GetTempPathFN() & "bw\MIME\"

        If lValue.ToLower.StartsWith("file:///") Then
            lValue = lValue.Substring("file:///".Length)
        End If

        ' This runs after the three-slash check, so it only strips a two-slash prefix; a
        ' three-slash value has already lost its prefix.
        If lValue.ToLower.StartsWith("file://") Then
            lValue = lValue.Substring("file://".Length)
        End If

        ' The folder test ignores case and slash direction. Cutting at the folder's length works
        ' on the normalised text because swapping slashes keeps lengths the same.
        If lValue.Replace("%20", " ").Replace("/", "\").ToLower.StartsWith(tempTempPath.Replace("/", "\").ToLower) Then
            lValue = "file://" & tempTempPath & lValue.Replace("%20", " ").Replace("/", "\").Substring(tempTempPath.Length)
            lValue = WADStyleSheetServices.WADMimeServer.MapMimes(lValue, False)
        End If

        Return lValue

    End Function

    ''' <summary>
    ''' Same write-back rule as the plain text box; the text is stored as shown, without mapping it
    ''' back.
    ''' </summary>
    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If Me.mRow Is Nothing Then Exit Sub
        'Change Daten -> Update DtsProp
        If Me.mTableType = EnumWADDTSTableType.Elements Then

            If Not (Me.Text = "(null)" AndAlso CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).IsVALUENull()) AndAlso (CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).IsVALUENull() OrElse Not Me.Text = CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).VALUE) Then
                CType(Me.mRow, WADHTMLElementProperties.ELEMENTRow).VALUE = Me.Text
            End If
        Else
            If Not (Me.Text = "(null)" AndAlso CType(Me.mRow, WADHTMLElementProperties.STYLERow).IsVALUENull()) Then
                If CType(Me.mRow, WADHTMLElementProperties.STYLERow).IsVALUENull() OrElse Not Me.Text = CType(Me.mRow, WADHTMLElementProperties.STYLERow).VALUE Then
                    CType(Me.mRow, WADHTMLElementProperties.STYLERow).VALUE = Me.Text
                End If
            End If
        End If
    End Sub
End Class
