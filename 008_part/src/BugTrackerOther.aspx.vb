' Admin page that lists the HTTP error log stored as XML under App_Data, newest entries first, in
' a repeater, with link buttons that redirect to the other bug tracker pages. Every load,
' postbacks included, LoadData reads the file and rebinds the repeater. The public helper
' functions format each item, and ErrLogIsExist shows the empty-log label when the file is
' missing.
Imports System.Web
Imports System.Web.UI
Imports System.Web.SessionState
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports System.Text.RegularExpressions
Imports LanvoLin

Public Class Admin_BugTrackerOther
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSubHead As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbInternal As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbError404 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lbArchives As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents RepeaterInternal As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents lbEmptyLog As Global.System.Web.UI.WebControls.Label

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Runs on every request, so the data is rebound even on a postback that a click handler
        ' will then redirect away from.
        Page.Title = String.Format("{0} - {1}", Settings.GetShopName(), Resources.Resource.Admin_MasterPageAdmin_BugTracker_Other)
        LoadData()
    End Sub

    Protected Function Dotter(ByVal linkText As String) As String
        Return String.Format("{0}...", linkText)
    End Function

    ''' <summary>
    ''' Besides answering, this reveals lbEmptyLog as a side effect when the file is absent, so
    ''' calling it is what shows the empty message.
    ''' </summary>
    Public Function ErrLogIsExist() As Boolean
        Dim path As String = Server.MapPath("~/App_Data/errlog/") + "Log_ErrHttp.xml"
        Dim fiLog As New FileInfo(path)
        If fiLog.Exists = True Then
            Return True
        Else
            lbEmptyLog.Visible = True
            lbEmptyLog.Text = Resources.Resource.Admin_BugTracker_EmptyLog.ToString
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False when the file is missing or when reading fails; the failure is logged and
    ''' swallowed, leaving the repeater unbound.
    ''' </summary>
    Public Function LoadData() As Boolean
        Try
            Dim path As String = Server.MapPath("~/App_Data/errlog/") + "Log_ErrHttp.xml"
            Dim fiLog As New FileInfo(path)
            If fiLog.Exists = True Then
                Dim dsXmlRequest As New DataSet
                dsXmlRequest.ReadXml(Server.MapPath("~/App_Data/errlog/") + "Log_ErrHttp.xml")
                Dim dv As DataView
                ' Uses only the first table read from the XML, and the sort below needs that table
                ' to have a Date column.
                dv = New DataView(dsXmlRequest.Tables(0))
                dv.Sort = "Date DESC"
                Me.RepeaterInternal.DataSource = dv
                Me.RepeaterInternal.DataBind()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Core.Debug.LogError(ex, True)
        End Try
        Return False
    End Function

    Public Function PathShortener(ByVal path As String) As String
        ' Keeps the drive or leading backslash, the first folder and the last segment, e.g.
        ' "C:\inetpub\wwwroot\shop\a.jpg" becomes "C:\inetpub\...\a.jpg"; the greedy ".*" makes $3
        ' the final segment.
        Dim regexPattern As String = "(\w+:|\\)(\\[^\\]+\\).*(\\[^\\]+)"
        Dim regexReplacement As String = "$1$2...$3"
        If Regex.IsMatch(path, regexPattern) Then
            Return Regex.Replace(path, regexPattern, regexReplacement)
        Else
            Return path
        End If
    End Function

    Public Function DateWrapper(ByVal dateString As String) As String
        Dim hrefReturn As String
        ' Turns spaces, dashes and colons into underscores, so "yyyy-MM-dd HH:mm:ss" becomes
        ' "yyyy_MM_dd_HH_mm_ss" for the details page query string.
        hrefReturn = "BugTrackerDetails.aspx?Timestamp=" + dateString.Replace(" "c, "_"c).Replace("-"c, "_"c).Replace(":"c, "_"c) + "&Type=Other"
        Return hrefReturn
    End Function

    Protected Sub lbArchives_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbArchives.Click
        Response.Redirect("BugTrackerArchives.aspx")
    End Sub

    Protected Sub lbInternal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbInternal.Click
        Response.Redirect("BugTracker.aspx")
    End Sub

    Protected Sub lbError404_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbError404.Click
        Response.Redirect("BugTrackerError404.aspx")
    End Sub
End Class
