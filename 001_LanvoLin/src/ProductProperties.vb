Public Class ProductProperties
    Public Class ProductPropertiesDataTable
        Inherits TypedTableBase(Of ProductPropertiesRow)

        Public Sub New()
            TableName = "ProductProperties"
            Columns.Add("Name", GetType(String))
            Columns.Add("Value", GetType(String))
        End Sub

        Public Function NewProductPropertiesRow() As ProductPropertiesRow
            Return CType(NewRow(), ProductPropertiesRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ProductPropertiesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ProductPropertiesRow)
        End Function
    End Class

    Public Class ProductPropertiesRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Name() As String
            Get
                Return CStr(Me("Name"))
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return CStr(Me("Value"))
            End Get
            Set(ByVal value As String)
                Me("Value") = value
            End Set
        End Property
    End Class
End Class
