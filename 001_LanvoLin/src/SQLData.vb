' Wraps the shop's SQL Server stored procedures and ad-hoc queries for catalog flags, countries,
' contacts, customers and orders as independent shared methods, with no state kept between calls.
' Writers bind their inputs as command parameters and send empty optional strings as DBNull.
' Readers copy rows into typed DataTables and replace nulls or unread columns with placeholders.
' The order-history readers work in two phases on one connection: they first load header rows,
' close that reader, then run further procedures per row to add product names and customer
' details. Some methods read the Currency rows from the web session, and two write error flags
' into it.
Imports Microsoft.VisualBasic

Imports System.Data.SqlClient
Imports System.Web

Imports Lanvolin.Core

''' <summary>
''' Shared data-access helpers over SQL Server. Each method opens its own connection from
''' LanvoLin.Connection.GetConnectionString. Errors are logged through Debug.LogError rather than
''' thrown: functions then return Nothing, or "" where noted, and subs return silently.
''' </summary>
Public Class SQLData
    ''' <summary>
    ''' Returns the scalar the category procedure yields for the product. When there is no row,
    ''' ExecuteScalar gives Nothing, which passes straight through. A DBNull result cannot be
    ''' implicitly converted to String, so it raises an error and takes the catch path, which also
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetProductCategoryID(ByVal ProductID As String) As String
        Dim res As String = ""
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As New SqlCommand
        Try
            With cmd
                .Connection = conn
                .CommandText = "[Catalog].[sp_GetProductCategoryID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", ProductID)
            End With
            conn.Open()
            ' Closing before Return matters because the success path has no Finally; only the
            ' catch closes the connection otherwise.
            res = cmd.ExecuteScalar()
            conn.Close()
            Return res
        Catch e As Exception
            Debug.LogError(e, ProductID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Yields the photo description, mapping a database NULL to "" so callers can tell a stored
    ''' NULL ("") apart from a failure (Nothing). A missing row makes ExecuteScalar return Nothing,
    ''' which is not DBNull, so Nothing is returned for that case too.
    ''' </summary>
    Public Shared Function GetProductPhotoDescription(ByVal ProductPhotoID As Integer) As String
        Dim res As String
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As New SqlCommand
        Try
            With cmd
                .Connection = conn
                .CommandText = "[Catalog].[sp_GetProductPhotoDescription]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductPhotoID", ProductPhotoID)
                conn.Open()
                ' The procedure is executed once for the null test and again to fetch the value,
                ' so both calls must see the same data for the result to be consistent.
                If .ExecuteScalar IsNot DBNull.Value Then
                    res = .ExecuteScalar
                Else
                    res = ""
                End If
                conn.Close()
            End With
            Return res
        Catch e As Exception
            Debug.LogError(e, ProductPhotoID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads the whole discount view into its typed table sorted by PriceRange, so rows come back
    ''' in ascending range order for callers that scan price bands.
    ''' </summary>
    Public Shared Function GetOrderPriceDiscount() As OrderPriceDiscount.OrderPriceDiscountDataTable
        Try
            Dim data As New OrderPriceDiscount.OrderPriceDiscountDataTable
            Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString())
            ' The connection is never opened here: SqlDataAdapter.Fill opens a closed connection
            ' itself and closes it again when it finishes.
            Dim da As New SqlDataAdapter("SELECT * FROM [Order].[view_GetOrderPriceDiscount] ORDER BY PriceRange", conn)
            da.Fill(data)
            Return data
        Catch e As Exception
            Debug.LogError(e, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the flag-insert procedure for one product in one category; any failure is logged and
    ''' swallowed, so callers get no signal that the insert did not happen.
    ''' </summary>
    Public Shared Sub InsertFlagProduct(ByVal CategoryID As String, ByVal ProductID As String)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Catalog].[sp_InsertFlagProduct]"
                .CommandType = CommandType.StoredProcedure
                ' Parameters are matched to the procedure by name, so the order in which ProductID
                ' and CategoryID are added does not matter.
                .Parameters.AddWithValue("@ProductID", ProductID)
                .Parameters.AddWithValue("@CategoryID", CategoryID)
                .ExecuteNonQuery()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, CategoryID, ProductID)
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a product's flag through the procedure keyed only on ProductID, so it is not limited
    ''' to one category. Failures are logged and swallowed.
    ''' </summary>
    Public Shared Sub DeleteFlagProduct(ByVal ProductID As String)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Catalog].[sp_DeleteFlagProduct]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ProductID", ProductID)
                .ExecuteNonQuery()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, ProductID)
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets an order's status by ID. On failure it leaves errOnAsax and errMessage in the session
    ''' for page code to pick up, because the exception itself is not rethrown.
    ''' </summary>
    Public Shared Sub ChangeOrderStatus(ByVal OrderID As Integer, ByVal StatusID As Integer)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try

            Dim cmd As SqlCommand
            Try
                conn.Open()
                cmd = New SqlCommand
                With cmd
                    .Connection = conn
                    .CommandText = "[Order].[sp_GetChangeOrderStatus]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@OrderID", OrderID)
                    .Parameters.AddWithValue("@OrderStatusID", StatusID)
                    .ExecuteNonQuery()
                End With
                conn.Close()
            Catch e As Exception
                ' HttpContext.Current must be non-null with session state enabled. Outside a
                ' request, this line throws inside the catch, and that exception escapes the
                ' method.
                HttpContext.Current.Session("errOnAsax") = True
                HttpContext.Current.Session("errMessage") = e.Message + " at ChangeOrderStatus"
                Debug.LogError(e, OrderID, StatusID)
            End Try
        Finally
            ' The outer Finally closes the connection on both paths; Close on an already closed
            ' SqlConnection does nothing, so the earlier Close is harmless.
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a country's three-letter ISO code by its name. Unlike GetCountryISO2, failure here
    ''' yields "" rather than Nothing, and session error flags are set as well.
    ''' </summary>
    Public Shared Function GetCountryISO3(ByVal Country As String) As String
        Dim res As String = ""
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            Try
                conn.Open()
                cmd = New SqlCommand
                With cmd
                    .Connection = conn
                    .CommandText = "[Customers].[sp_GetCountryISO3ByName]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@Country", Country)
                    ' If the procedure finds no country, ExecuteScalar returns Nothing and the
                    ' result is Nothing, not "".
                    res = .ExecuteScalar()
                End With
                conn.Close()
            Catch e As Exception
                Debug.LogError(e, Country)
                res = ""
                HttpContext.Current.Session("errOnAsax") = True
                HttpContext.Current.Session("errMessage") = e.Message + " at ChangeOrderStatus"
            End Try
        Finally
            conn.Close()
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Looks up the two-letter ISO code by country name. No matching row gives Nothing, and so does
    ''' any failure, including a DBNull scalar that cannot be converted to String.
    ''' </summary>
    Public Shared Function GetCountryISO2(ByVal Country As String) As String
        Dim res As String = ""
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Customers].[sp_GetCountryISO2ByName]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Country", Country)
                res = .ExecuteScalar()
            End With
            conn.Close()
            Return res
        Catch e As Exception
            Debug.LogError(e, Country)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the temporary order line for a customer and product pair through the procedure;
    ''' errors are logged with both keys and otherwise ignored.
    ''' </summary>
    Public Shared Sub DeleteTempOrder(ByVal CustomerID As String, ByVal ProductID As String)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Order].[sp_DeleteTEMPOrder]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .Parameters.AddWithValue("@ProductID", ProductID)
                .ExecuteNonQuery()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, CustomerID, ProductID)
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a customer by ID through the procedure; whatever related rows are removed is decided
    ''' there. A failure is only logged.
    ''' </summary>
    Public Shared Sub DeleteCustomer(ByVal CustomerID As String)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Customers].[sp_DeleteCustomer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .ExecuteNonQuery()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, CustomerID)
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets or clears a customer's base contact. An empty ID is sent as NULL to clear the link.
    ''' </summary>
    Public Shared Sub ChangeBaseContact(ByVal CustomerID As String, ByVal BaseContactID As String)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Customers].[sp_ChangeCustomerBaseContact]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                ' In VB, a Nothing string compares equal to "", so a Nothing BaseContactID also
                ' sends DBNull instead of raising an error.
                If BaseContactID = "" Then
                    .Parameters.AddWithValue("@BaseContactID", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@BaseContactID", BaseContactID)
                End If
                .ExecuteNonQuery()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, CustomerID, BaseContactID)
            conn.Close()
        End Try
    End Sub

    Public Shared Sub DeleteContact(ByVal BaseContactID As String)
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Dim cmd As SqlCommand
        Try
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Customers].[sp_DeleteCustomerContact]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ContactID", BaseContactID)
                .ExecuteNonQuery()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, BaseContactID)
            conn.Close()
        End Try
    End Sub

    Public Shared Function GetCustomerContacts(ByVal CustomerID As String) As CustomerContact.CustomerContactDataTable
        Dim data As New CustomerContact.CustomerContactDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            Dim reader As SqlDataReader
            Dim dr As CustomerContact.CustomerContactRow
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Customers].[sp_GetCustomerContact]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGuid", CustomerID)
                reader = .ExecuteReader()
                While reader.Read()
                    dr = data.NewCustomerContactRow
                    With dr
                        ' The ID column is stringified, so a GUID or numeric key both fit the
                        ' row's string field.
                        .ID = reader("ID").ToString
                        .CustomerGuid = CustomerID
                        ' Name, Country, City, Address and Email are assigned directly. A NULL in
                        ' any of them fails the conversion and sends the whole call to the catch,
                        ' which returns Nothing.
                        .Name = reader("Name")
                        .Country = reader("Country")
                        .City = reader("City")
                        .Address = reader("Address")
                        .Email = reader("Email")
                        ' Optional columns Zone, Zip, Telephone, Fax and ICQ become "-" when NULL,
                        ' so every row carries a displayable value.
                        If reader("Zone") Is DBNull.Value Then
                            .Zone = "-"
                        Else
                            .Zone = reader("Zone")
                        End If
                        If reader("Zip") Is DBNull.Value Then
                            .Zip = "-"
                        Else
                            .Zip = reader("Zip")
                        End If
                        If reader("Telephone") Is DBNull.Value Then
                            .Phone = "-"
                        Else
                            .Phone = reader("Telephone")
                        End If
                        If reader("Fax") Is DBNull.Value Then
                            .Fax = "-"
                        Else
                            .Fax = reader("Fax")
                        End If
                        If reader("ICQ") Is DBNull.Value Then
                            .ICQ = "-"
                        Else
                            .ICQ = reader("ICQ")
                        End If
                    End With
                    ' A row from NewCustomerContactRow belongs to the table but is not in it until
                    ' it is added here.
                    data.Rows.Add(dr)
                End While
                reader.Close()
            End With
            conn.Close()
            Return data
        Catch e As Exception
            Debug.LogError(e, CustomerID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one customer's order headers for a given order, then attaches each order's item names.
    ''' Header loading finishes before the per-order queries start because the connection can hold
    ''' only one open reader.
    ''' </summary>
    Public Shared Function GetCustomerOrderHistory(ByVal CustomerID As String, ByVal OrderID As Integer) As OrderHistory.OrderHistoryDataTable
        Dim data As New OrderHistory.OrderHistoryDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            Dim reader As SqlDataReader
            Dim dr As OrderHistory.OrderHistoryRow
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Order].[sp_GetCustomerOrderHistory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                .Parameters.AddWithValue("@OrderID", OrderID)
                reader = .ExecuteReader()
                While reader.Read()
                    dr = data.NewOrderHistoryRow
                    With dr
                        .OrderID = reader("OrderID")
                        .ShippingMethod = reader("ShippingMethod")
                        .PaymentType = reader("PaymentType")
                        .Status = reader("StatusName")
                        ' The stored Sum is reduced by OrderDiscount percent. For example, Sum 200
                        ' with OrderDiscount 15 gives 200 - 200 / 100 * 15 = 200 - 30 = 170.
                        .Sum = reader("Sum") - reader("Sum") / 100 * reader("OrderDiscount")
                        .OrderDate = reader("OrderDate")
                        .ProductsHTML = ""
                        .CurrencyCode = reader("CurrencyCode")
                        .CurrencyValue = reader("CurrencyValue")
                    End With
                    data.Rows.Add(dr)
                End While
                ' The reader must be closed here; otherwise the next ExecuteReader on the same
                ' connection fails because a reader is still open.
                reader.Close()
                Dim i As Integer
                ' The same command object is reused for every order, so its parameters are cleared
                ' each time before @OrderID is rebound.
                For Each row As OrderHistory.OrderHistoryRow In data
                    .CommandText = "[Order].[sp_GetOrderItemsNames]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OrderID", row.OrderID)
                    i = 0
                    reader = .ExecuteReader
                    While reader.Read
                        i += 1
                        ' The counter puts the separator only between names, so items A, B and C
                        ' become "A<br />B<br />C", and an order with no items keeps "".
                        If i > 1 Then
                            row.ProductsHTML += "<br />"
                        End If
                        row.ProductsHTML &= reader("Name")
                    End While
                    reader.Close()
                Next
            End With
            conn.Close()
            Return data
        Catch e As Exception
            Debug.LogError(e, CustomerID, OrderID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists a customer's orders whose status is in the given set, newest first. It builds the
    ''' status filter as text, then resolves the currency display settings from the session for each
    ''' row.
    ''' </summary>
    Public Shared Function GetCustomerOrderHistory(ByVal CustomerID As String, ByVal OrderStatusID As List(Of Integer)) As OrderHistory.OrderHistoryDataTable
        Dim data As New OrderHistory.OrderHistoryDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            Dim reader As SqlDataReader
            Dim dr As OrderHistory.OrderHistoryRow
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "SELECT [Order].[Order].[OrderID], [Order].[Order].[OrderDiscount], [Order].[OrderStatus].[StatusName], [Order].[Order].[Sum], [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, " & _
                               "[Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].ShippingCost, [Order].[Order].PaymentType " & _
                               "FROM [Order].[Order] INNER JOIN [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID "
                ' The customer filter is parameterised, while status IDs are appended as literal
                ' integers, so only digits enter the SQL text.
                .CommandText += "WHERE [Order].[Order].CustomerID = @CustomerID and ("
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                Dim i As Integer
                ' Builds an OR chain inside parentheses. For IDs {2, 5} the text becomes "( …
                ' OrderStatusID = 2 or … OrderStatusID = 5)". An empty list leaves "()", which SQL
                ' Server rejects, so the catch returns Nothing.
                For Each id As Integer In OrderStatusID
                    i += 1
                    .CommandText += "[Order].[Order].OrderStatusID = " & id
                    If i < OrderStatusID.Count Then
                        .CommandText += " or "
                    End If
                Next
                .CommandText += ") ORDER BY [Order].[Order].OrderDate DESC"
                reader = .ExecuteReader()
                While reader.Read()
                    dr = data.NewOrderHistoryRow
                    With dr
                        .OrderID = reader("OrderID")
                        .ShippingMethod = reader("ShippingMethod")
                        .PaymentType = reader("PaymentType")
                        .Status = reader("StatusName")
                        ' Sum is stored as read here; the OrderDiscount reduction applied by the
                        ' other history methods is not performed, and item names are not filled
                        ' in.
                        .Sum = reader("Sum")
                        .OrderDate = reader("OrderDate")
                        .ProductsHTML = ""
                        .CurrencyCode = ""
                        .CurrencyValue = reader("CurrencyValue")
                        .CurrencyIsCodeBefore = False
                        .CurrencyPriceFormat = ""
                        Dim curCode As String = reader("CurrencyCode").ToString()
                        ' Session("Currency") must hold CurrencyRow items. The ISO3 match ignores
                        ' case and surrounding spaces, and a later match overwrites an earlier
                        ' one. If nothing matches, the code stays "", the format stays "" and
                        ' IsCodeBefore stays False. If the session entry is missing, For Each
                        ' throws and the call returns Nothing.
                        For Each _curr As Currency.CurrencyRow In HttpContext.Current.Session("Currency")
                            If _curr.CurrencyISO3.Trim.ToLower = curCode.Trim.ToLower Then
                                .CurrencyIsCodeBefore = _curr.IsCodeBefore
                                .CurrencyPriceFormat = _curr.PriceFormat
                                .CurrencyCode = _curr.Code
                            End If
                        Next
                    End With
                    data.Rows.Add(dr)
                End While
                reader.Close()
            End With
            conn.Close()
        Catch e As Exception
            ' The catch sets data to Nothing and the Finally closes the connection, so the single
            ' Return after the Try reports either the table or Nothing.
            Debug.LogError(e, CustomerID, OrderStatusID)
            data = Nothing
        Finally
            conn.Close()
        End Try
        Return data
    End Function

    ''' <summary>
    ''' Loads the history for one order by ID, adding its item names and customer details. Each
    ''' header row gets two more procedure calls run on the same connection.
    ''' </summary>
    Public Shared Function GetOrderHistory(ByVal OrderID As Integer) As OrderHistory.OrderHistoryDataTable
        Dim data As New OrderHistory.OrderHistoryDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim reader As SqlDataReader
            Dim dr As OrderHistory.OrderHistoryRow
            conn.Open()
            Dim cmd As New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Order].[sp_GetOrderHistory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", OrderID)
                reader = .ExecuteReader()
                While reader.Read()
                    dr = data.NewOrderHistoryRow
                    With dr
                        .OrderID = reader("OrderID")
                        .ShippingMethod = reader("ShippingMethod")
                        .PaymentType = reader("PaymentType")
                        .Status = reader("StatusName")
                        ' Applies the same percentage reduction as the customer history: for
                        ' example, Sum 80 with OrderDiscount 10 gives 80 - 8 = 72.
                        .Sum = reader("Sum") - reader("Sum") / 100 * reader("OrderDiscount")
                        .OrderDate = reader("OrderDate")
                        .ProductsHTML = ""
                        .CurrencyCode = reader("CurrencyCode")
                        .CurrencyValue = reader("CurrencyValue")
                    End With
                    data.Rows.Add(dr)
                End While
                reader.Close()
                Dim i As Integer
                For Each row As OrderHistory.OrderHistoryRow In data
                    .CommandText = "[Order].[sp_GetOrderItemsNames]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OrderID", row.OrderID)
                    i = 0
                    reader = .ExecuteReader
                    While reader.Read
                        i += 1
                        If i > 1 Then
                            row.ProductsHTML += "<br />"
                        End If
                        row.ProductsHTML &= reader("Name")
                    End While
                    reader.Close()
                    ' After closing the item-name reader, the command is pointed at the customer
                    ' lookup for the same order.
                    .CommandText = "[Order].[sp_GetCustomerByOrderID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OrderID", row.OrderID)
                    reader = .ExecuteReader()
                    ' If the lookup returns more than one row, the last one read supplies
                    ' CustomerID and the names. If it returns none, those fields keep their
                    ' defaults.
                    While reader.Read()
                        row.CustomerID = reader("ID").ToString()
                        row.CustomerFirstName = reader("FirstName")
                        row.CustomerLastName = reader("LastName")
                    End While
                    reader.Close()
                Next
            End With
            conn.Close()
            Return data
        Catch e As Exception
            Debug.LogError(e, OrderID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists all orders whose status is in the given set, with item names and customer details for
    ''' each. An empty list adds no WHERE clause and returns every order.
    ''' </summary>
    Public Shared Function GetOrderHistory(ByVal OrderStatusID As List(Of Integer)) As OrderHistory.OrderHistoryDataTable
        Dim data As New OrderHistory.OrderHistoryDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            Dim reader As SqlDataReader
            Dim dr As OrderHistory.OrderHistoryRow
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, " & _
                               "[Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].PaymentType " & _
                               "FROM [Order].[Order] INNER JOIN [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID "
                ' WHERE is added only when there is at least one ID; the OR chain below then joins
                ' them, so {1, 3} gives "WHERE … = 1 or … = 3".
                If OrderStatusID.Count > 0 Then
                    .CommandText += "WHERE "
                End If
                Dim i As Integer
                For Each id As Integer In OrderStatusID
                    i += 1
                    .CommandText += "[Order].[Order].OrderStatusID = " & id
                    If i < OrderStatusID.Count Then
                        .CommandText += " or "
                    End If
                Next
                ' No ORDER BY is appended, so row order is whatever SQL Server returns.
                reader = .ExecuteReader()
                While reader.Read()
                    dr = data.NewOrderHistoryRow
                    With dr
                        .OrderID = reader("OrderID")
                        .ShippingMethod = reader("ShippingMethod")
                        .PaymentType = reader("PaymentType")
                        .Status = reader("StatusName")
                        .Sum = reader("Sum") - reader("Sum") / 100 * reader("OrderDiscount")
                        .OrderDate = reader("OrderDate")
                        .ProductsHTML = ""
                        .CurrencyCode = reader("CurrencyCode")
                        .CurrencyValue = reader("CurrencyValue")
                    End With
                    data.Rows.Add(dr)
                End While
                reader.Close()
                ' The counter i is reset for each order before counting names, because the same
                ' variable also served as the status counter above.
                For Each row As OrderHistory.OrderHistoryRow In data
                    .CommandText = "[Order].[sp_GetOrderItemsNames]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OrderID", row.OrderID)
                    i = 0
                    reader = .ExecuteReader
                    While reader.Read
                        i += 1
                        If i > 1 Then
                            row.ProductsHTML += "<br />"
                        End If
                        row.ProductsHTML &= reader("Name")
                    End While
                    reader.Close()
                    .CommandText = "[Order].[sp_GetCustomerByOrderID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@OrderID", row.OrderID)
                    reader = .ExecuteReader()
                    While reader.Read()
                        row.CustomerID = reader("ID").ToString()
                        row.CustomerFirstName = reader("FirstName")
                        row.CustomerLastName = reader("LastName")
                    End While
                    reader.Close()
                Next
            End With
            conn.Close()
            Return data
        Catch e As Exception
            Debug.LogError(e, OrderStatusID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads an order's line items into an OrderItem table, with currency display settings taken
    ''' from the session rows in the same way as the status-filtered customer history.
    ''' </summary>
    Public Shared Function GetOrderItems(ByVal OrderID As String) As OrderItem.OrderItemDataTable
        Dim data As New OrderItem.OrderItemDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            Dim reader As SqlDataReader
            Dim dr As OrderItem.OrderItemRow
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Order].[sp_GetOrderItems]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", OrderID)
                reader = .ExecuteReader()
                While reader.Read()
                    dr = data.NewOrderItemRow
                    With dr
                        .Name = reader("Name").ToString
                        ' Price, Quantity and CurrencyValue are converted with ToString, so their
                        ' text depends on the current culture's number format.
                        .Price = reader("Price").ToString
                        .Amount = reader("Quantity").ToString
                        .Discount = reader("Discount")
                        .CurrencyCode = ""
                        .CurrencyValue = reader("CurrencyValue").ToString
                        .CurrencyIsCodeBefore = False
                        .CurrencyPriceFormat = ""
                        Dim curCode As String = reader("CurrencyCode").ToString()
                        ' The lookup needs Session("Currency") to exist and hold CurrencyRow
                        ' items. With no match, the item keeps an empty code and format.
                        For Each _curr As Currency.CurrencyRow In HttpContext.Current.Session("Currency")
                            If _curr.CurrencyISO3.Trim.ToLower = curCode.Trim.ToLower Then
                                .CurrencyIsCodeBefore = _curr.IsCodeBefore
                                .CurrencyPriceFormat = _curr.PriceFormat
                                .CurrencyCode = _curr.Code
                            End If
                        Next
                    End With
                    data.Rows.Add(dr)
                End While
                reader.Close()
            End With
            conn.Close()
        Catch e As Exception
            Debug.LogError(e, OrderID)
            ' Any failure, including a missing currency session, yields Nothing after the Finally
            ' closes the connection.
            data = Nothing
        Finally
            conn.Close()
        End Try
        Return data
    End Function

    ''' <summary>
    ''' Searches customers by optional prefix filters and returns them sorted by Login. Blank
    ''' strings and a CustomerGroupID of -1 mean that filter is skipped.
    ''' </summary>
    Public Shared Function GetCustomer(ByVal Login As String, ByVal FirstName As String, ByVal LastName As String, ByVal Email As String, ByVal CustomerGroupID As Integer) As Customer.CustomerDataTable
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim data As New Customer.CustomerDataTable
            conn.Open()
            Dim cmd As New SqlCommand

            With cmd
                .Connection = conn
                .CommandText = "SELECT Customers.Customer.*, Customers.CustomerGroup.GroupName FROM  Customers.Customer INNER JOIN  Customers.CustomerGroup ON Customers.Customer.CustomerGroupID = Customers.CustomerGroup.CustomerGroupID"
                Dim i As Integer
                ' The counter i decides whether a filter opens the WHERE clause or is joined with
                ' "and". For FirstName "An" and Email "a" the text becomes " WHERE FirstName Like
                ' @FirstName + '%' and Email Like @Email + '%'". Trim is used only for the
                ' emptiness test; the untrimmed value is bound. A Nothing argument throws on Trim
                ' and the call returns Nothing.
                If Login.Trim <> "" Then
                    i += 1
                    If i = 1 Then
                        .CommandText += " WHERE Login Like @Login + '%'"
                    Else
                        ' Login is checked first, so i is always 1 at this point and the WHERE
                        ' branch is the one taken.
                        .CommandText += " Login Like @Login + '%'"
                    End If
                    .Parameters.AddWithValue("@Login", Login)
                End If
                If FirstName.Trim <> "" Then
                    i += 1
                    If i = 1 Then
                        .CommandText += " WHERE FirstName Like @FirstName + '%'"
                    Else
                        .CommandText += " and FirstName Like @FirstName + '%'"
                    End If
                    .Parameters.AddWithValue("@FirstName", FirstName)
                End If
                If LastName.Trim <> "" Then
                    i += 1
                    If i = 1 Then
                        .CommandText += " WHERE LastName Like @LastName + '%'"
                    Else
                        .CommandText += " and LastName Like @LastName + '%'"
                    End If
                    .Parameters.AddWithValue("@LastName", LastName)
                End If
                If Email.Trim <> "" Then
                    i += 1
                    If i = 1 Then
                        .CommandText += " WHERE Email Like @Email + '%'"
                    Else
                        .CommandText += " and Email Like @Email + '%'"
                    End If
                    .Parameters.AddWithValue("@Email", Email)
                End If

                ' The group ID is an Integer, so appending it as text adds only digits to the
                ' query.
                If CustomerGroupID <> -1 Then
                    i += 1
                    If i = 1 Then
                        .CommandText += " WHERE Customer.CustomerGroupID =" & CustomerGroupID
                    Else
                        .CommandText += " and Customer.CustomerGroupID =" & CustomerGroupID
                    End If
                End If
                .CommandText += " ORDER BY Customers.Customer.Login"
                Dim reader As SqlDataReader = .ExecuteReader()
                Dim dr As Customer.CustomerRow
                While (reader.Read())
                    dr = data.NewCustomerRow()
                    With dr
                        .Login = reader("Login")
                        .FirstName = reader("FirstName")
                        .LastName = reader("LastName")
                        ' Password, OfferListID, BaseContact, GroupDiscount and WWW are not read
                        ' from the result and are filled with fixed placeholders instead.
                        .Password = ""
                        .OfferListID = 0
                        .BaseContact = ""
                        .CustomerGroupID = reader("CustomerGroupID")
                        .Email = reader("Email")
                        .GroupDiscount = 0
                        .GroupName = reader("GroupName")
                        .ID = reader("ID").ToString
                        .RegistrationDate = reader("RegistrationDateTime")
                        .WWW = ""
                        .Subscribed4News = reader("Subscribed4News")
                    End With

                    data.Rows.Add(dr)
                End While
                reader.Close()
            End With
            conn.Close()
            Return data
        Catch e As Exception
            Debug.LogError(e, Login, FirstName, LastName, Email, CustomerGroupID)
            conn.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the SQL text of a customer search without running it, for callers that execute it
    ''' themselves. It uses the same optional filters as GetCustomer but orders results newest
    ''' registration first. On failure, for instance a Nothing argument, it returns "".
    ''' </summary>
    Public Shared Function GetCustomer_cmd(ByVal Login As String, ByVal FirstName As String, ByVal LastName As String, ByVal Email As String, ByVal CustomerGroupID As Integer) As String
        Try
            Dim cmd As String = ""
            cmd = "SELECT Customers.Customer.ID, Customers.Customer.ID2, Customers.Customer.CustomerGroupID, Customers.Customer.Login, Customers.Customer.Password, Customers.Customer.FirstName, Customers.Customer.LastName, Customers.Customer.BaseContact, Customers.Customer.WWW, Customers.Customer.RegistrationDateTime as RegistrationDateTime, Customers.Customer.RegistrationDateTime, Customers.Customer.Subscribed4News, Customers.Customer.Email, Customers.CustomerGroup.GroupName FROM Customers.Customer INNER JOIN Customers.CustomerGroup ON Customers.Customer.CustomerGroupID = Customers.CustomerGroup.CustomerGroupID "
            Dim i As Integer
            If Login.Trim <> "" Then
                i += 1
                If i = 1 Then
                    ' Values are inlined between single quotes with each quote doubled, so O'Neil
                    ' becomes 'O''Neil%' and the prefix match is kept.
                    cmd += " WHERE Login Like '" & Login.Replace("'", "''") & "%'"
                Else
                    cmd += " Login Like '" & Login.Replace("'", "''") & "%'"
                End If
            End If
            If FirstName.Trim <> "" Then
                i += 1
                If i = 1 Then
                    cmd += " WHERE FirstName Like '" & FirstName.Replace("'", "''") & "%'"
                Else
                    cmd += " and FirstName Like '" & FirstName.Replace("'", "''") & "%'"
                End If
            End If
            If LastName.Trim <> "" Then
                i += 1
                If i = 1 Then
                    cmd += " WHERE LastName Like '" & LastName.Replace("'", "''") & "%'"
                Else
                    cmd += " and LastName Like '" & LastName.Replace("'", "''") & "%'"
                End If
            End If
            If Email.Trim <> "" Then
                i += 1
                If i = 1 Then
                    cmd += " WHERE Email Like '" & Email.Replace("'", "''") & "%'"
                Else
                    cmd += " and Email Like '" & Email.Replace("'", "''") & "%'"
                End If
            End If

            If CustomerGroupID <> -1 Then
                i += 1
                If i = 1 Then
                    cmd += " WHERE Customer.CustomerGroupID =" & CustomerGroupID
                Else
                    cmd += " and Customer.CustomerGroupID =" & CustomerGroupID
                End If
            End If
            ' Descending registration time puts the most recently registered customers first.
            cmd += " ORDER BY Customers.Customer.RegistrationDateTime DESC"
            Return cmd
        Catch e As Exception
            Debug.LogError(e, Login, FirstName, LastName, Email, CustomerGroupID)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates a customer and returns its new ID as text. The password is hashed by
    ''' Secure.GetPasswordHash before it is sent, and blank BaseContactID or WWW values are stored
    ''' as NULL.
    ''' </summary>
    Public Shared Function InsertNewCustomer(ByVal CustomerGroupID As Integer, ByVal Login As String, ByVal Password As String, ByVal FirstName As String, ByVal LastName As String, ByVal BaseContactID As String, ByVal WWW As String, ByVal Subscribed4News As Boolean, ByVal Email As String) As String
        Dim conn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        Try
            Dim cmd As SqlCommand
            ' Now is captured once, so the insert and the following ID lookup use exactly the same
            ' timestamp.
            Dim date1 As DateTime = Now
            conn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = conn
                .CommandText = "[Customers].[sp_InsertCustomer]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                .Parameters.AddWithValue("@Login", Login)
                .Parameters.AddWithValue("@Password", Secure.GetPasswordHash(Password))
                .Parameters.AddWithValue("@FirstName", FirstName)
                .Parameters.AddWithValue("@LastName", LastName)
                If BaseContactID = "" Then
                    .Parameters.AddWithValue("@BaseContact", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@BaseContact", BaseContactID)
                End If
                If WWW = "" Then
                    .Parameters.AddWithValue("@WWW", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@WWW", WWW)
                End If
                .Parameters.AddWithValue("@RegistrationDateTime", date1)
                .Parameters.AddWithValue("@Subscribed4News", Subscribed4News)
                .Parameters.AddWithValue("@Email", Email)
                .ExecuteNonQuery()

                ' The new ID is found again by Login plus that registration time, reusing the
                ' still-open connection and command after clearing the insert parameters.
                .CommandText = "[Customers].[sp_GetCustomerID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@Login", Login)
                .Parameters.AddWithValue("@RegistrationDateTime", date1)
                ' If the lookup finds no row, ExecuteScalar returns Nothing and ToString throws,
                ' so the catch logs the error and returns Nothing even though the insert already
                ' ran.
                Dim CustomerID As String = .ExecuteScalar().ToString
                conn.Close()
                Return CustomerID
            End With

        Catch e As Exception
            Debug.LogError(e, CustomerGroupID, Login, FirstName, LastName, BaseContactID, WWW, Subscribed4News, Email)
            conn.Close()
            Return Nothing
        End Try
    End Function

End Class
