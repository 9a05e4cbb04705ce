Imports LanvoLin
Imports LanvoLin.Core
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.HttpContext
Imports System.Web.UI.WebControls

''' <summary>
''' Admin page that lists customers matching the login, first name, last name and email filters, one
''' page at a time. The current row offset, page size and total row count are kept as text in the
''' intCurrIndex, intPageSize and intRecordCount controls, and every paging handler reads them from
''' there.
''' </summary>
Public Class CustomerSearch
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Read from Settings each time a page instance is created. It is copied into intPageSize.Text
    ''' only on the first load and on a new search.
    ''' </summary>
    Dim m_intPageSize As Integer = Settings.GetPageSize_OrderView

    ''' <summary>
    ''' Both branches hide the message, but only Clean = True also clears its text.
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
    ''' Shows the message on its own line below whatever comes before the Message control.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" + messageText
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Runs on every request, so an error from an earlier postback is hidden again.
        msgErr(True)

        Page.Title = String.Format("{0} - {1}", Settings.GetShopName, Resources.Resource.Admin_CustomerSearch_SubHeader)

        ' The paging controls keep their values across postbacks, so they are set only on the
        ' first request.
        If Page.IsPostBack = False Then

            intPageSize.Text = m_intPageSize

            intCurrIndex.Text = 0
            DtDataBind_ByID()

        End If


    End Sub

    ''' <summary>
    ''' A new search always starts again at offset 0. The pager is hidden only when there are fewer
    ''' rows than one page: with a page size of 10, 7 rows hide it, but exactly 10 rows still show
    ''' it.
    ''' </summary>
    Protected Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            intPageSize.Text = m_intPageSize
            intCurrIndex.Text = 0
            DtDataBind_ByID()

            If CInt(intRecordCount.Text) < CInt(intPageSize.Text) Then
                PanelPading.Visible = False
            Else
                PanelPading.Visible = True
            End If

        Catch ex As Exception
            msgErr(ex.Message & " btnSearch")
            Debug.LogError(ex, sender, e)
        End Try
    End Sub


    ''' <summary>
    ''' CommandArgument carries the customer ID. After a delete, the list is rebound at the current
    ''' offset, so the user stays on the same page.
    ''' </summary>
    Protected Sub DataListCustomers_ItemCommand(ByVal source As Object, ByVal e As DataListCommandEventArgs)

        Dim strCommand As String = e.CommandName

        Select Case strCommand
            Case "ShowCustomerInfo"
                Response.Redirect("ViewCustomer.aspx?CustomerID=" & e.CommandArgument)

            Case "DeleteCustomer"
                SQLData.DeleteCustomer(e.CommandArgument)
                DtDataBind_ByID()
        End Select

    End Sub


    ''' <summary>
    ''' Only ID 1 returns command text, built from the four filter text boxes. Any other ID, or an
    ''' exception, returns an empty string, and the caller's Fill then fails and reports its own
    ''' error.
    ''' </summary>
    Private Function GetCmd(ByVal intID As Integer) As String
        Select Case intID
            Case 1
                Try
                    Dim strCmd1 As String = SQLData.GetCustomer_cmd(txtLogin.Text, txtFirstName.Text, txtLastName.Text, txtEmail.Text, 1)
                    Return strCmd1
                Catch ex As Exception
                    msgErr(ex.Message & " at Cmd")
                    Debug.LogError(ex, intID)
                    Return ""
                End Try
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Runs the same query twice. The first Fill loads every matching row only to count them. The
    ''' second uses Fill(dataSet, startRecord, maxRecords, srcTable) to keep just one page. For
    ''' example, an offset of 20 and a page size of 10 give rows 21 to 30.
    ''' </summary>
    Private Sub DtDataBind_ByID()

        Try
            Dim myConnection As SqlConnection = New SqlConnection(Connection.GetConnectionString())

            Dim myCommand As SqlDataAdapter = New SqlDataAdapter(GetCmd(1), myConnection)
            Dim DS_Info1 As DataSet = New DataSet

            myCommand.Fill(DS_Info1)
            ' The total must be stored before PrintStatus and the pager handlers run, because they
            ' all read it back from this control.
            intRecordCount.Text = DS_Info1.Tables(0).Rows.Count

            DS_Info1 = Nothing
            DS_Info1 = New DataSet

            ' The offset and page size come from control text and are converted implicitly. The
            ' fresh DataSet holds only the "Order" table, so Tables(0) below is that page.
            myCommand.Fill(DS_Info1, intCurrIndex.Text, intPageSize.Text, "Order")


            DataListCustomers.DataSource = DS_Info1.Tables(0).DefaultView
            DataListCustomers.DataBind()

            myConnection.Close()
            PrintStatus()

        Catch ex As Exception
            msgErr(ex.Message & " at Dt2")
            Debug.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as DtDataBind_ByID. It is called by the First, Previous, Next and Last handlers,
    ''' and only the text added to the error message differs.
    ''' </summary>
    Private Sub DtDataBind()

        Try
            Dim myConnection As SqlConnection = New SqlConnection(Connection.GetConnectionString())

            Dim myCommand As SqlDataAdapter = New SqlDataAdapter(GetCmd(1), myConnection)

            Dim DS_Info1 As DataSet = New DataSet
            myCommand.Fill(DS_Info1)

            intRecordCount.Text = DS_Info1.Tables(0).Rows.Count

            DS_Info1 = Nothing
            DS_Info1 = New DataSet

            myCommand.Fill(DS_Info1, intCurrIndex.Text, intPageSize.Text, "Order")


            DataListCustomers.DataSource = DS_Info1.Tables(0).DefaultView
            DataListCustomers.DataBind()
            myConnection.Close()

            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
            Debug.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the offset as an argument instead of reading intCurrIndex. Button1_Click passes the
    ''' value it has just stored there.
    ''' </summary>
    Private Sub DtDataBind(ByVal iCurrIndex As Integer)

        Try
            Dim myConnection As SqlConnection = New SqlConnection(Connection.GetConnectionString())

            Dim myCommand As SqlDataAdapter = New SqlDataAdapter(GetCmd(1), myConnection)

            Dim DS_Info1 As DataSet = New DataSet
            myCommand.Fill(DS_Info1)

            intRecordCount.Text = DS_Info1.Tables(0).Rows.Count

            DS_Info1 = Nothing
            DS_Info1 = New DataSet

            myCommand.Fill(DS_Info1, iCurrIndex, intPageSize.Text, "Order")

            DataListCustomers.DataSource = DS_Info1.Tables(0).DefaultView
            DataListCustomers.DataBind()

            myConnection.Close()

            PrintStatus()
        Catch ex As Exception
            msgErr(ex.Message & " at Dt")
            Debug.LogError(ex, iCurrIndex)
        End Try
    End Sub

    ''' <summary>
    ''' Needs no Try, because DtDataBind catches its own errors.
    ''' </summary>
    Sub ShowFirst(ByVal s As Object, ByVal e As EventArgs)
        intCurrIndex.Text = 0
        DtDataBind()
    End Sub

    ''' <summary>
    ''' Steps back one page and clamps at zero. With an offset of 5 and a page size of 10, the
    ''' result is -5, which becomes 0.
    ''' </summary>
    Sub ShowPrevious(ByVal s As Object, ByVal e As EventArgs)
        Try
            intCurrIndex.Text = CInt(intCurrIndex.Text) - CInt(intPageSize.Text)
            If CInt(intCurrIndex.Text) < 0 Then
                intCurrIndex.Text = "0"
            End If
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowPrevious")
            Debug.LogError(ex, s, e)
        End Try
    End Sub

    ''' <summary>
    ''' Moves forward only if the next offset still falls inside the result. With 25 rows and a page
    ''' size of 10, offset 10 becomes 20, but 20 stays 20 because 30 is not less than 25. The list
    ''' is rebound either way.
    ''' </summary>
    Sub ShowNext(ByVal s As Object, ByVal e As EventArgs)
        Try
            If CInt(intCurrIndex.Text) + CInt(intPageSize.Text) < CInt(intRecordCount.Text) Then
                intCurrIndex.Text = CInt(intCurrIndex.Text) + CInt(intPageSize.Text)
            End If
            DtDataBind()
        Catch ex As Exception
            msgErr(ex.Message & " at ShowNext")
            Debug.LogError(ex, s, e)
        End Try

    End Sub

    ''' <summary>
    ''' Jumps to the start of the last page. With a page size of 10, 25 rows give a remainder of 5
    ''' and an offset of 20. 30 rows give a remainder of 0, so the code subtracts a full page and
    ''' also gets 20.
    ''' </summary>
    Sub ShowLast(ByVal s As Object, ByVal e As EventArgs)
        Try
            Dim mods As Integer
            mods = CInt(intRecordCount.Text) Mod CInt(intPageSize.Text)

            If mods > 0 Then
                intCurrIndex.Text = CInt(intRecordCount.Text) - mods
            Else
                intCurrIndex.Text = CInt(intRecordCount.Text) - CInt(intPageSize.Text)
            End If

            DtDataBind()

        Catch ex As Exception
            msgErr(ex.Message & " at ShowLast")
            Debug.LogError(ex, s, e)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the "total, page X of Y" label as HTML.
    ''' </summary>
    Private Sub PrintStatus()
        Try
            lblStatus.Text = Resources.Resource.Admin_CustomerSearch_TotalRecords & ": <b>" & intRecordCount.Text
            lblStatus.Text &= "</b> - " & Resources.Resource.Admin_CustomerSearch_Page & ":<b> "
            ' The current page is the offset divided by the page size, plus one. Offset 20 with a
            ' page size of 10 shows page 3.
            lblStatus.Text &= Convert.ToString(Convert.ToInt32(Convert.ToInt32(intCurrIndex.Text) / Convert.ToInt32(intPageSize.Text) + 1))
            lblStatus.Text &= "</b> " & Resources.Resource.Admin_CustomerSearch_Of & " <b>"

            ' The total page count is the count divided by the size, rounded up: 25 rows give 2 +
            ' 1 = 3 pages and 30 rows give 3. Any count below one page, including 0, shows 1.
            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                lblStatus.Text &= "1"
            ElseIf CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                lblStatus.Text &= Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1)
            Else
                lblStatus.Text &= Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)))
            End If

            lblStatus.Text &= "</b>"

        Catch ex As Exception
            msgErr(ex.Message & " at PrintStatus")
            Debug.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the page number typed in TextBox1. It works out the total page count the same way
    ''' PrintStatus does, and shows lblPageNoFound for non-numeric input or a number outside 1 to
    ''' the last page.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If Not IsNumeric(TextBox1.Text) Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If

            Dim intPageint As Integer = 0


            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                intPageint = 1
            ElseIf CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                intPageint = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1
            Else
                intPageint = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text))
            End If


            If CInt(TextBox1.Text) > intPageint Or CInt(TextBox1.Text) <= 0 Then
                lblPageNoFound.Visible = True
                Exit Sub
            Else
                lblPageNoFound.Visible = False
                ' Page numbers start at 1, so page 3 with a page size of 10 gives offset (3 - 1) *
                ' 10 = 20.
                intCurrIndex.Text = ((CInt(TextBox1.Text) - 1) * (CInt(intPageSize.Text)))
                DtDataBind(CInt(intCurrIndex.Text))
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at PageChange")
            Debug.LogError(ex, sender, e)
        End Try
    End Sub

End Class
