#Region " Imports "

Imports System.Windows.Forms
Imports System.Data

#End Region

Friend Class WADHTMLDTSBoundNumericUpDown : Inherits NumericUpDown

    Private mTableType As EnumWADDTSTableType
    Private mRow As DataRow
    ' For events, ADO.Net Dataset don't share Data, at moment
    Private WithEvents mTable As DataTable


    ''' <summary>
    ''' Set while this control writes the row, so its own RowChanged echo is ignored instead of
    ''' being parsed back into Value, and while it shows a row change, so the number shown is
    ''' not written back over the row's value (and its unit).
    ''' </summary>
    Private mChanging As Boolean = False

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
                Try
                    ' Element values are assigned as text, while style values go through ParseInt.
                    Me.Text = rows(0)("VALUE")
                Catch ex As Exception
                    Me.Text = "Access Error!"
                End Try
                mRow = rows(0)

                mTable = mRow.Table
            End If

        Else
            rows = iBuffer.dtsPropertiesStyles.STYLE.Select("Propertyname = '" & iPropertyname & "'")
            If rows Is Nothing _
                OrElse rows.Length = 0 Then
                Enabled = False
                Return
            Else
                If rows.Length > 1 Then
                    common.appl.Log.Debug.Fail("Non unique Propertyname: " & iPropertyname, "")
                End If
                Enabled = True
                Try
                    Me.Value = ParseInt(rows(0)("VALUE"))
                Catch ex As Exception
                    Me.Text = "Access Error!"
                End Try
                mRow = rows(0)

                mTable = mRow.Table

            End If
        End If
    End Sub


    ''' <summary>
    ''' An assigned Text counts as an edit, so Value follows it at once, as on .NET (Mono's
    ''' UpDownBase keeps the old Value until the box is validated).
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        UserEdit = True
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' Both this handler and ValueChanged write Value as a decimal string to the bound row.
    ''' </summary>
    Private Sub WADHTMLDTSBoundTextedit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If mRow Is Nothing OrElse mChanging Then
            Return
        End If
        mChanging = True

        If mTableType = EnumWADDTSTableType.Elements Then
            CType(mRow, WADHTMLElementProperties.ELEMENTRow).VALUE = Value.ToString
        Else
            CType(mRow, WADHTMLElementProperties.STYLERow).VALUE = Value.ToString
        End If

        mChanging = False
    End Sub

    Private Sub mTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mTable.RowChanged
        If mChanging Then
            Return
        End If
        If e.Row Is mRow Then
            mChanging = True
            ' A null VALUE, or one outside Minimum and Maximum, shows the error text as in
            ' BindProperty.
            Try
                If mTableType = EnumWADDTSTableType.Elements Then
                    Value = ParseInt(CType(mRow, WADHTMLElementProperties.ELEMENTRow).VALUE)
                Else
                    Value = ParseInt(CType(mRow, WADHTMLElementProperties.STYLERow).VALUE)
                End If
            Catch ex As Exception
                Me.Text = "Access Error!"
            End Try
            mChanging = False
        End If
    End Sub

    Private Sub WADHTMLDTSBoundNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ValueChanged
        If mRow Is Nothing OrElse mChanging Then
            Return
        End If
        mChanging = True

        If mTableType = EnumWADDTSTableType.Elements Then
            CType(mRow, WADHTMLElementProperties.ELEMENTRow).VALUE = Value.ToString
        Else
            CType(mRow, WADHTMLElementProperties.STYLERow).VALUE = Value.ToString
        End If

        mChanging = False
    End Sub

    ''' <summary>
    ''' Reads only the leading run of ASCII-style digits. "12px" gives 12, while "px", "" and "-5"
    ''' give 0. A run too long for Integer makes Integer.Parse throw.
    ''' </summary>
    Private Shared Function ParseInt(ByVal iString As String) As Integer
        If iString = String.Empty Then
            Return 0
        End If
        Dim index As Integer = 0
        While index < iString.Length AndAlso _
            Char.IsDigit(iString.Chars(index))
            index += 1
        End While
        If index = 0 Then
            Return 0
        Else
            Return Integer.Parse(iString.Substring(0, index))
        End If
    End Function

End Class
