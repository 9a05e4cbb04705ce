' Lists logged "page not found" errors on an admin page, newest first, from a log file under
' App_Data\errlog that holds one entry per line. Page_Load builds an in-memory table with five
' text columns, turns each log line into a row using regular expressions, sorts the rows through a
' DataView and binds them to the Repeater. If the file is absent, a label reports an empty log
' instead. The three click handlers only redirect to the sibling tracker pages.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports System.Text.RegularExpressions

Partial Public Class Admin_BugTrackerError404
    Inherits System.Web.UI.Page

#Region "SubForm"

    Public Structure ErrorItem
        Public _date As String
        Public _type As String
        Public _siteName As String
        Public _url As String
        Public _urlReferrer As String

        Public Sub New(ByVal _date As String, ByVal gp_typea As String, ByVal _siteName As String, ByVal _url As String, ByVal _urlReferrer As String)
            Me._date = _date
            Me._type = gp_typea
            Me._siteName = _siteName
            Me._url = _url
            Me._urlReferrer = _urlReferrer
        End Sub

    End Structure

#End Region

    Protected Overrides Sub InitializeCulture()
        ' ASP.NET calls InitializeCulture early in the page lifecycle, so the resource strings
        ' used in Page_Load come out in the chosen culture.
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Function Dotter(ByVal linkText As String) As String
        ' Appends an ellipsis to the given text, e.g. "abc" becomes "abc...".
        Return String.Format("{0}...", linkText)
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_BugTrackerError404_aspx)

        'Create Dataset and Table with error items
        Dim Ds As DataSet = New DataSet()
        Ds.Tables.Add("results")
        Ds.Tables("results").Columns.Add("Date")
        Ds.Tables("results").Columns.Add("Type")
        Ds.Tables("results").Columns.Add("SiteName")
        Ds.Tables("results").Columns.Add("Url")
        Ds.Tables("results").Columns.Add("UrlReferrer")

        Dim temp As String = String.Empty

        If System.IO.File.Exists(Server.MapPath("~") & "\App_Data\errlog\Log_Err404.log") Then

            'If file exists, create DataTable
            Dim fileForRead = System.IO.File.OpenText(Server.MapPath("~") & "\App_Data\errlog\Log_Err404.log")
            ' Try/Finally closes the reader even if reading or parsing a line throws.
            Try
                ' Peek returns -1 once the stream is exhausted.
                While fileForRead.Peek() <> -1
                    temp = fileForRead.ReadLine()
                    ' A blank or cut-off line shorter than the 19-character date is no entry.
                    If temp.Length < 19 Then Continue While

                    Dim dr As DataRow = Ds.Tables("results").NewRow

                    ' The columns are added without a type, so they hold strings, and the later
                    ' "Date DESC" sort compares these 19 characters as text.
                    dr("Date") = temp.Substring(0, 19)
                    ' The greedy pattern runs from "Type: " to the last "SiteName:" on the line,
                    ' and Replace strips both labels but keeps the spaces. For example, "Type: X
                    ' SiteName: Y" gives " X ". When nothing matches, the cell gets an empty
                    ' string.
                    dr("Type") = Regex.Match(temp, "(Type: .*)SiteName:").ToString().Replace("Type:", "").Replace("SiteName:", "")
                    dr("SiteName") = Regex.Match(temp, "(SiteName: .*)Url:").ToString().Replace("Url:", "").Replace("SiteName:", "")
                    dr("Url") = Regex.Match(temp, "(Url: .*)UrlReferrer:").ToString().Replace("UrlReferrer:", "").Replace("Url:", "")
                    ' Takes everything from "UrlReferrer: " to the end of the line.
                    dr("UrlReferrer") = Regex.Match(temp, "(UrlReferrer: .*)").ToString().Replace("UrlReferrer:", "")
                    Ds.Tables("results").Rows.Add(dr)
                End While

            Finally
                fileForRead.Close()
            End Try

            Dim dv As DataView = New DataView(Ds.Tables("results"))
            dv.Sort = "Date DESC"

            'Bind data to Repeater
            Repeater.DataSource = dv
            Repeater.DataBind()
        Else
            'If file missing, Repeater not Bind
            lbEmptyLog.Visible = True
            lbEmptyLog.Text = Resources.Resource.Admin_BugTracker_EmptyLog.ToString()
        End If

    End Sub

    'Click internal errors
    Protected Sub lbInternal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbInternal.Click
        Response.Redirect("BugTracker.aspx")
    End Sub

    'Click other errors
    Protected Sub lbOther_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbOther.Click
        Response.Redirect("BugTrackerOther.aspx")
    End Sub

    'Click archive
    Protected Sub lbArchives_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbArchives.Click
        Response.Redirect("BugTrackerArchives.aspx")
    End Sub

End Class
