' Lists the internal server errors recorded in an XML log under App_Data/errlog in a repeater,
' newest first. It also provides helpers the repeater markup can call to shorten file paths, add
' an ellipsis and build links to a details page. Page_Load sets the title and then binds through
' LoadData on every request, postbacks included. The three link buttons only redirect to
' neighbouring tracker pages.
Imports System.Data
Imports System.Data.OleDb

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions

Imports LanvoLin
Imports LanvoLin.Configuration
Imports LanvoLin.Core

Partial Class Admin_BugTracker
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Only appends three dots and does not shorten anything, so "Null ref" becomes "Null ref...".
    ''' </summary>
    Protected Function Dotter(ByVal linkText As String) As String
        Return String.Format("{0}...", linkText)
    End Function

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Page.Title = String.Format("{0} - {1}", Settings.GetShopName, Resources.Resource.Admin_MasterPageAdmin_BugTracker_Internal)

        ' Runs on postbacks too, so the repeater is rebound from the file on every request.
        LoadData()
    End Sub

    Function ErrLogIsExist() As Boolean
        ' Shows the empty-log label as a side effect when the file is missing; LoadData does its
        ' own existence check and does not call this.
        Dim FilePath As String = Server.MapPath("~/App_Data/errlog/") & "Log_Err500.xml"
        Dim file As New IO.FileInfo(FilePath)
        If file.Exists Then
            Return True
        Else
            lbEmptyLog.Visible = True
            lbEmptyLog.Text = Resources.Resource.Admin_BugTracker_EmptyLog.ToString()
            Return False
        End If
    End Function

    Function LoadData() As Boolean
        Try
            Dim FilePath As String = Server.MapPath("~/App_Data/errlog/") & "Log_Err500.xml"
            Dim file As New IO.FileInfo(FilePath)
            If file.Exists Then
                Dim DS As New DataSet
                ' ReadXml infers the schema from the file, and the Date sort below needs that
                ' column in the first table; any failure is caught and logged.
                DS.ReadXml(Server.MapPath("~/App_Data/errlog/") & "Log_Err500.xml")

                Dim DSV As New DataView(DS.Tables(0))
                DSV.Sort = "Date DESC"

                RepeaterInternal.DataSource = DSV
                RepeaterInternal.DataBind()

                Return True
            End If

            ' No log file means the repeater is left unbound.
            Return False
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
    End Function


    Function PathShortener(path As String) As String
        ' Keeps the drive or leading backslash, the first folder and the last segment, dropping
        ' everything between: C:\inetpub\wwwroot\shop\x.vb becomes C:\inetpub\...\x.vb, while
        ' C:\a\b.vb has too few segments to match and is returned unchanged.
        Dim pattern As String = "(\w+:|\\)(\\[^\\]+\\).*(\\[^\\]+)"
        Dim replacement As String = "$1$2...$3"

        If Regex.IsMatch(path, pattern) Then
            Return Regex.Replace(path, pattern, replacement)
        Else
            Return path
        End If
    End Function

    Function DateWrapper(ByVal dateString As String) As String
        ' Spaces, dashes and colons all become underscores, so "yyyy-MM-dd HH:mm:ss" turns into
        ' "yyyy_MM_dd_HH_mm_ss" in the query string; other characters pass through unchanged.
        Return "BugTrackerDetails.aspx?Timestamp=" & dateString.Replace(" "c, "_"c).Replace("-"c, "_"c) _
            .Replace(":"c, "_"c) & "&Type=Internal"
    End Function

    Protected Sub lbArchives_Click(sender As Object, e As EventArgs) Handles lbArchives.Click
        Response.Redirect("BugTrackerArchives.aspx")
    End Sub

    Protected Sub lbOther_Click(sender As Object, e As EventArgs) Handles lbOther.Click
        Response.Redirect("BugTrackerOther.aspx")
    End Sub

    Protected Sub lbError404_Click(sender As Object, e As EventArgs) Handles lbError404.Click
        Response.Redirect("BugTrackerError404.aspx")
    End Sub
End Class
