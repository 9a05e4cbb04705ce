' Fills a read-only shop dashboard with store settings, counts of catalog, customer and order
' records, and order totals formatted in the session's currency. Each request runs Page_Load,
' which sets the title and calls LoadContent. LoadContent opens one connection, reuses one command
' for every scalar query, and splits the queries into four groups. When a group fails, its heading
' label gets a marker and the error is appended to the shared Message label through the msgErr
' overloads. The remaining groups still run.
Imports System.Data.SqlClient

Namespace Admin
Partial Class _Default
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' ASP.NET calls this hook early in the page lifecycle, before controls load, so the culture
    ''' set here applies to all number and price formatting done later in LoadContent.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the message label, but only Clean = True also empties its text. With
    ''' False, text collected earlier is kept and shows again once a later error sets Visible back
    ''' to True.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Returns whether any error has been reported on this request, because only the string
    ''' overload makes the label visible.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return Message.Visible
    End Function

    ''' <summary>
    ''' Adds to the label's text rather than replacing it, so several failed groups stack up in one
    ''' message. Each entry is wrapped in line breaks, so two errors produce text of the form
    ''' "&lt;br/&gt;A&lt;br/&gt;&lt;br/&gt;B&lt;br/&gt;".
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text += "<br/>" & messageText & "<br/>"
    End Sub

    ''' <summary>
    ''' Runs on every request, including postbacks, so the dashboard figures are queried fresh each
    ''' time the page is shown.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = LanvoLin.Settings.GetShopName()
        LoadContent()
    End Sub

    ''' <summary>
    ''' Each ExecuteScalar result is assigned straight to a label's Text through Visual Basic's
    ''' implicit conversion, so a count such as 42 shows as "42".
    ''' </summary>
    Protected Sub LoadContent()
        Dim myConn As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Dim myComm As New SqlCommand

        ' This outer handler catches failures outside the four group handlers, mainly a failed
        ' myConn.Open(). In that case none of the labels are filled.
        Try
            With myComm
                .Connection = myConn
                myConn.Open()

                ' Store-level settings and counts come first. Because this group has no Finally
                ' block, the connection stays open for the groups that follow.
                Try
                    .CommandText = "Select [Value] FROM Settings.Settings WHERE (Name = N'ShopURL')"
                    .CommandType = CommandType.Text
                    Me.lblShopURL.Text = .ExecuteScalar()

                    .CommandText = "Select [Value] FROM Settings.Settings WHERE (Name = N'ShopName')"
                    .CommandType = CommandType.Text
                    Me.lblShopName.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(ShippingMethodID) AS COUNTID  FROM [Order].ShippingMethod WHERE (Enabled = 'True')"
                    .CommandType = CommandType.Text
                    Me.lblShippingMethodCount.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(PaymentTypeID) AS COUNTID FROM [Order].PaymentType WHERE (Enabled = 'True')"
                    .CommandType = CommandType.Text
                    Me.lblPaymentMethodCount.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(CurrencyID) AS COUNTID FROM [Catalog].[Currency]"
                    .CommandType = CommandType.Text
                    Me.lblCurrencyCount.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(AuxPageID) AS COUNTID FROM [Settings].[AuxPage]"
                    .CommandType = CommandType.Text
                    Me.lblAuxPageCount.Text = .ExecuteScalar()
                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Common Info")
                    lblHeadCommonInfo.Text += " (False)"
                    LanvoLin.Core.Debug.LogError(ex, True)
                End Try

                ' Product and category counts. A failure here is reported in the same way and does
                ' not stop the customer and order groups.
                Try
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[Product]"
                    .CommandType = CommandType.Text
                    Me.lblCommonProductsCOUNT.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[Product] WHERE (Enabled = '1')"
                    .CommandType = CommandType.Text
                    Me.lblCommonEnableProductCOUNT.Text = .ExecuteScalar()

                    ' Excludes the category whose ID is 0 from the count.
                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[Category] WHERE ID<>'0'"
                    .CommandType = CommandType.Text
                    Me.lblProductCategoryCOUNT.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM [Catalog].[ProductDiscussion]"
                    .CommandType = CommandType.Text
                    Me.lblProductPostCOUNT.Text = .ExecuteScalar()
                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Product info")
                    lblHeadProduct.Text += " (False)"
                    LanvoLin.Core.Debug.LogError(ex, True)
                End Try

                ' Customer counts. The subscriber figure combines two separate sources.
                Try
                    .CommandText = "SELECT COUNT(Login) AS COUNTID FROM [Customers].[Customer]"
                    .CommandType = CommandType.Text
                    Me.lblRegUserCOUNT.Text = .ExecuteScalar()

                    Dim countNoReguser As Integer = 0
                    Dim countReguser As Integer = 0

                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM Subscribe WHERE (ActivateDate <> '')"
                    .CommandType = CommandType.Text
                    countNoReguser = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(ID) AS COUNTID FROM Customers.Customer WHERE (Subscribed4News = 'True')"
                    .CommandType = CommandType.Text
                    countReguser = .ExecuteScalar()

                    ' Adds the two integer counts before converting the result to text. For
                    ' example, 3 subscription rows plus 5 subscribed customers shows as "8".
                    Me.lblSubscribeUserCOUNT.Text = countNoReguser + countReguser
                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Customers Info")
                    lblHeadCustomers.Text += " (False)"
                    LanvoLin.Core.Debug.LogError(ex, True)
                End Try

                ' Order counts for rolling windows. Each window is built from the current server
                ' time formatted as a date, which gives midnight of that day.
                Try
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text
                    Me.lblTodayOrderCOUNT.Text = .ExecuteScalar()

                    ' Covers the previous calendar day. Both comparisons are strict, so an order
                    ' stamped exactly at midnight falls outside both this window and today's
                    ' window.
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.AddDays(-1).ToString("yyyy-MM-dd") & "', 102)) AND (OrderDate < CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text
                    Me.lblLastDayOrdersCOUNT.Text = .ExecuteScalar()

                    ' The "yyyy-MM-01" format turns any day of the month into that month's first
                    ' day, so this count is month-to-date rather than the previous month.
                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-01") & "', 102))"
                    .CommandType = CommandType.Text
                    Me.lblLastMonthOrderCOUNT.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order]"
                    .CommandType = CommandType.Text
                    Me.lblAllOrdersCOUNT.Text = .ExecuteScalar()

                    .CommandText = "SELECT COUNT(OrderDate) AS COUNTID FROM [Order].[Order] WHERE (OrderStatusID = '1')"
                    .CommandType = CommandType.Text
                    Me.lblNewOrdersCOUNT.Text = .ExecuteScalar()

                    ' SUM over zero matching rows returns NULL, which arrives here as
                    ' DBNull.Value. In that case this label is left empty, unlike the totals
                    ' below, which show a formatted zero.
                    .CommandText = "SELECT SUM([Sum]) AS NewOrdersSum FROM [Order].[Order] WHERE (OrderStatusID = 1)"
                    .CommandType = CommandType.Text
                    ' ExecuteScalar runs once to test for null and again to get the value passed
                    ' to the price formatter, together with the currency rate and code stored in
                    ' the session.
                    If (Not (.ExecuteScalar() Is DBNull.Value)) Then
                        Me.lblNewOrdersSum.Text = "(" & LanvoLin.Catalog.GetStringPrice(.ExecuteScalar(), Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    Else
                        Me.lblNewOrdersSum.Text = ""
                    End If

                    ' Today's order total. When there are no orders, 0 is passed to the formatter,
                    ' so the label still shows a zero price in brackets.
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text
                    If (Not (.ExecuteScalar() Is DBNull.Value)) Then
                        Me.lblSUMTodayOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(.ExecuteScalar(), Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    Else
                        Me.lblSUMTodayOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(0, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    End If

                    ' The total uses the same previous-day window as the count above, including
                    ' the strict bounds at midnight.
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.AddDays(-1).ToString("yyyy-MM-dd") & "', 102)) AND (OrderDate < CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-dd") & "', 102))"
                    .CommandType = CommandType.Text
                    If (Not (.ExecuteScalar() Is DBNull.Value)) Then
                        Me.lblSUMLastDayOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(.ExecuteScalar(), Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    Else
                        Me.lblSUMLastDayOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(0, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    End If

                    ' Month-to-date total, using the same first-of-month boundary as the count
                    ' query.
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order] WHERE (OrderDate > CONVERT(DATETIME, '" & Now.ToString("yyyy-MM-01") & "', 102))"
                    .CommandType = CommandType.Text
                    If (Not (.ExecuteScalar() Is DBNull.Value)) Then
                        Me.lblSUMLastMonthOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(.ExecuteScalar(), Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    Else
                        Me.lblSUMLastMonthOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(0, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    End If

                    ' Grand total across all orders. It is null only when the order table is
                    ' empty.
                    .CommandText = "SELECT SUM(Sum) AS SUMID FROM [Order].[Order]"
                    .CommandType = CommandType.Text
                    If (Not (.ExecuteScalar() Is DBNull.Value)) Then
                        Me.lblSUMAllOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(.ExecuteScalar(), Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    Else
                        Me.lblSUMAllOrders.Text = "(" & LanvoLin.Catalog.GetStringPrice(0, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode")) & ")"
                    End If
                Catch ex As Exception
                    msgErr(ex.Message & " atLoad Orders Info")
                    lblHeadOrders.Text += " (False)"
                    LanvoLin.Core.Debug.LogError(ex, True)
                Finally
                    myConn.Close()
                End Try
            End With
        Catch ex As Exception
            ' The connection may not have opened at this point. Closing it here keeps the
            ' connection from staying open after an early failure.
            myConn.Close()
            msgErr(ex.Message & " atLoadContent")
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

End Class
End Namespace
