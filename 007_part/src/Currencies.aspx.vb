Option Infer On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class Currencies
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls this before the page's controls are built, so whatever culture the shared
    ''' helper sets is in place before the page reads any Resources strings.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Overload chosen when a Boolean is passed. True hides the message label and empties it. False
    ''' only hides it, so the old text stays on the label.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Overload chosen when a String is passed. It shows the label and puts a line break before the
    ''' text.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Try
            ' Each request starts with the message cleared, so an error shows only on the request
            ' that raised it.
            msgErr(True)
            ' Grid page size is read from the shop settings on every load, not kept in view state.
            GridView2.PageSize = LanvoLin.Settings.GetPageSize
            Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_Country_SubHeader)
        Catch ex As Exception
            msgErr(ex.Message & " at Load")
            LanvoLin.Core.Debug.LogError(ex, New Object() {sender, e})
        End Try
    End Sub

    Protected Sub DetailsView1_ItemInserting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertEventArgs) Handles DetailsView1.ItemInserting
        ' The checks run in order and stop at the first failure, so only one message appears per
        ' attempt. Setting e.Cancel keeps the DetailsView from passing the values to its data
        ' source. A missing value compared with "" counts as empty. For example, CurrencyIso3
        ' "USDX" (length 4) is rejected, while "US" passes.
        If e.Values("Name") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoName)
            e.Cancel = True
        ElseIf e.Values("Code") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoCode)
            e.Cancel = True
        ElseIf e.Values("CurrencyValue") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoValue)
            e.Cancel = True
        ElseIf Not IsNumeric(e.Values("CurrencyValue")) Then
            msgErr(Resources.Resource.Admin_Currencies_NotNumber)
            e.Cancel = True
        ElseIf e.Values("CurrencyIso3") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoISO)
            e.Cancel = True
        ElseIf e.Values("CurrencyIso3").ToString.Length > 3 Then
            msgErr(Resources.Resource.Admin_Currencies_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same checks and messages as ItemInserting, but read from NewValues. Any change to one rule
    ''' set has to be made in both.
    ''' </summary>
    Protected Sub DetailsView1_ItemUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdateEventArgs) Handles DetailsView1.ItemUpdating
        If e.NewValues("Name") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoName)
            e.Cancel = True
        ElseIf e.NewValues("Code") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoCode)
            e.Cancel = True
        ElseIf e.NewValues("CurrencyValue") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoValue)
            e.Cancel = True
        ElseIf Not IsNumeric(e.NewValues("CurrencyValue")) Then
            msgErr(Resources.Resource.Admin_Currencies_NotNumber)
            e.Cancel = True
        ElseIf e.NewValues("CurrencyIso3") = "" Then
            msgErr(Resources.Resource.Admin_Currencies_NoISO)
            e.Cancel = True
        ElseIf e.NewValues("CurrencyIso3").ToString.Length > 3 Then
            msgErr(Resources.Resource.Admin_Currencies_ISO3More3)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A grid delete changes the table, so the cached session copy is rebuilt from the database.
    ''' </summary>
    Protected Sub GridView2_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView2.RowDeleted
        UpdateCurrencyInSession()
    End Sub

    Protected Sub GridView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView2.SelectedIndexChanged
        ' Selecting a grid row shows that record read-only and brings back both links and both
        ' separators.
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        DetailsView1.Visible = True
        LinkButton1.Text = Resources.Resource.Admin_HeadCmdInsert
        LinkButton2.Visible = True
        lblSplit1.Visible = True
        LinkButton1.Visible = True
        lblSplit2.Visible = True
    End Sub

    ''' <summary>
    ''' Switches the details panel to a blank insert form. The insert link and its separator are
    ''' hidden because they are now redundant. SelectedIndex -1 clears the grid's highlighted row.
    ''' </summary>
    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click
        LinkButton1.Visible = False
        lblSplit2.Visible = False
        lblSplit1.Visible = True
        LinkButton2.Visible = True
        DetailsView1.Visible = True
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        GridView2.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Hides the details panel and its close link, and restores the insert link.
    ''' </summary>
    Protected Sub LinkButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton2.Click
        LinkButton1.Visible = True
        lblSplit2.Visible = True
        DetailsView1.Visible = False
        lblSplit1.Visible = False
        LinkButton2.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the insert link whenever the details view enters insert mode, including through its
    ''' own built-in commands, not only through LinkButton1.
    ''' </summary>
    Protected Sub DetailsView1_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsView1.ModeChanged
        If DetailsView1.CurrentMode = DetailsViewMode.Insert Then
            LinkButton1.Visible = False
            lblSplit2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid so the deleted row disappears. The panel then moves to insert mode because
    ''' no record remains to show.
    ''' </summary>
    Protected Sub DetailsView1_ItemDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewDeletedEventArgs) Handles DetailsView1.ItemDeleted
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.Insert)
        UpdateCurrencyInSession()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole session currency table from Catalog.Currency. Session("Currency") is
    ''' replaced only after every row has been read, so if anything fails the previous table stays.
    ''' Errors are shown and logged, not rethrown.
    ''' </summary>
    Private Sub UpdateCurrencyInSession()
        Dim myConnection As New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            Dim myCommand1 As New SqlCommand

            Dim ResultTable As New Currency.CurrencyDataTable
            With myCommand1
                .Connection = myConnection
                .CommandText = "SELECT Catalog.Currency.* FROM Catalog.Currency"
                .CommandType = CommandType.Text
                myConnection.Open()
                Dim read As SqlDataReader = .ExecuteReader
                While read.Read
                    Dim row As Currency.CurrencyRow = ResultTable.NewCurrencyRow
                    row.CurrencyValue = CDec(read("CurrencyValue").ToString)
                    row.CurrencyISO3 = read("CurrencyISO3").ToString
                    row.Code = read("Code").ToString
                    row.Name = read("Name").ToString
                    ' A NULL PriceFormat turns into an empty string through ToString, so the row
                    ' always holds a string.
                    If Not String.IsNullOrEmpty(read("PriceFormat").ToString) Then
                        row.PriceFormat = read("PriceFormat").ToString
                    Else
                        row.PriceFormat = ""
                    End If
                    row.IsCodeBefore = CBool(read("IsCodeBefore"))
                    ResultTable.Rows.Add(row)
                End While
                read.Close()
                myConnection.Close()
                Session("Currency") = ResultTable
            End With
        Catch ex As Exception
            ' Also closes the connection when the read fails. Calling Close on a connection that
            ' never opened does not throw.
            myConnection.Close()
            msgErr(ex.Message)
            LanvoLin.Core.Debug.LogError(ex, New Object() {})
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the grid so the new currency appears, then refreshes the session cache.
    ''' </summary>
    Protected Sub DetailsView1_ItemInserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewInsertedEventArgs) Handles DetailsView1.ItemInserted
        GridView2.DataBind()
        UpdateCurrencyInSession()
    End Sub

    Protected Sub DetailsView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewUpdatedEventArgs) Handles DetailsView1.ItemUpdated
        ' Order matters here. The session table is rebuilt from the database first, and the loop
        ' below then patches it with the submitted values.
        GridView2.DataBind()
        DetailsView1.ChangeMode(DetailsViewMode.ReadOnly)
        UpdateCurrencyInSession()
        Try
            ' When the edited currency is the visitor's current one (matched by ISO3), its values
            ' are copied into the separate CurrentCurrency* session keys. For example, if the
            ' current currency is "EUR" and the EUR rate is edited to 1.1, CurrentCurrencyRate
            ' becomes the Double 1.1 with no need to reselect the currency.
            If e.NewValues("CurrencyIso3") = Session("CurrentCurrency") Then
                Session("CurrentCurrencyCode") = CStr(e.NewValues("Code"))
                Session("CurrentCurrencyRate") = CDbl(e.NewValues("CurrencyValue"))
                Session("CurrentCurrencyPriceFormat") = CStr(e.NewValues("PriceFormat"))
                Session("CurrentCurrencyIsCodeBefore") = CBool(e.NewValues("IsCodeBefore"))
            End If

            ' Overwrites the matching rows in the session table with the submitted values, matched
            ' by ISO3. If Session("Currency") is Nothing, the loop throws and the Catch below only
            ' logs it.
            For Each row As Currency.CurrencyRow In Session("Currency")
                If row.CurrencyISO3 = e.NewValues("CurrencyIso3") Then
                    row.Code = CStr(e.NewValues("Code"))
                    row.CurrencyValue = CDec(e.NewValues("CurrencyValue"))
                    If Not String.IsNullOrEmpty(CStr(e.NewValues("PriceFormat"))) Then
                        row.PriceFormat = CStr(e.NewValues("PriceFormat"))
                    Else
                        row.PriceFormat = ""
                    End If
                    row.IsCodeBefore = CBool(e.NewValues("IsCodeBefore"))
                End If
            Next
        Catch ex As Exception
            ' Failures here are logged but not shown, because the database update has already
            ' succeeded.
            LanvoLin.Core.Debug.LogError(ex, New Object() {sender, e})
        End Try
    End Sub

    Protected Sub DetailsView1_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewPageEventArgs) Handles DetailsView1.PageIndexChanging
    End Sub

    Protected Sub SqlDataSource1_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource1.Init
        ' The connection string is set at Init, before the data source runs any query.
        ' SqlDataSource2 does the same below.
        SqlDataSource1.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

    Protected Sub SqlDataSource2_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles SqlDataSource2.Init
        SqlDataSource2.ConnectionString = LanvoLin.Connection.GetConnectionString()
    End Sub

End Class
