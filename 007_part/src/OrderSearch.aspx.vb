' Lists shop orders for an admin in three ways. It can filter by the statuses ticked in
' CheckBoxList1, show one order's history by the ID typed in txtOrderID, or, when the query string
' cmd is ShowNew, show only orders whose status ID is 1. Results are bound one page at a time to
' DataListOrderHistory. Paging state is kept as text in the controls intPageSize, intCurrIndex and
' intRecordCount, which the bind methods and the pager handlers read back with CInt. Each bind
' method stores its own marker in Session("DataSourceOrder"), so a delete can rerun the same kind
' of search.
Imports Resources
Imports System.Data.SqlClient
Imports LanvoLin.Core
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Partial Public Class Admin_OrderSearch
    Inherits System.Web.UI.Page

#Region "PageSetting"

    ''' <summary>
    ''' The page size is taken from settings for each page instance. Every fresh search copies it
    ''' into intPageSize.Text, and all paging arithmetic reads it from there.
    ''' </summary>
    Private m_intPageSize As Integer = LanvoLin.Settings.GetPageSize_OrderView

#End Region

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With True, the message is hidden and its text is cleared. With False, it is only hidden and
    ''' the old text stays on the control.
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
    ''' The leading line break pushes the message below whatever is rendered before it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub DataListOrderHistory_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListOrderHistory.ItemCommand
        Dim cmd As String
        cmd = e.CommandName

        Select Case cmd
            Case "ShowOrderDetails"
                ' The order ID travels in CommandArgument and is passed on to the view page in the
                ' query string.
                Response.Redirect(String.Format("ViewOrder.aspx?OrderID={0}", e.CommandArgument))
            Case "DeleteOrder"

                ' After the delete, the list is rebuilt by replaying the handler that matches the
                ' marker left by the last bind. If the marker is missing or unknown, nothing is
                ' rebound. The DtDataBind(Int) case replays the go-to-page handler, so it depends
                ' on txtGoToPage still holding the page number.
                LanvoLin.Core.OrderService.DeleteOrder(CInt(e.CommandArgument))
                Dim dataSourceName As String
                dataSourceName = Session("DataSourceOrder")
                Select Case dataSourceName
                    Case "DtDataBind_ByID"
                        btnSearchByID_Click(btnSearchByID, New EventArgs())
                    Case "DtDataBind"
                        btnSearchByStatus_Click(btnSearchByStatus, New EventArgs())
                    Case "DtDataBind(Int)"

                        btnGoToPage_Click(btnGoToPage, New EventArgs())
                End Select
        End Select
    End Sub

    Protected Sub btnSearchByID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchByID.Click
        Try
            msgErr(True)
            ' The pager panel is hidden for an ID search even though DtDataBind_ByID still fills
            ' the page slice.
            PanelPading.Visible = False
            lblEmpty.Visible = False
            ' An empty or non-numeric ID shows lblEmpty instead of running the query.
            If txtOrderID.Text <> "" Then


                If IsNumeric(txtOrderID.Text) = True Then
                    intPageSize.Text = m_intPageSize
                    ' Each new search starts again at record 0.
                    intCurrIndex.Text = 0
                    DtDataBind_ByID()
                Else
                    lblEmpty.Visible = True
                End If
            Else
                lblEmpty.Visible = True
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at Show")
            Lanvolin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    Protected Sub btnSearchByStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchByStatus.Click
        Try
            msgErr(True)
            ' Any cmd in the query string clears the ShowNew flag. DtDataBind then uses the status
            ' filter (GetCmd(0)) instead of the fixed new-orders query.
            If Page.Request("cmd") <> "" Then
                ViewState("ShowNew") = False
            End If
            intPageSize.Text = m_intPageSize
            intCurrIndex.Text = 0
            DtDataBind()

            lblEmpty.Visible = False


            ' The pager appears only when there is at least a full page of records. With a size of
            ' 20, a count of 15 hides it and a count of 20 shows it. An empty count also hides it.
            If intRecordCount.Text <> "" Then
                If CInt(intRecordCount.Text) < CInt(intPageSize.Text) Then
                    PanelPading.Visible = False
                Else
                    PanelPading.Visible = True
                End If
            Else
                PanelPading.Visible = False
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at btnSearchByStatus")
            Lanvolin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            msgErr(True)

            Me.Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resource.Admin_OrderSearch_SubHeader)

            If Not Page.IsPostBack Then

                intPageSize.Text = m_intPageSize
                intCurrIndex.Text = 0
                ' Pressing a key in the page box goes to the client script clickButton with the
                ' button's client ID. That lets Enter trigger btnGoToPage.
                txtGoToPage.Attributes.Add("onkeypress", "return clickButton(event,'" & btnGoToPage.ClientID & "')")
                'подгрузить новые заказы
                If Page.Request("cmd") = "ShowNew" Then
                    Try
                        msgErr(True)
                        ' This ViewState flag and cmd=ShowNew are both needed for DtDataBind to
                        ' choose GetCmd(2). The flag lasts across postbacks until a status search
                        ' clears it.
                        ViewState.Add("ShowNew", True)

                        intPageSize.Text = m_intPageSize
                        intCurrIndex.Text = 0
                        DtDataBind()

                        lblEmpty.Visible = False


                        If intRecordCount.Text <> "" Then
                            If CInt(intRecordCount.Text) < CInt(intPageSize.Text) Then
                                PanelPading.Visible = False
                            Else
                                PanelPading.Visible = True
                            End If
                        Else
                            PanelPading.Visible = False
                        End If

                    Catch ex As Exception
                        msgErr(ex.Message & " at Load (0)")
                        Lanvolin.Core.Debug.LogError(ex, sender, e)
                    End Try
                Else
                    ' Without ShowNew, the first load uses the status filter. Since nothing is
                    ' ticked yet, the query has no WHERE clause and lists every order.
                    intPageSize.Text = m_intPageSize
                    intCurrIndex.Text = 0
                    DtDataBind()

                    lblEmpty.Visible = False


                    If intRecordCount.Text <> "" Then
                        If CInt(intRecordCount.Text) < CInt(intPageSize.Text) Then
                            PanelPading.Visible = False
                        Else
                            PanelPading.Visible = True
                        End If
                    Else
                        PanelPading.Visible = False
                    End If
                End If
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at Load")
            Lanvolin.Core.Debug.LogError(ex, sender, e)
        End Try
    End Sub

    Private Function GetCmd(ByVal intID As Integer) As String
        Select Case intID
            Case 0 'фильтр по статусам
                Dim strCmd As String = "", OrderStatuses As List(Of Integer), TotalNumber As Integer
                Try
                    OrderStatuses = New List(Of Integer)
                    OrderStatuses.Clear()

                    ' Each ticked item's Value must convert to an integer. If one does not, CInt
                    ' throws and the catch below returns an empty command.
                    For Each li As ListItem In CheckBoxList1.Items
                        If li.Selected = True Then
                            OrderStatuses.Add(CInt(li.Value))
                        End If
                    Next

                    strCmd = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].PaymentType, [Order].[Order].[BillingName], Customers.Customer.ID, Customers.Customer.FirstName, Customers.Customer.LastName, Customers.Customer.ID2, [Customers].[Customer].[Login] " & _
                        "FROM [Order].[Order] " & _
                        "INNER JOIN [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID INNER JOIN Customers.Customer ON [Order].[Order].CustomerID = Customers.Customer.ID"

                    ' The WHERE keyword is added only when at least one status is ticked.
                    ' Otherwise all orders are returned, newest first.
                    If OrderStatuses.Count > 0 Then
                        strCmd += " WHERE "
                    End If

                    For Each stat As Integer In OrderStatuses
                        ' TotalNumber starts at 0 and counts the conditions written so far, so
                        ' "or" goes between conditions and never after the last one. Ticking 2 and
                        ' 5 gives "...OrderStatusID = 2 or ...OrderStatusID = 5".
                        TotalNumber = TotalNumber + 1
                        strCmd += "[Order].[Order].OrderStatusID = " & stat
                        If TotalNumber < OrderStatuses.Count Then
                            strCmd += " or "
                        End If
                    Next


                    strCmd += " ORDER BY [Order].[Order].OrderDate DESC"
                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    ' On failure an empty string is returned. The adapter built from it then fails
                    ' inside the caller's own catch.
                    strCmd = ""
                    Lanvolin.Core.Debug.LogError(ex, intID)
                End Try
                Return strCmd
            Case 1 ' by Order
                ' показывает историю изменений заказа с OrderID = txtOrderID
                Return "EXEC [Order].[sp_GetOrderHistory_specify] @OrderID = @OrderID"
            Case 2
                Return "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, [Order].[Order].Sum, [Order].[Order].OrderDate, [Order].[Order].CurrencyCode, [Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].PaymentType, [Order].[Order].[BillingName], Customers.Customer.ID, Customers.Customer.FirstName, Customers.Customer.LastName, Customers.Customer.ID2, [Customers].[Customer].[Login] " & _
                            "FROM [Order].[Order] " & _
                            "INNER JOIN [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID INNER JOIN Customers.Customer ON [Order].[Order].CustomerID = Customers.Customer.ID " & _
                            "WHERE [Order].[Order].OrderStatusID = '1' " & _
                            "ORDER BY [Order].[Order].OrderDate DESC"

            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Looks up the ISO3 code in the currency table held in Session("Currency"). If several rows
    ''' match, the last one is used. A matched currency is formatted by GetStringPrice with its
    ''' code, position and format. An unknown code falls back to the raw sum followed by the code.
    ''' </summary>
    Public Function RenderSum(ByVal sum As Double, ByVal rate As Double, ByVal currency As String) As String
        Dim currencies As Currency.CurrencyDataTable = Session("Currency")
        Dim currentCurrency As Currency.CurrencyRow = Nothing
        Dim storageNode As String = ""

        For Each rowCurrency As Currency.CurrencyRow In currencies
            If rowCurrency.CurrencyISO3 = currency Then
                currentCurrency = rowCurrency
            End If
        Next

        If currentCurrency IsNot Nothing Then

            With currentCurrency
                storageNode = LanvoLin.Catalog.GetStringPrice(sum, rate, .Code, 0, 1, .IsCodeBefore, .PriceFormat)
            End With

        Else
            storageNode = String.Format("{0} {1}", sum.ToString(), currency)
        End If

        Return storageNode
    End Function

    Private Sub DtDataBind_ByID()
        Try
            Dim MyConnection As SqlConnection = _
                New SqlConnection(LanvoLin.Connection.GetConnectionString)
            Dim MyCommand As SqlDataAdapter = _
                    New SqlDataAdapter(GetCmd(1), MyConnection)
            ' The value is passed as the raw text of the ID box, already checked with IsNumeric by
            ' the caller.
            MyCommand.SelectCommand.Parameters.AddWithValue("@OrderID", txtOrderID.Text)
            Dim DS As New DataSet
            ' The first Fill only counts rows for the pager. The second Fill keeps just the slice
            ' starting at intCurrIndex with at most intPageSize rows, though the adapter still
            ' reads the whole result to reach it.
            MyCommand.Fill(DS)

            intRecordCount.Text = DS.Tables(0).Rows.Count
            DS = Nothing

            DS = New DataSet
            MyCommand.Fill(DS, _
                CInt(intCurrIndex.Text), _
                CInt(intPageSize.Text), _
                "Order")

            ' This marker tells DataListOrderHistory_ItemCommand to replay btnSearchByID_Click
            ' after a delete.
            Session("DataSourceOrder") = "DtDataBind_ByID"


            DataListOrderHistory.DataSource = DS.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            MyConnection.Close()

            ' PrintStatus runs last because it reads the count and index set above.
            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt2")
            Lanvolin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

    Private Sub DtDataBind()
        Try
            Dim MyConnection As SqlConnection = _
                 New SqlConnection(LanvoLin.Connection.GetConnectionString)

            Dim MyCommand As SqlDataAdapter
            Dim DS As New DataSet

            ' Both the query string on this request and the ViewState flag must point to ShowNew
            ' for the status-1 query to be used. Otherwise the checkbox filter applies.
            If (Page.Request("cmd") = "ShowNew") And (ViewState("ShowNew") = True) Then
                MyCommand = New SqlDataAdapter(GetCmd(2), MyConnection)
            Else
                MyCommand = New SqlDataAdapter(GetCmd(0), MyConnection)
            End If

            MyCommand.Fill(DS)

            intRecordCount.Text = DS.Tables(0).Rows.Count
            DS = Nothing

            DS = New DataSet
            MyCommand.Fill(DS, _
                CInt(intCurrIndex.Text), _
                CInt(intPageSize.Text), _
                "Order")

            ' This marker makes a delete replay btnSearchByStatus_Click, which resets to the first
            ' page.
            Session("DataSourceOrder") = "DtDataBind"
            DataListOrderHistory.DataSource = DS.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            MyConnection.Close()

            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
            Lanvolin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as DtDataBind(), but the start of the slice comes from the argument instead of
    ''' intCurrIndex. The go-to-page handler uses it.
    ''' </summary>
    Private Sub DtDataBind(ByVal iCurrIndex As Integer)
        Try
            Dim MyConnection As SqlConnection = _
                 New SqlConnection(LanvoLin.Connection.GetConnectionString)

            Dim MyCommand As SqlDataAdapter
            Dim DS As New DataSet

            If (Page.Request("cmd") = "ShowNew") And (ViewState("ShowNew") = True) Then
                MyCommand = New SqlDataAdapter(GetCmd(2), MyConnection)
            Else
                MyCommand = New SqlDataAdapter(GetCmd(0), MyConnection)
            End If

            MyCommand.Fill(DS)

            intRecordCount.Text = DS.Tables(0).Rows.Count
            DS = Nothing

            DS = New DataSet
            MyCommand.Fill(DS, _
                   iCurrIndex, _
                    CInt(intPageSize.Text), _
                "Order")

            ' With this marker, a delete replays btnGoToPage_Click, which rebinds the page number
            ' still in txtGoToPage.
            Session("DataSourceOrder") = "DtDataBind(Int)"
            DataListOrderHistory.DataSource = DS.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            MyConnection.Close()

            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
            Lanvolin.Core.Debug.LogError(ex, iCurrIndex)
        End Try
    End Sub

    ''' <summary>
    ''' These pager handlers are public and have no Handles clause, so they are wired to controls
    ''' outside this class. Each one only adjusts intCurrIndex and then calls DtDataBind(), which
    ''' reads it.
    ''' </summary>
    Public Sub ShowFirst(ByVal s As Object, ByVal e As System.EventArgs)
        Try
            intCurrIndex.Text = 0
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowFirst")
            Lanvolin.Core.Debug.LogError(ex, s, e)
        End Try
    End Sub

    Public Sub ShowPrevious(ByVal s As Object, ByVal e As System.EventArgs)
        Try
            ' Steps back one page. For example, with a size of 20, index 40 becomes 20, and index
            ' 10 becomes -10, which is then clamped to 0.
            intCurrIndex.Text = CInt(intCurrIndex.Text) - _
                CInt(intPageSize.Text)

            If CInt(intCurrIndex.Text) < 0 Then
                intCurrIndex.Text = 0
            End If

            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowPrevious")
            Lanvolin.Core.Debug.LogError(ex, s, e)
        End Try
    End Sub

    Public Sub ShowNext(ByVal s As Object, ByVal e As System.EventArgs)
        Try
            ' Moves forward only if the next page would start inside the result. With 55 records
            ' and a size of 20, index 40 stays, because 60 is not less than 55. With 61 records it
            ' moves to 60.
            If (CInt(intCurrIndex.Text) + CInt(intPageSize.Text)) < _
                CInt(intRecordCount.Text) Then
                intCurrIndex.Text = CInt(intCurrIndex.Text) + _
                    CInt(intPageSize.Text)
            End If
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowNext")
            Lanvolin.Core.Debug.LogError(ex, s, e)
        End Try
    End Sub

    Public Sub ShowLast(ByVal s As Object, ByVal e As System.EventArgs)
        Try
            Dim intModule As Integer
            ' The last page starts at the count minus the remainder. With 55 records and a size of
            ' 20, the remainder is 15, so the index is 40. With 60 records the remainder is 0, so
            ' the index is 60 - 20 = 40.
            intModule = CInt(intRecordCount.Text) Mod _
                CInt(intPageSize.Text)

            If intModule > 0 Then
                intCurrIndex.Text = CInt(intRecordCount.Text) - intModule
            Else
                intCurrIndex.Text = CInt(intRecordCount.Text) - _
                    CInt(intPageSize.Text)
            End If
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowLast")
            Lanvolin.Core.Debug.LogError(ex, s, e)
        End Try
    End Sub

    Private Sub PrintStatus()
        Try
            lblStatus.Text = Resources.Resource.Admin_OrderSearch_TotalRecords & ": <b>" _
                            & intRecordCount.Text
            lblStatus.Text &= "</b> - " & Resources.Resource.Admin_OrderSearch_Page & ":<b> "

            ' The "/" operator divides as floating point, and Convert.ToInt32 rounds the result.
            ' Pager indexes are multiples of the page size, so 40/20+1 gives page 3 exactly.
            lblStatus.Text &= _
                    Convert.ToString(Convert.ToInt32(Convert.ToInt32(intCurrIndex.Text) _
                    / Convert.ToInt32(intPageSize.Text) + 1))

            lblStatus.Text &= "</b> " + Resources.Resource.Admin_OrderSearch_Of + " <b>"

            ' Total pages is 1 when there are fewer records than one page, including zero.
            ' Otherwise it is the whole quotient, plus one when there is a remainder. With a size
            ' of 20, 55 records gives 3 and 60 records gives 3.
            If Convert.ToInt32(intRecordCount.Text) < _
                 Convert.ToInt32(intPageSize.Text) Then
                lblStatus.Text &= "1"
            Else
                If CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                    lblStatus.Text &= Convert.ToString( _
                        Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ _
                        Convert.ToInt32(intPageSize.Text)) + 1)
                Else
                    lblStatus.Text &= Convert.ToString( _
                        Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ _
                        Convert.ToInt32(intPageSize.Text)))
                End If
            End If

            lblStatus.Text &= "</b>"

        Catch ex As Exception
            msgErr(ex.Message & " at PrintStatus")
            Lanvolin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

    Protected Sub btnGoToPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGoToPage.Click
        Try


            ' Text that is not numeric shows lblPageNoFound and leaves the current page unchanged.
            If IsNumeric(txtGoToPage.Text) = False Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If
            ' This page count repeats the one in PrintStatus, so both must change together, or a
            ' page shown as "of N" could be refused here.
            Dim pageCount As Integer = 0
            If Convert.ToInt32(intRecordCount.Text) < _
                Convert.ToInt32(intPageSize.Text) Then
                pageCount = 1
            Else

                If CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                    pageCount = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ _
                        Convert.ToInt32(intPageSize.Text)) + 1
                Else
                    pageCount = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ _
                        Convert.ToInt32(intPageSize.Text))
                End If
            End If

            ' Page numbers at or below zero, or above the page count, are refused with
            ' lblPageNoFound.
            If (CInt(txtGoToPage.Text) > pageCount Or CInt(txtGoToPage.Text) <= 0) Then
                lblPageNoFound.Visible = True
            Else
                lblPageNoFound.Visible = False
                ' A 1-based page becomes a 0-based record index. For example, page 3 with a size
                ' of 20 starts at record 40.
                intCurrIndex.Text = (CInt(txtGoToPage.Text) - 1) * (CInt(intPageSize.Text))
                DtDataBind(CInt(intCurrIndex.Text))
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at PageChange")
            Lanvolin.Core.Debug.LogError(ex, sender, e)
        End Try

    End Sub

    ''' <summary>
    ''' The data source gets its connection string from the same settings call as the bind methods
    ''' when it initialises.
    ''' </summary>
    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString
    End Sub
End Class
