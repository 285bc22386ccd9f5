''' <summary>
''' Typed DataSet of one element's readable properties (ELEMENT) and inline style values (STYLE).
''' Rows hold text; a typed getter throws on a null cell, so callers test IsXNull first.
''' </summary>
Public Class WADHTMLElementProperties
    Inherits DataSet

    Public ReadOnly Property ELEMENT As New ELEMENTDataTable
    Public ReadOnly Property STYLE As New STYLEDataTable

    Public Sub New()
        DataSetName = "WADHTMLElementProperties"
        Tables.Add(ELEMENT)
        Tables.Add(STYLE)
    End Sub

    ''' <summary>
    ''' The typed row getters of this DataSet, DTSHeadInformation and DTSTableStyles all read
    ''' through this. A DBNull cell never reaches the cast: an empty VALUE cell in ELEMENT throws
    ''' with "The value for column 'VALUE' in table 'ELEMENT' is DBNull.".
    ''' </summary>
    Friend Shared Function Typed(Of T)(ByVal iRow As DataRow, ByVal iColumn As String) As T
        If iRow.IsNull(iColumn) Then
            Throw New StrongTypingException("The value for column '" & iColumn & "' in table '" & iRow.Table.TableName & "' is DBNull.", Nothing)
        End If
        ' CType hands a text cell back as it is and unboxes an Integer cell.
        Return CType(iRow(iColumn), T)
    End Function

    Public Class ELEMENTDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "ELEMENT"
            ' Four text columns and a Boolean AVAILABLE; AVAILABLE has no typed getter in
            ' ELEMENTRow and is read through the row's indexer.
            Columns.Add("INTERFACENAME", GetType(String))
            Columns.Add("PROPERTYNAME", GetType(String))
            Columns.Add("TYPE", GetType(String))
            Columns.Add("VALUE", GetType(String))
            Columns.Add("AVAILABLE", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' The values go in column order; the cast holds because NewRowFromBuilder makes every row
        ''' an ELEMENTRow.
        ''' </summary>
        Public Function AddELEMENTRow(ByVal INTERFACENAME As String, ByVal PROPERTYNAME As String, ByVal TYPE As String, ByVal VALUE As String, ByVal AVAILABLE As Boolean) As ELEMENTRow
            Return CType(Rows.Add(INTERFACENAME, PROPERTYNAME, TYPE, VALUE, AVAILABLE), ELEMENTRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ELEMENTRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ELEMENTRow)
        End Function

        ''' <summary>
        ''' This makes Clone and Copy yield an ELEMENTDataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New ELEMENTDataTable
        End Function
    End Class

    Public Class STYLEDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "STYLE"
            Columns.Add("STYLENAME", GetType(String))
            Columns.Add("PROPERTYNAME", GetType(String))
            Columns.Add("TYPE", GetType(String))
            Columns.Add("VALUE", GetType(String))
            ' ISNULL is an ordinary Boolean column of the data and is separate from
            ' DataRow.IsNull, which tests a cell for DBNull.
            Columns.Add("ISNULL", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' The values go in column order STYLENAME, PROPERTYNAME, TYPE, VALUE, ISNULL.
        ''' </summary>
        Public Function AddSTYLERow(ByVal STYLENAME As String, ByVal PROPERTYNAME As String, ByVal TYPE As String, ByVal VALUE As String, ByVal ISNULL As Boolean) As STYLERow
            Return CType(Rows.Add(STYLENAME, PROPERTYNAME, TYPE, VALUE, ISNULL), STYLERow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New STYLERow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(STYLERow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New STYLEDataTable
        End Function
    End Class

    Public Class ELEMENTRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' INTERFACENAME and TYPE have no null test method, so their getters throw on a row where
        ''' those cells are empty.
        ''' </summary>
        Public ReadOnly Property INTERFACENAME As String
            Get
                Return Typed(Of String)(Me, "INTERFACENAME")
            End Get
        End Property

        Public ReadOnly Property PROPERTYNAME As String
            Get
                Return Typed(Of String)(Me, "PROPERTYNAME")
            End Get
        End Property

        Public ReadOnly Property TYPE As String
            Get
                Return Typed(Of String)(Me, "TYPE")
            End Get
        End Property

        ''' <summary>
        ''' VALUE is the only writable cell of the row; reading it throws on DBNull, so IsVALUENull
        ''' is to be tested first.
        ''' </summary>
        Public Property VALUE As String
            Get
                Return Typed(Of String)(Me, "VALUE")
            End Get
            Set(ByVal value As String)
                Me("VALUE") = value
            End Set
        End Property

        Public Function IsPROPERTYNAMENull() As Boolean
            Return IsNull("PROPERTYNAME")
        End Function

        Public Function IsVALUENull() As Boolean
            Return IsNull("VALUE")
        End Function
    End Class

    Public Class STYLERow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' PROPERTYNAME has no null test in this row type, so the getter throws on an empty cell.
        ''' </summary>
        Public ReadOnly Property PROPERTYNAME As String
            Get
                Return Typed(Of String)(Me, "PROPERTYNAME")
            End Get
        End Property

        Public ReadOnly Property TYPE As String
            Get
                Return Typed(Of String)(Me, "TYPE")
            End Get
        End Property

        ''' <summary>
        ''' The setter writes the cell directly; the getter throws on DBNull unless IsVALUENull is
        ''' tested first.
        ''' </summary>
        Public Property VALUE As String
            Get
                Return Typed(Of String)(Me, "VALUE")
            End Get
            Set(ByVal value As String)
                Me("VALUE") = value
            End Set
        End Property

        Public Function IsVALUENull() As Boolean
            Return IsNull("VALUE")
        End Function
    End Class

End Class
