Imports System.Windows.Forms

Imports dramevel.bi.et.common.appl

''' <summary>
''' Drop-down bound to the VALUE cell of one row in the ELEMENT or STYLE table. The row is found
''' by Propertyname at bind time, and typing and selection are written straight back to that
''' row.
''' </summary>
Friend Class WADHTMLDTSBoundComboBox
    Inherits ComboBox

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    Private WithEvents mTable As DataTable

    ''' <summary>
    ''' Binds to the row whose Propertyname equals iPropertyname. Until a row is found, mRow
    ''' stays Nothing and every handler returns at once. The lookup runs only here, so rows
    ''' added later are not picked up.
    ''' </summary>
    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        mTableType = iTableType

        'Remember what table the propertyname refers to.
        'We can use this information in the RowChanged event to save changes made directly in the table (in the future)
        'The current solution is that changes of cell values are not recognized, but only "global" changes.
        Dim rows As DataRow()
        If iTableType = EnumWADDTSTableType.Elements Then
            ' Single quotes are doubled because the name sits inside a quoted literal of a
            ' DataTable.Select filter, so it's becomes 'it''s'. Without this a quote would end
            ' the literal early and Select would throw.
            rows = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            ' No matching row: the control is disabled and left unbound.
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            ' Duplicates are only reported in debug output. Binding still goes ahead with the
            ' first match.
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            ' mRow is set only after the first value is shown, so the change events raised by
            ' the assignment below write nothing. A DBNull VALUE cannot convert to String and,
            ' like a missing VALUE column, lands in the Catch; its error text stays out of the row.
            Try 'Throw an error if table doesn't contain a Property's value
                'The Value property of Web-Combobox must (!) be set before the datasource (this occurs in the Ctrls's BindProperty)
                Me.Text = rows(0)("VALUE")
            Catch ex As Exception
                Me.Text = "Access Error!"
            End Try
            mRow = rows(0)  'Keep the datarow and set the handler.
            ' Assigning a WithEvents field moves the RowChanged handler from the previously
            ' bound table to this one.
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        Else
            rows = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            Try 'Throw an error if table doesn't contain a Property's value
                'The Value property of Web-Combobox must (!) be set before the datasource (this occurs in the Ctrls's BindProperty)
                Me.Text = rows(0)("VALUE")
            Catch ex As Exception
                Me.Text = "Access Error!"
            End Try
            mRow = rows(0)
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        End If

    End Sub

    ''' <summary>
    ''' Writes every edit through to the row at once. There is no separate commit step.
    ''' </summary>
    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If mRow Is Nothing Then Exit Sub
        If mTableType = EnumWADDTSTableType.Elements Then
            Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
            'Assigning the same value causes a RowChanged event... Therefore, we have to compare!
            If lrow.VALUE <> Me.Text Then lrow.VALUE = Me.Text
        Else
            Dim lrow As WADHTMLElementProperties.STYLERow = mRow
            If lrow.VALUE <> Me.Text Then lrow.VALUE = Me.Text
        End If
    End Sub

    ''' <summary>
    ''' RowChanged fires for every row in the table, so only the bound row, matched by
    ''' reference, is handled. Its value is shown in the combo; the comparison keeps the
    ''' combo's change handlers from writing it back again.
    ''' </summary>
    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If e.Row Is mRow Then
            If mTableType = EnumWADDTSTableType.Elements Then
                Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
                If lrow.VALUE <> Me.Text Then Me.Text = lrow.VALUE
            Else
                Dim lrow As WADHTMLElementProperties.STYLERow = mRow
                If lrow.VALUE <> Me.Text Then Me.Text = lrow.VALUE
            End If

        End If
    End Sub

    ''' <summary>
    ''' Unlike the text handler this writes without comparing, so each selection raises
    ''' RowChanged even when the value is unchanged. That handler then finds equal values and
    ''' stops.
    ''' </summary>
    Private Sub WADHTMLDTSBoundComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        If mRow Is Nothing Then Exit Sub

        If mTableType = EnumWADDTSTableType.Elements Then
            Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
            lrow.VALUE = Me.Text
        Else
            Dim lrow As WADHTMLElementProperties.STYLERow = mRow
            lrow.VALUE = Me.Text
        End If
    End Sub

End Class

''' <summary>
''' Same binding as WADHTMLDTSBoundComboBox, but the handlers compare and store SelectedKey, so
''' the row receives the item's key rather than its displayed text.
''' </summary>
Friend Class WADHTMLDTSBoundDataSourceComboBox
    Inherits dramevel.bi.et.wad.ui.Controls.BExBCDataBoundComboBox

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    Private WithEvents mTable As DataTable

    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        mTableType = iTableType

        'Remember what table the propertyname refers to.
        'We can use this information in the RowChanged event to save changes made directly in the table (in the future)
        'The current solution is that changes of cell values are not recognized, but only "global" changes.
        Dim rows As DataRow()
        If iTableType = EnumWADDTSTableType.Elements Then
            ' Quotes are doubled for the Select filter literal, as in WADHTMLDTSBoundComboBox.
            rows = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            ' mRow is set after the first value is shown, as in WADHTMLDTSBoundComboBox.
            Try 'Throw an error if table doesn't contain a Property's value
                'The Value property of Web-Combobox must (!) be set before the datasource (this occurs in the Ctrls's BindProperty)
                Me.SelectedKey = rows(0)("VALUE")
            Catch ex As Exception
                Me.SelectedKey = "Access Error!"
            End Try
            mRow = rows(0)  'Keep the datarow and set the handler.
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        Else
            rows = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            Try 'Throw an error if table doesn't contain a Property's value
                'The Value property of Web-Combobox must (!) be set before the datasource (this occurs in the Ctrls's BindProperty)
                Me.SelectedKey = rows(0)("VALUE")
            Catch ex As Exception
                Me.SelectedKey = "Access Error!"
            End Try
            mRow = rows(0)
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        End If

    End Sub

    ''' <summary>
    ''' Compares and stores SelectedKey, not Text, so the row only ever receives SelectedKey
    ''' from this handler.
    ''' </summary>
    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If mRow Is Nothing Then Exit Sub
        If mTableType = EnumWADDTSTableType.Elements Then
            Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
            'Assigning the same value causes a RowChanged event... Therefore, we have to compare!
            If lrow.VALUE <> Me.SelectedKey Then lrow.VALUE = Me.SelectedKey
        Else
            Dim lrow As WADHTMLElementProperties.STYLERow = mRow
            If lrow.VALUE <> Me.SelectedKey Then lrow.VALUE = Me.SelectedKey
        End If
    End Sub

    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If e.Row Is mRow Then
            If mTableType = EnumWADDTSTableType.Elements Then
                Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
                If lrow.VALUE <> Me.SelectedKey Then Me.SelectedKey = lrow.VALUE
            Else
                Dim lrow As WADHTMLElementProperties.STYLERow = mRow
                If lrow.VALUE <> Me.SelectedKey Then Me.SelectedKey = lrow.VALUE
            End If

        End If
    End Sub

    Private Sub WADHTMLDTSBoundComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        If mRow Is Nothing Then Exit Sub

        If mTableType = EnumWADDTSTableType.Elements Then
            Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
            lrow.VALUE = Me.SelectedKey
        Else
            Dim lrow As WADHTMLElementProperties.STYLERow = mRow
            lrow.VALUE = Me.SelectedKey
        End If
    End Sub

End Class

''' <summary>
''' Colour box bound like the drop-downs. Here changes to the bound row are copied into the box,
''' and the write-back runs on ColorChanged whatever the handler's name says.
''' </summary>
Friend Class WADHTMLDTSBoundHTMLColorEdit
    Inherits dramevel.bi.et.wad.ui.Controls.BExWebColorTextBox

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    Private WithEvents mTable As DataTable

    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        mTableType = iTableType

        'Remember what table the propertyname refers to.
        'We can use this information in the RowChanged event to save changes made directly in the table (in the future)
        'The current solution is that changes of cell values are not recognized, but only "global" changes.
        Dim rows As DataRow()
        If iTableType = EnumWADDTSTableType.Elements Then
            ' Quotes are doubled for the Select filter literal, as in WADHTMLDTSBoundComboBox.
            rows = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            ' mRow is set after the first value is shown, as in WADHTMLDTSBoundComboBox.
            Try 'Throw an error if table doesn't contain a Property's value
                Me.Text = rows(0)("VALUE")
            Catch ex As Exception
                Me.Text = "Access Error!"
            End Try
            mRow = rows(0)  'Keep the datarow and set the handler.
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        Else
            rows = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            Try 'Throw an error if table doesn't contain a Property's value
                Me.Text = rows(0)("VALUE")
            Catch ex As Exception
                Me.Text = "Access Error!"
            End Try
            mRow = rows(0)
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        End If

    End Sub

    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ColorChanged
        If mRow Is Nothing Then Exit Sub
        If mTableType = EnumWADDTSTableType.Elements Then
            Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
            'Assigning the same value causes a RowChanged event... Therefore, we have to compare!
            If Me.Text = "(null)" AndAlso lrow.IsVALUENull Then Exit Sub
            ' IsVALUENull is tested first because the typed VALUE getter throws on a null
            ' cell. AndAlso short-circuits before VALUE is read.
            If Not lrow.IsVALUENull AndAlso lrow.VALUE = Me.Text Then Exit Sub
            lrow.VALUE = Me.Text
        Else
            Dim lrow As WADHTMLElementProperties.STYLERow = mRow
            If Me.Text = "(null)" AndAlso lrow.IsVALUENull Then Exit Sub
            ' Same rule as the Elements branch, written with OrElse: a null cell receives any
            ' text other than "(null)".
            If lrow.IsVALUENull OrElse lrow.VALUE <> Me.Text Then lrow.VALUE = Me.Text
        End If
    End Sub

    ''' <summary>
    ''' Here the row wins: a change to the bound row is copied into the box.
    ''' </summary>
    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If e.Row Is mRow Then
            If mTableType = EnumWADDTSTableType.Elements Then
                Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
                Me.Text = lrow.VALUE
            Else
                Dim lrow As WADHTMLElementProperties.STYLERow = mRow
                Me.Text = lrow.VALUE
            End If

        End If
    End Sub
