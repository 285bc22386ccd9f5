' A text box two-way bound to the VALUE column of one ELEMENT or STYLE row of a property buffer,
' which keeps the full stored value in ActualText while Text may show only a placeholder. Packed
' attribute values are displayed as "[command]" or "[text]" according to FieldType, and other
' values are shown as they are. A text change writes ActualText, mapped by MapMimes with True,
' back to the row. A RowChanged on that row maps the value back with False and refreshes both
' ActualText and Text. Writes happen only when the mapped value differs, and mInTextChange stops
' the ActualText setter from re-running the write while one is in progress.
#Region " Imports "

Imports dramevel.bi.et.wad.ui.Controls
Imports System.Data

#End Region

Friend Class WADHTMLDTSBoundPackTextedit : Inherits BExBCTextBox

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    ' For events, ADO.Net Dataset don't share Data, at moment
    Private WithEvents mTable As DataTable

    Private mActualText As String

    ''' <summary>
    ''' Must match the strings the change handler ignores: while Text shows one of these,
    ''' mActualText keeps the packed value.
    ''' </summary>
    Private Shared mConstants() As String = {"[command]", "[text]"}


    Private mFieldType As WADHTMLDTSBoundLinkUrlPicker.EnumFieldType

    ''' <summary>
    ''' True while the change handler runs; a RowChanged raised by its own write reaches the
    ''' ActualText setter, which then skips calling the handler again.
    ''' </summary>
    Private mInTextChange As Boolean = False

    Friend Property ActualText() As String
        Get
            Return mActualText
        End Get
        Set(ByVal Value As String)
            ' Packed values are shown as "[command]" or "[text]" and written to the row here,
            ' since the placeholder may already be shown. Other values, and packed values of the
            ' XML type, leave Text unchanged and are not written here, where the old Text would
            ' replace them; the caller shows them next.
            mActualText = Value
            If common.BExXMLServices.BExXMLDoc.isPackedAttribute(Value) Then
                Select Case mFieldType
                    Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.LINK
                        Text = mConstants(0)
                    Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.TEXT
                        Text = mConstants(1)
                End Select
                If Not mInTextChange Then
                    WADHTMLDTSBoundTextedit_TextChanged(Nothing, Nothing)
                End If
            End If
        End Set
    End Property

    Friend Property FieldType() As WADHTMLDTSBoundLinkUrlPicker.EnumFieldType
        Get
            Return mFieldType
        End Get
        Set(ByVal Value As WADHTMLDTSBoundLinkUrlPicker.EnumFieldType)
            mFieldType = Value
        End Set
    End Property

    ''' <summary>
    ''' Packed values map to the placeholder of the field type, or to "???" with a log for XML and
    ''' other types; any other value, Nothing included, is returned as it is.
    ''' </summary>
    Private Function GetDisplayText() As String
        ' is ActualText packed attribute?
        If common.BExXMLServices.BExXMLDoc.isPackedAttribute(mActualText) Then
            Select Case mFieldType
                Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.LINK
                    Return mConstants(0)
                Case WADHTMLDTSBoundLinkUrlPicker.EnumFieldType.TEXT
                    Return mConstants(1)
                Case Else
                    common.appl.Log.Debug.Fail("No Display Text, unkown type " & mFieldType.ToString, "")
                    Return "???"
            End Select
        Else
            Return mActualText
        End If
    End Function

    Friend Sub BindProperty(ByVal iPropertyname As String, _
                            ByVal iTableType As EnumWADDTSTableType, _
                            ByVal iBuffer As WADHTMLElementBuffer)

        mTableType = iTableType

        Dim rows() As DataRow
        If iTableType = EnumWADDTSTableType.Elements Then

            rows = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & iPropertyname & "'")

            If rows Is Nothing _
                OrElse rows.Length < 1 Then
                Enabled = False
                Return
            Else
                If rows.Length > 1 Then
                    common.appl.Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
                End If
                Enabled = True
                ' mRow is set before ActualText so the setter's call to the change handler already
                ' has a row to write to, and mTable is set last, so RowChanged events from this
                ' initial load are not handled.
                mRow = rows(0)
                Try
                    ' A null VALUE comes back as DBNull, whose conversion to String throws and
                    ' leads to the error text.
                    ActualText = mRow("VALUE")
                    SetTextForced(GetDisplayText(), False)
                Catch ex As Exception
                    SetTextForced("Access Error!", False)
                End Try

                mTable = mRow.Table
            End If
        Else
            rows = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & iPropertyname & "'")
            If rows Is Nothing _
                OrElse rows.Length < 1 Then
                Enabled = False
                Return
            Else
                If rows.Length > 1 Then
                    common.appl.Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
                End If
                Enabled = True
                mRow = rows(0)
                Try
                    ' Style values are mapped from stored to display form before use, whereas the
                    ' element branch above takes the raw value.
                    ActualText = WADStyleSheetServices.WADMimeServer.MapMimes(mRow("VALUE"), False)

                    Text = GetDisplayText()
                Catch ex As Exception
                    SetTextForced("Access Error!", False)
                End Try

                mTable = mRow.Table

            End If

        End If
    End Sub

    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If mRow Is Nothing Then
            Return
        End If

        mInTextChange = True

        ' Example: with Text "[command]" and a packed ActualText, mActualText keeps the packed
        ' value and that value is written, while typing "abc" replaces it with "abc".
        If Me.Text <> "(null)" AndAlso _
           Me.Text <> "" AndAlso _
           Array.IndexOf(Of String)(mConstants, Me.Text) = -1 Then
            mActualText = Me.Text
        End If

        ' A "(null)" display over a null VALUE writes nothing, so the row stays null; otherwise a
        ' write happens only if the row is null or the mapped value differs, which stops
        ' RowChanged and TextChanged from calling each other endlessly.
        If mTableType = EnumWADDTSTableType.Elements Then
            Dim elemRow As WADHTMLElementProperties.ELEMENTRow
            elemRow = mRow
            ' update DTS Table only if value has changed, (avoid infinitve loops)
            If Me.Text <> "(null)" OrElse Not elemRow.IsVALUENull Then
                If elemRow.IsVALUENull OrElse WADStyleSheetServices.WADMimeServer.MapMimes(ActualText, True) <> elemRow.VALUE Then
                    elemRow.VALUE = WADStyleSheetServices.WADMimeServer.MapMimes(ActualText, True)
                End If
            End If
        Else
            Dim styleRow As WADHTMLElementProperties.STYLERow
            styleRow = mRow
            ' update DTS Table only if value has changed, (avoid infinitve loops)
            If Me.Text <> "(null)" OrElse Not styleRow.IsVALUENull Then
                If styleRow.IsVALUENull OrElse WADStyleSheetServices.WADMimeServer.MapMimes(ActualText, True) <> styleRow.VALUE Then
                    styleRow.VALUE = WADStyleSheetServices.WADMimeServer.MapMimes(ActualText, True)
                End If
            End If
        End If

        mInTextChange = False
    End Sub

    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        ' Only the bound row is handled; changes to other rows of the shared table are ignored.
        If e.Row Is mRow Then
            If mTableType = EnumWADDTSTableType.Elements Then
                ' The stored value is mapped back to display form, and Text comes from
                ' GetDisplayText, so packed values stay behind their placeholder.
                ActualText = WADStyleSheetServices.WADMimeServer.MapMimes(CType(mRow, WADHTMLElementProperties.ELEMENTRow).VALUE, False)
                Text = GetDisplayText()

            Else
                ActualText = WADStyleSheetServices.WADMimeServer.MapMimes(CType(mRow, WADHTMLElementProperties.STYLERow).VALUE, False)
                Text = GetDisplayText()

            End If

        End If
    End Sub

End Class
