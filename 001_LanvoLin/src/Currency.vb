Public Class Currency
    Public Class CurrencyDataTable
        Inherits TypedTableBase(Of CurrencyRow)

        Public Sub New()
            TableName = "Currency"
            Columns.Add("CurrencyValue", GetType(Decimal))
            Columns.Add("CurrencyISO3", GetType(String))
            Columns.Add("Code", GetType(String))
            Columns.Add("Name", GetType(String))
            Columns.Add("PriceFormat", GetType(String))
            Columns.Add("IsCodeBefore", GetType(Boolean))
        End Sub

        Public Function NewCurrencyRow() As CurrencyRow
            Return CType(NewRow(), CurrencyRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CurrencyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(CurrencyRow)
        End Function
    End Class

    Public Class CurrencyRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property CurrencyValue() As Decimal
            Get
                Return CDec(Me("CurrencyValue"))
            End Get
            Set(ByVal value As Decimal)
                Me("CurrencyValue") = value
            End Set
        End Property

        Public Property CurrencyISO3() As String
            Get
                Return CStr(Me("CurrencyISO3"))
            End Get
            Set(ByVal value As String)
                Me("CurrencyISO3") = value
            End Set
        End Property

        Public Property Code() As String
            Get
                Return CStr(Me("Code"))
            End Get
            Set(ByVal value As String)
                Me("Code") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CStr(Me("Name"))
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property PriceFormat() As String
            Get
                Return CStr(Me("PriceFormat"))
            End Get
            Set(ByVal value As String)
                Me("PriceFormat") = value
            End Set
        End Property

        Public Property IsCodeBefore() As Boolean
            Get
                Return CBool(Me("IsCodeBefore"))
            End Get
            Set(ByVal value As Boolean)
                Me("IsCodeBefore") = value
            End Set
        End Property
    End Class
End Class
