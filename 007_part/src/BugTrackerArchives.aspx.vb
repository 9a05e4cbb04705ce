' Lists the zip archives in the error-log archive folder under App_Data in a repeater and lets an
' admin download or delete one by its file name. Each request, postbacks included, sets the title
' and rebinds the list from disk. Repeater item commands carry the file name as their argument,
' which is resolved against the same archive folder. After a delete the list is rebound so the
' removed file disappears. Three link buttons move to the sibling bug tracker pages.
Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.IO

Partial Class Admin_BugTrackerArchives
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_MasterPageAdmin_BugTracker_HeaderArchives)
        ' Runs on every request rather than only the first, so the list is always read fresh from
        ' the folder.
        BindArchives()
    End Sub

    ''' <summary>
    ''' Only appends an ellipsis and never shortens the text, e.g. "errlog" becomes "errlog...".
    ''' </summary>
    Protected Function Dotter(ByVal linkText As String) As String
        Dim result As String = String.Format("{0}...", linkText)
        Return result
    End Function

    Protected Sub BindArchives()
        Try
            Me.Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_MasterPageAdmin_BugTracker_HeaderArchives)
            ' The path is built from the application's physical root. If the folder is missing,
            ' GetFiles throws and the catch below only logs it, leaving the repeater unbound.
            Dim di As New DirectoryInfo(Server.MapPath("~") + "\App_Data\errlog\archive\")
            ' Binds FileInfo objects, so the repeater markup can read their properties such as
            ' Name.
            Dim aryFi As IO.FileInfo() = di.GetFiles("*.zip")
            Repeater.DataSource = aryFi
            Repeater.DataBind()
        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, True)
        End Try
    End Sub

    Protected Sub Repeater_ItemCommand(ByVal source As Object, ByVal e As RepeaterCommandEventArgs) Handles Repeater.ItemCommand
        Select Case e.CommandName
            Case "DownloadFile"
                ' The command argument is appended to the archive virtual path, so it is expected
                ' to be a bare file name.
                Dim fileName As String = Server.MapPath(CStr("~/App_Data/errlog/archive/" & e.CommandArgument))
                Dim file As New IO.FileInfo(fileName)
                If file.Exists Then
                    Response.Clear()
                    ' Sends the file as an attachment with its own name and size, so the browser
                    ' offers a save dialog.
                    Response.AddHeader("Content-Disposition", "attachment;filename=" + file.Name)
                    Response.AddHeader("Content-Length", file.Length.ToString())
                    Response.ContentType = "application/x-download"
                    Response.WriteFile(file.FullName)
                    ' Ends the response so no page markup is appended after the file bytes.
                    Response.End()
                Else
                    ' Plain text is written ahead of the normal page output.
                    Response.Write("This file does not exist.")
                End If
            Case "DeleteFile"
                Dim fileName As String = Server.MapPath(CStr("~/App_Data/errlog/archive/" & e.CommandArgument))
                Dim file As New IO.FileInfo(fileName)
                If file.Exists Then
                    file.Delete()
                    ' Rebinds so the list no longer shows the deleted archive.
                    BindArchives()
                Else
                    Response.Write("This file does not exist.")
                End If
        End Select
    End Sub

    Protected Sub lbError404_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbError404.Click
        Response.Redirect("BugTrackerError404.aspx")
    End Sub


    Protected Sub lbInternal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbInternal.Click
        Response.Redirect("BugTracker.aspx")
    End Sub

    Protected Sub lbOther_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbOther.Click
        Response.Redirect("BugTrackerOther.aspx")
    End Sub

End Class
