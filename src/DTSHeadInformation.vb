''' <summary>
''' Typed DataSet of a page head's style sheets (STYLESHEET): the sheet's index in the
''' document, its HREF and MEDIA. Rows added in the grid have no index.
''' </summary>
Public Class DTSHeadInformation
    Inherits DataSet

    ''' <summary>
    ''' The typed property and the Tables collection hold the same table instance, which the
    ''' constructor adds.
    ''' </summary>
    Public ReadOnly Property STYLESHEET As New STYLESHEETDataTable

    Public Sub New()
        DataSetName = "DTSHeadInformation"
        Tables.Add(STYLESHEET)
    End Sub

    Public Class STYLESHEETDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "STYLESHEET"
            Columns.Add("SHEETINDEX", GetType(Integer))
            Columns.Add("HREF", GetType(String))
            Columns.Add("MEDIA", GetType(String))
        End Sub

        ''' <summary>
        ''' The values go in column order SHEETINDEX, HREF, MEDIA; the cast holds because
        ''' NewRowFromBuilder makes every row a STYLESHEETRow.
        ''' </summary>
        Public Function AddSTYLESHEETRow(ByVal SHEETINDEX As Integer, ByVal HREF As String, ByVal MEDIA As String) As STYLESHEETRow
            Return CType(Rows.Add(SHEETINDEX, HREF, MEDIA), STYLESHEETRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New STYLESHEETRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(STYLESHEETRow)
        End Function

        ''' <summary>
        ''' This makes Clone and Copy of the table yield this typed table again.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New STYLESHEETDataTable
        End Function
    End Class

    Public Class STYLESHEETRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public ReadOnly Property HREF As String
            Get
                ' The getter throws StrongTypingException on a null cell, so IsHREFNull is to be
                ' tested first.
                Return WADHTMLElementProperties.Typed(Of String)(Me, "HREF")
            End Get
        End Property

        Public ReadOnly Property MEDIA As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "MEDIA")
            End Get
        End Property

        Public Function IsHREFNull() As Boolean
            Return IsNull("HREF")
        End Function

        Public Function IsMEDIANull() As Boolean
            Return IsNull("MEDIA")
        End Function
    End Class

End Class