End Class

''' <summary>
''' Image picker bound like the drop-downs. The row holds the picker's URL, and changes to the
''' bound row are copied back into URL.
''' </summary>
Public Class WADHTMLDTSBoundImgSelectEdit
    Inherits dramevel.bi.et.wad.WADStyleSheetServices.WADImgSelectBox

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    Private WithEvents mTable As DataTable

    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        mTableType = iTableType

        'Remember what table the propertyname refers to.
        'We can use this information in the RowChanged event to save changes made directly in the table (in the future)
        'The current solution is that changes of cell values are not recognized, but only "global" changes.
        Dim rows As DataRow()
        If iTableType = EnumWADDTSTableType.Elements Then
            ' Quotes are doubled for the Select filter literal, as in WADHTMLDTSBoundComboBox.
            rows = iBuffer.dtsPropertiesStyles.ELEMENT.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            ' Same Catch rule and order as the drop-downs: a DBNull or missing VALUE shows
            ' "Access Error!" as the URL, and mRow is set only afterwards.
            Try 'Throw an error if table doesn't contain a Property's value
                Me.URL = rows(0)("VALUE")
            Catch ex As Exception
                Me.URL = "Access Error!"
            End Try
            mRow = rows(0)  'Keep the datarow and set the handler.
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        Else
            rows = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & Replace(iPropertyname, "'", "''") & "'")
            If rows Is Nothing OrElse rows.Length < 1 Then
                Me.Enabled = False
                Return
            End If
            If rows.Length > 1 Then
                'Propertyname must be unique!
                Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
            End If
            Me.Enabled = True

            Try 'Throw an error if table doesn't contain a Property's value
                Me.URL = rows(0)("VALUE")
            Catch ex As Exception
                Me.URL = "Access Error!"
            End Try
            mRow = rows(0)
            mTable = mRow.Table ' Set the table event handler last, because user might react on this event!
        End If

    End Sub

    ''' <summary>
    ''' Writes without comparing, so every text change raises RowChanged for the bound row.
    ''' </summary>
    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If mRow Is Nothing Then Exit Sub
        If mTableType = EnumWADDTSTableType.Elements Then
            Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
            lrow.VALUE = Me.URL
        Else
            Dim lrow As WADHTMLElementProperties.STYLERow = mRow
            lrow.VALUE = Me.URL
        End If
    End Sub

    ''' <summary>
    ''' Copies the row's value into URL whenever the bound row changes, including after this
    ''' control's own write.
    ''' </summary>
    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If e.Row Is mRow Then
            If mTableType = EnumWADDTSTableType.Elements Then
                Dim lrow As WADHTMLElementProperties.ELEMENTRow = mRow
                Me.URL = lrow.VALUE
            Else
                Dim lrow As WADHTMLElementProperties.STYLERow = mRow
                Me.URL = lrow.VALUE
            End If
        End If
    End Sub

End Class
