''' <summary>
''' Typed DataSet of the user's table styles (TABLESTYLES), column-width patterns
''' (COLUMNPATTERNS) and page-size presets (PAGESIZES), kept in the user table-style file.
''' </summary>
Public Class DTSTableStyles
    Inherits DataSet

    ''' <summary>
    ''' The three tables are added in the constructor in this order, so Tables(0), Tables(1) and
    ''' Tables(2) are TABLESTYLES, COLUMNPATTERNS and PAGESIZES.
    ''' </summary>
    Public ReadOnly Property TABLESTYLES As New TABLESTYLESDataTable
    Public ReadOnly Property COLUMNPATTERNS As New COLUMNPATTERNSDataTable
    Public ReadOnly Property PAGESIZES As New PAGESIZESDataTable

    Public Sub New()
        DataSetName = "DTSTableStyles"
        Tables.Add(TABLESTYLES)
        Tables.Add(COLUMNPATTERNS)
        Tables.Add(PAGESIZES)
    End Sub

    Public Class TABLESTYLESDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "TABLESTYLES"
            ' All five columns hold text; STYLENAME comes first, and positional Rows.Add calls
            ' follow this order.
            For Each lName As String In {"STYLENAME", "TABLECLASSNAME", "THCLASSNAME", "TDCLASSNAME", "TRCLASSNAME"}
                Columns.Add(lName, GetType(String))
            Next
        End Sub

        ''' <summary>
        ''' NewRow gives a row with the table's columns that is not yet in the table; the caller
        ''' still has to add it to Rows.
        ''' </summary>
        Public Function NewTABLESTYLESRow() As TABLESTYLESRow
            Return CType(NewRow(), TABLESTYLESRow)
        End Function

        ''' <summary>
        ''' Every row this table makes is a TABLESTYLESRow, which is what the casts in
        ''' NewTABLESTYLESRow and in callers rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TABLESTYLESRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TABLESTYLESRow)
        End Function

        ''' <summary>
        ''' This makes Clone and Copy yield a TABLESTYLESDataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New TABLESTYLESDataTable
        End Function
    End Class

    Public Class COLUMNPATTERNSDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "COLUMNPATTERNS"
            Columns.Add("NAME", GetType(String))
            Columns.Add("CPATTERN", GetType(String))
        End Sub

        ''' <summary>
        ''' Unlike NewTABLESTYLESRow, this returns a row already added to the table, with the values
        ''' in column order NAME, CPATTERN.
        ''' </summary>
        Public Function AddCOLUMNPATTERNSRow(ByVal NAME As String, ByVal CPATTERN As String) As COLUMNPATTERNSRow
            Return CType(Rows.Add(NAME, CPATTERN), COLUMNPATTERNSRow)
        End Function

        ''' <summary>
        ''' This makes every row a COLUMNPATTERNSRow, so the cast in AddCOLUMNPATTERNSRow holds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New COLUMNPATTERNSRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(COLUMNPATTERNSRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New COLUMNPATTERNSDataTable
        End Function
    End Class

    Public Class PAGESIZESDataTable
        Inherits DataTable

        ''' <summary>
        ''' NAME is text and the four size columns are Integer; with no Add method, rows are added
        ''' through Rows.Add(name, width, height, offsetX, offsetY) in column order.
        ''' </summary>
        Public Sub New()
            TableName = "PAGESIZES"
            Columns.Add("NAME", GetType(String))
            For Each lName As String In {"WIDTH", "HEIGHT", "OFFSETX", "OFFSETY"}
                Columns.Add(lName, GetType(Integer))
            Next
        End Sub

        ''' <summary>
        ''' This makes every row a PAGESIZESRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New PAGESIZESRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(PAGESIZESRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New PAGESIZESDataTable
        End Function
    End Class

    Public Class TABLESTYLESRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' STYLENAME has no IsSTYLENAMENull test, so reading it on a row with an empty cell throws
        ''' StrongTypingException.
        ''' </summary>
        Public Property STYLENAME As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "STYLENAME")
            End Get
            Set(ByVal value As String)
                Me("STYLENAME") = value
            End Set
        End Property

        ''' <summary>
        ''' On a null cell the getter throws; IsTABLECLASSNAMENull tells beforehand.
        ''' </summary>
        Public Property TABLECLASSNAME As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "TABLECLASSNAME")
            End Get
            Set(ByVal value As String)
                Me("TABLECLASSNAME") = value
            End Set
        End Property

        ''' <summary>
        ''' On a null cell the getter throws; IsTHCLASSNAMENull tells beforehand.
        ''' </summary>
        Public Property THCLASSNAME As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "THCLASSNAME")
            End Get
            Set(ByVal value As String)
                Me("THCLASSNAME") = value
            End Set
        End Property

        ''' <summary>
        ''' On a null cell the getter throws; IsTDCLASSNAMENull tells beforehand.
        ''' </summary>
        Public Property TDCLASSNAME As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "TDCLASSNAME")
            End Get
            Set(ByVal value As String)
                Me("TDCLASSNAME") = value
            End Set
        End Property

        ''' <summary>
        ''' On a null cell the getter throws; IsTRCLASSNAMENull tells beforehand.
        ''' </summary>
        Public Property TRCLASSNAME As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "TRCLASSNAME")
            End Get
            Set(ByVal value As String)
                Me("TRCLASSNAME") = value
            End Set
        End Property

        Public Function IsTABLECLASSNAMENull() As Boolean
            Return IsNull("TABLECLASSNAME")
        End Function

        Public Function IsTHCLASSNAMENull() As Boolean
            Return IsNull("THCLASSNAME")
        End Function

        Public Function IsTDCLASSNAMENull() As Boolean
            Return IsNull("TDCLASSNAME")
        End Function

        Public Function IsTRCLASSNAMENull() As Boolean
            Return IsNull("TRCLASSNAME")
        End Function
    End Class

    Public Class COLUMNPATTERNSRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' The row has no typed NAME property; that column is read through the row's indexer.
        ''' </summary>
        Public Property CPATTERN As String
            Get
                Return WADHTMLElementProperties.Typed(Of String)(Me, "CPATTERN")
            End Get
            Set(ByVal value As String)
                Me("CPATTERN") = value
            End Set
        End Property
    End Class

    Public Class PAGESIZESRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' The cell is a boxed Integer, which Typed unboxes; a null cell throws, so IsWIDTHNull is
        ''' to be tested first.
        ''' </summary>
        Public ReadOnly Property WIDTH As Integer
            Get
                Return WADHTMLElementProperties.Typed(Of Integer)(Me, "WIDTH")
            End Get
        End Property

        ''' <summary>
        ''' The getter throws on a null cell; IsHEIGHTNull tells beforehand.
        ''' </summary>
        Public ReadOnly Property HEIGHT As Integer
            Get
                Return WADHTMLElementProperties.Typed(Of Integer)(Me, "HEIGHT")
            End Get
        End Property

        ''' <summary>
        ''' The getter throws on a null cell; IsOFFSETXNull tells beforehand.
        ''' </summary>
        Public ReadOnly Property OFFSETX As Integer
            Get
                Return WADHTMLElementProperties.Typed(Of Integer)(Me, "OFFSETX")
            End Get
        End Property

        ''' <summary>
        ''' The getter throws on a null cell; IsOFFSETYNull tells beforehand.
        ''' </summary>
        Public ReadOnly Property OFFSETY As Integer
            Get
                Return WADHTMLElementProperties.Typed(Of Integer)(Me, "OFFSETY")
            End Get
        End Property

        Public Function IsWIDTHNull() As Boolean
            Return IsNull("WIDTH")
        End Function

        Public Function IsHEIGHTNull() As Boolean
            Return IsNull("HEIGHT")
        End Function

        Public Function IsOFFSETXNull() As Boolean
            Return IsNull("OFFSETX")
        End Function

        Public Function IsOFFSETYNull() As Boolean
            Return IsNull("OFFSETY")
        End Function
    End Class

End Class
