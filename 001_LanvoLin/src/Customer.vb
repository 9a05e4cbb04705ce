''' <summary>
''' Typed table of customers, written by hand in the shape of the generated Basket set. A column read
''' before it is set (DBNull) throws InvalidCastException.
''' </summary>
Public Class Customer
    Public Class CustomerDataTable
        Inherits TypedTableBase(Of CustomerRow)

        Public Sub New()
            TableName = "Customer"
            Columns.Add("ID", GetType(String))
            Columns.Add("Login", GetType(String))
            Columns.Add("Password", GetType(String))
            Columns.Add("FirstName", GetType(String))
            Columns.Add("LastName", GetType(String))
            Columns.Add("BaseContact", GetType(String))
            Columns.Add("WWW", GetType(String))
            Columns.Add("Email", GetType(String))
            Columns.Add("GroupName", GetType(String))
            Columns.Add("CustomerGroupID", GetType(Integer))
            Columns.Add("OfferListID", GetType(Integer))
            Columns.Add("GroupDiscount", GetType(Decimal))
            Columns.Add("RegistrationDate", GetType(Date))
            Columns.Add("Subscribed4News", GetType(Boolean))
        End Sub

        Public Function NewCustomerRow() As CustomerRow
            Return CType(NewRow(), CustomerRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CustomerRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(CustomerRow)
        End Function
    End Class

    Public Class CustomerRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As String
            Get
                Return CStr(Me("ID"))
            End Get
            Set(ByVal value As String)
                Me("ID") = value
            End Set
        End Property

        Public Property Login() As String
            Get
                Return CStr(Me("Login"))
            End Get
            Set(ByVal value As String)
                Me("Login") = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return CStr(Me("Password"))
            End Get
            Set(ByVal value As String)
                Me("Password") = value
            End Set
        End Property

        Public Property FirstName() As String
            Get
                Return CStr(Me("FirstName"))
            End Get
            Set(ByVal value As String)
                Me("FirstName") = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return CStr(Me("LastName"))
            End Get
            Set(ByVal value As String)
                Me("LastName") = value
            End Set
        End Property

        Public Property BaseContact() As String
            Get
                Return CStr(Me("BaseContact"))
            End Get
            Set(ByVal value As String)
                Me("BaseContact") = value
            End Set
        End Property

        Public Property WWW() As String
            Get
                Return CStr(Me("WWW"))
            End Get
            Set(ByVal value As String)
                Me("WWW") = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return CStr(Me("Email"))
            End Get
            Set(ByVal value As String)
                Me("Email") = value
            End Set
        End Property

        Public Property GroupName() As String
            Get
                Return CStr(Me("GroupName"))
            End Get
            Set(ByVal value As String)
                Me("GroupName") = value
            End Set
        End Property

        Public Property CustomerGroupID() As Integer
            Get
                Return CInt(Me("CustomerGroupID"))
            End Get
            Set(ByVal value As Integer)
                Me("CustomerGroupID") = value
            End Set
        End Property

        Public Property OfferListID() As Integer
            Get
                Return CInt(Me("OfferListID"))
            End Get
            Set(ByVal value As Integer)
                Me("OfferListID") = value
            End Set
        End Property

        Public Property GroupDiscount() As Decimal
            Get
                Return CDec(Me("GroupDiscount"))
            End Get
            Set(ByVal value As Decimal)
                Me("GroupDiscount") = value
            End Set
        End Property

        Public Property RegistrationDate() As Date
            Get
                Return CDate(Me("RegistrationDate"))
            End Get
            Set(ByVal value As Date)
                Me("RegistrationDate") = value
            End Set
        End Property

        Public Property Subscribed4News() As Boolean
            Get
                Return CBool(Me("Subscribed4News"))
            End Get
            Set(ByVal value As Boolean)
                Me("Subscribed4News") = value
            End Set
        End Property
    End Class
End Class
