Public Class CustomerContact
    Public Class CustomerContactDataTable
        Inherits TypedTableBase(Of CustomerContactRow)

        Public Sub New()
            TableName = "CustomerContact"
            Columns.Add("ID", GetType(String))
            Columns.Add("CustomerGuid", GetType(String))
            Columns.Add("Name", GetType(String))
            Columns.Add("Country", GetType(String))
            Columns.Add("City", GetType(String))
            Columns.Add("Address", GetType(String))
            Columns.Add("Email", GetType(String))
            Columns.Add("Zone", GetType(String))
            Columns.Add("Zip", GetType(String))
            Columns.Add("Phone", GetType(String))
            Columns.Add("Fax", GetType(String))
            Columns.Add("ICQ", GetType(String))
        End Sub

        Public Function NewCustomerContactRow() As CustomerContactRow
            Return CType(NewRow(), CustomerContactRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CustomerContactRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(CustomerContactRow)
        End Function
    End Class

    Public Class CustomerContactRow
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

        Public Property CustomerGuid() As String
            Get
                Return CStr(Me("CustomerGuid"))
            End Get
            Set(ByVal value As String)
                Me("CustomerGuid") = value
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

        Public Property Country() As String
            Get
                Return CStr(Me("Country"))
            End Get
            Set(ByVal value As String)
                Me("Country") = value
            End Set
        End Property

        Public Property City() As String
            Get
                Return CStr(Me("City"))
            End Get
            Set(ByVal value As String)
                Me("City") = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return CStr(Me("Address"))
            End Get
            Set(ByVal value As String)
                Me("Address") = value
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

        Public Property Zone() As String
            Get
                Return CStr(Me("Zone"))
            End Get
            Set(ByVal value As String)
                Me("Zone") = value
            End Set
        End Property

        Public Property Zip() As String
            Get
                Return CStr(Me("Zip"))
            End Get
            Set(ByVal value As String)
                Me("Zip") = value
            End Set
        End Property

        Public Property Phone() As String
            Get
                Return CStr(Me("Phone"))
            End Get
            Set(ByVal value As String)
                Me("Phone") = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return CStr(Me("Fax"))
            End Get
            Set(ByVal value As String)
                Me("Fax") = value
            End Set
        End Property

        Public Property ICQ() As String
            Get
                Return CStr(Me("ICQ"))
            End Get
            Set(ByVal value As String)
                Me("ICQ") = value
            End Set
        End Property
    End Class
End Class
