''' <summary>
''' SqlDataAdapter.Fill matches the view's PriceRange and PercentDiscount columns by name.
''' </summary>
Public Class OrderPriceDiscount
    Public Class OrderPriceDiscountDataTable
        Inherits TypedTableBase(Of OrderPriceDiscountRow)

        Public Sub New()
            TableName = "OrderPriceDiscount"
            Columns.Add("PriceRange", GetType(Decimal))
            Columns.Add("PercentDiscount", GetType(Decimal))
        End Sub

        Public Function NewOrderPriceDiscountRow() As OrderPriceDiscountRow
            Return CType(NewRow(), OrderPriceDiscountRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrderPriceDiscountRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(OrderPriceDiscountRow)
        End Function
    End Class

    Public Class OrderPriceDiscountRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property PriceRange() As Decimal
            Get
                Return CDec(Me("PriceRange"))
            End Get
            Set(ByVal value As Decimal)
                Me("PriceRange") = value
            End Set
        End Property

        Public Property PercentDiscount() As Decimal
            Get
                Return CDec(Me("PercentDiscount"))
            End Get
            Set(ByVal value As Decimal)
                Me("PercentDiscount") = value
            End Set
        End Property
    End Class
End Class
