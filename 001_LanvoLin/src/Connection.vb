' Builds the per-session state of the web shop from the database. GetConnectionString chooses the
' connection string, and each method that queries opens its own SqlConnection with it. SetSettings
' reads the settings view and fills session keys for offer lists, discounts, mail addresses, the
' basket and running totals. It then loads the currency table and, through LoadDiscountRages, the
' order price discounts. SetDeafaultValuesForCustomerGroup must write its two session keys before
' SetSettings copies them into OfferListID, GroupDiscount and OfferListIDAdmin.
Option Strict Off

Imports System.Web
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Configuration
Imports LanvoLin.Orders
Imports LanvoLin.Core

Public Class Connection

    ''' <summary>
    ''' LCase makes the check case-insensitive, so "True" also takes the connection string from the
    ''' current session. Any exception is swallowed and gives an empty result, such as a null
    ''' HttpContext or a missing TallalinConnectionString entry.
    ''' </summary>
    Public Shared Function GetConnectionString() As String
        Dim result As String = ""
        Try
            If LCase(ConfigurationManager.AppSettings.Get("IsOnlineTrial")) = "true" Then
                result = HttpContext.Current.Session("ConnectionString")
            Else
                result = ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString
            End If
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns an empty string on every call and reads nothing.
    ''' </summary>
    Public Shared Function GetActivateConnectionString() As String
        Dim result As String = ""
        Return result
    End Function

    ''' <summary>
    ''' Runs two stored procedures on one command and one connection. ExecuteScalar stores the first
    ''' column of the first row, or Nothing when no row comes back. On an exception the error is
    ''' logged with the group ID, and whatever the session keys held before stays in place.
    ''' </summary>
    Private Shared Sub SetDeafaultValuesForCustomerGroup(ByVal CustomerGroupID As Integer)

        Dim sqlConn As New SqlConnection(GetConnectionString)
        Dim sqlcmd As SqlCommand

        Try
            sqlConn.Open()
            sqlcmd = New SqlCommand
            With sqlcmd
                .Connection = sqlConn
                .CommandText = "[Customers].[sp_GetOfferListIDByCustomerGroupID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                HttpContext.Current.Session.Item("DefaultOfferListID") = .ExecuteScalar()

                .CommandText = "[Customers].[sp_GetCustomerGroupDiscount]"
                .CommandType = CommandType.StoredProcedure
                ' The command is reused, so the first @CustomerGroupID parameter has to be cleared
                ' before it is added again.
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerGroupID", CustomerGroupID)
                HttpContext.Current.Session.Item("DefaultCustomerGroupDiscount") = .ExecuteScalar()
            End With

            sqlConn.Close()
        Catch ex As Exception
            sqlConn.Close()
            Core.Debug.LogError(ex, CustomerGroupID)
        End Try

    End Sub

    ''' <summary>
    ''' Session.Add overwrites an existing key, so calling this again resets every key below to its
    ''' starting value.
    ''' </summary>
    Public Shared Sub SetSettings()

        Dim sqlConn As New SqlConnection(GetConnectionString)

        Try

            Dim tblBasket As Basket.BasketDataTable
            Dim defaultCurrencyISO3 As String = ""

            Dim sqlCmd As SqlCommand
            Dim intCount As Integer = 0

            sqlConn.Open()
            sqlCmd = New SqlCommand

            With sqlCmd
                .Connection = sqlConn
                .CommandText = "SELECT * FROM [Settings].[view_GetSettings]"
                .CommandType = CommandType.Text
                Dim reader As SqlDataReader = .ExecuteReader
                Dim Name As String
                ' Each row is a Name/Value pair, and names not listed here are ignored.
                ' DefaultCurrencyISO3 is only held locally until the currency pass further down.
                While reader.Read
                    Name = reader.Item("Name").ToString.Trim()

                    If Name = "DefaultCustomerGroupID" Then
                        ' These keys are seeded with 0 first. If the lookup fails, the copies into
                        ' OfferListID and GroupDiscount still get a value.
                        ' SetDeafaultValuesForCustomerGroup opens its own connection, because this
                        ' one is busy with the open reader.
                        HttpContext.Current.Session.Add("DefaultOfferListID", 0)
                        HttpContext.Current.Session.Add("DefaultCustomerGroupDiscount", 0)
                        ' Option Strict Off lets the Value column convert implicitly to the
                        ' Integer parameter.
                        SetDeafaultValuesForCustomerGroup(reader.Item("Value"))

                        HttpContext.Current.Session.Add("OfferListID", HttpContext.Current.Session.Item("DefaultOfferListID"))
                        HttpContext.Current.Session.Add("GroupDiscount", HttpContext.Current.Session.Item("DefaultCustomerGroupDiscount"))

                    ElseIf Name = "ProductsPerPage" Then
                        HttpContext.Current.Session.Add("ProductsPerPage", reader.Item("Value").ToString)
                    ElseIf Name = "DefaultCurrencyISO3" Then
                        defaultCurrencyISO3 = reader.Item("Value").ToString
                    ElseIf Name = "Email_4_RegReport" Then
                        HttpContext.Current.Session.Item("MailRegReport") = reader.Item("Value").ToString
                    ElseIf Name = "Email_4_orders" Then
                        HttpContext.Current.Session.Item("MailForOrders") = reader.Item("Value").ToString
                    ElseIf Name = "Email_4_ProductDiscuss" Then
                        HttpContext.Current.Session.Item("MailProductDiscuss") = reader.Item("Value").ToString
                    ElseIf Name = "Email_4_ProductQuestion" Then
                        HttpContext.Current.Session.Item("MailProductQuestion") = reader.Item("Value").ToString
                    ElseIf Name = "Email_4_Feedback" Then
                        HttpContext.Current.Session.Item("FeedbackEmail") = reader.Item("Value").ToString
                    End If
                End While
                ' The reader must be closed before sqlCmd is reused on the same open connection
                ' for the currency query.
                reader.Close()
            End With


            tblBasket = New Basket.BasketDataTable()

            HttpContext.Current.Session.Add("Basket", tblBasket)

            HttpContext.Current.Session.Add("Customer", Nothing)
            HttpContext.Current.Session.Add("CustomerContacts", Nothing)

            HttpContext.Current.Session.Add("EditCurrentCustomer", Nothing)
            HttpContext.Current.Session.Add("EditCustomerContacts", Nothing)

            HttpContext.Current.Session.Add("IsAdmin", "False")
            ' This takes the value set during the settings loop. If there was no
            ' DefaultCustomerGroupID row, the key does not exist yet and this stores Nothing.
            HttpContext.Current.Session.Add("OfferListIDAdmin", HttpContext.Current.Session.Item("DefaultOfferListID"))
            HttpContext.Current.Session.Add("TotalPrice", 0)
            HttpContext.Current.Session.Add("TotalPriceInteger", 0)
            HttpContext.Current.Session.Add("TotalPaymentPrice", 0)
            HttpContext.Current.Session.Add("TotalShippingWeight", 0)
            HttpContext.Current.Session.Add("TotalShippingPrice", 0)
            HttpContext.Current.Session.Add("TotalShippingPricebyProducts", 0)
            HttpContext.Current.Session.Add("TotalOrderWeight", 0)
            HttpContext.Current.Session.Add("OrderID", -1)
            HttpContext.Current.Session.Add("OrderDiscount", 0)
            HttpContext.Current.Session.Add("OfferType", "All")
            HttpContext.Current.Session.Add("AdminOfferType", "All")
            HttpContext.Current.Session.Add("SelectedPage", "Main")
            HttpContext.Current.Session.Add("SubmitPaymentForm", "")
            HttpContext.Current.Session.Add("SubmitPaymentFormButtonName", "")

            HttpContext.Current.Session.Add("OrderPriceDiscount", Nothing)
            ' This replaces the Nothing placeholder above with a discount table. If loading fails,
            ' the placeholder stays.
            LoadDiscountRages()

            HttpContext.Current.Session.Add("AdminDropDownListSelectedIndex", 1)
            HttpContext.Current.Session.Add("CatalogSelectThreadID", 0)

            HttpContext.Current.Session.Add("intItem", 0)
            HttpContext.Current.Session.Add("AdminDetailsUnit", "")
            HttpContext.Current.Session.Add("AdminDetailsCommand", "")

            HttpContext.Current.Session.Add("Theme", Core.Design.GetTheme)

            Dim tblCurrency As Currency.CurrencyDataTable = New Currency.CurrencyDataTable

            ' The connection opened at the start is still open here. The command has no
            ' parameters, so it can be reused as it is.
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "SELECT " & _
                    "Catalog.Currency.* " & _
                    "FROM Catalog.Currency"
                .CommandType = CommandType.Text
                Dim reader As SqlDataReader = .ExecuteReader
                While reader.Read

                    ' Only the currency whose trimmed ISO3 matches the configured default fills
                    ' the Current* keys. If none matches, those keys are never added.
                    If defaultCurrencyISO3.Trim = reader.Item("CurrencyISO3").ToString.Trim() Then
                        HttpContext.Current.Session.Add("CurrentCurrency", reader.Item("CurrencyISO3").ToString)
                        HttpContext.Current.Session.Add("CurrentCurrencyRate", CDbl(reader.Item("CurrencyValue")))
                        HttpContext.Current.Session.Add("CurrentCurrencyCode", reader.Item("Code").ToString)
                        HttpContext.Current.Session.Add("CurrentCurrencyPriceFormat", reader.Item("PriceFormat").ToString)
                        HttpContext.Current.Session.Add("CurrentCurrencyIsCodeBefore", reader.Item("IsCodeBefore").ToString)
                        HttpContext.Current.Session.Add("defaultCurrencyISO3", reader.Item("CurrencyISO3").ToString)
                    End If
                    Dim rw As Currency.CurrencyRow
                    rw = tblCurrency.NewCurrencyRow
                    ' The rate goes into the session as a Double but into the table row as a
                    ' Decimal.
                    rw.CurrencyValue = CDec(reader.Item("CurrencyValue").ToString)
                    rw.CurrencyISO3 = reader.Item("CurrencyISO3").ToString
                    rw.Code = reader.Item("Code").ToString
                    rw.Name = reader.Item("Name").ToString

                    If Not String.IsNullOrEmpty(reader.Item("PriceFormat").ToString) Then
                        rw.PriceFormat = reader.Item("PriceFormat").ToString
                    Else
                        rw.PriceFormat = ""
                    End If
                    ' A value that cannot convert to Boolean throws. Control then jumps to the
                    ' catch, and the Currency session key is never added.
                    rw.IsCodeBefore = CType(reader.Item("IsCodeBefore"), Boolean)
                    tblCurrency.Rows.Add(rw)
                End While
                reader.Close()
            End With

            sqlConn.Close()

            HttpContext.Current.Session.Add("Currency", tblCurrency)

        Catch ex As Exception
            ' Keys added before the failure stay in the session, and keys after it are missing.
            Core.Debug.LogError(ex, True)

        Finally
            ' Closing an already closed SqlConnection does nothing, so this repeated Close is
            ' harmless. It also guarantees the connection closes on the error path.
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether discount module 1 is enabled. It then stores either the configured
    ''' price-range discounts or an OrderPriceDiscount table built here under the OrderPriceDiscount
    ''' session key.
    ''' </summary>
    Private Shared Sub LoadDiscountRages()
        Dim sqlConn As New SqlConnection(GetConnectionString)

        Try
            Dim isUseratesDiscounts As Boolean = False

            sqlConn.Open()

            Dim sqlCmd As New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetDiscountModuleEnableState]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ModuleID", 1)
                ' CBool turns a Nothing scalar (no rows) into False, so the fallback branch is
                ' taken.
                isUseratesDiscounts = CBool(.ExecuteScalar)
            End With
            ' The connection is closed before SQLData.GetOrderPriceDiscount runs, which does its
            ' own data access.
            sqlConn.Close()

            If isUseratesDiscounts Then
                Dim objOrderDiscount As New OrderPriceDiscount.OrderPriceDiscountDataTable
                ' The empty table created on the line above is discarded and replaced by the
                ' returned one.
                objOrderDiscount = SQLData.GetOrderPriceDiscount()
                HttpContext.Current.Session.Item("OrderPriceDiscount") = objOrderDiscount
            Else
                ' When the module is disabled, a freshly built OrderPriceDiscount table is stored
                ' instead of data read from the database.
                Dim TempOrderDiscount As New OrderPriceDiscount.OrderPriceDiscountDataTable
                Dim row As OrderPriceDiscount.OrderPriceDiscountRow = TempOrderDiscount.NewOrderPriceDiscountRow
                row.PriceRange = 0
                row.PercentDiscount = 0
                HttpContext.Current.Session.Item("OrderPriceDiscount") = TempOrderDiscount
            End If

        Catch ex As Exception
            Core.Debug.LogError(ex, True)
        Finally
            sqlConn.Close()
        End Try
    End Sub

End Class
