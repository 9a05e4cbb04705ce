' ASP.NET HTTP module whose Init subscribes OnBeginRequest to the application's BeginRequest
' event. The handler then receives the HttpApplication as its sender at the start of every
' request.
Imports System.Web

Public Class IHttpUrlRewrite
    Implements IHttpModule

    Public Sub Init(ByVal context As System.Web.HttpApplication) Implements System.Web.IHttpModule.Init
        AddHandler context.BeginRequest, AddressOf OnBeginRequest
    End Sub

    Protected Sub AddDownlInDB(ByRef request As HttpRequest)
        If request Is Nothing Then Exit Sub
    End Sub

    Private Sub OnBeginRequest(ByVal sender As Object, ByVal e As EventArgs)
        Dim application As HttpApplication = CType(sender, HttpApplication)
    End Sub


    Public Sub Dispose() Implements System.Web.IHttpModule.Dispose
    End Sub
End Class
