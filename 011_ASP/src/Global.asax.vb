' Handles application and session lifecycle events. At start it initializes Debug with the current
' context, and unhandled errors go to Debug as critical. Before every handler runs, TextBox
' rendering is swapped to TextBoxAdapter. Each new session gets default values, then the database
' is checked before connection settings are applied, and failures are recorded in errOnAsax and
' errMessage rather than thrown.
Imports LanvoLin.Core
Imports System.Configuration
Imports System.Web

Namespace ASP
Public Class global_asax
    Inherits System.Web.HttpApplication

    Private Sub Application_PreRequestHandlerExecute(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs before each handler, so every TextBox rendered in the request uses TextBoxAdapter.
        Request.Browser.Adapters(GetType(TextBox)) = GetType(TextBoxAdapter)
    End Sub

    Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        Debug.Initialize(HttpContext.Current)
    End Sub

    Sub Application_End(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)

        Dim lastError As Exception = Server.GetLastError()
        Debug.LogCriticalError(lastError)

    End Sub


    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Session.Add("isDebug", False)
            Session.Add("UseLiveCounter", True)
            Session.Add("errOnAsax", False)
            Session.Add("errMessage", "")
            Session.Add("HitCount", 0)

            Session.Add("DefaultCountry", "Russian Federation")
            Session.Add("ShopURL", LanvoLin.Settings.GetSiteUrl())

            ' DB Trial Settings
            If LCase(ConfigurationManager.AppSettings.Get("IsOnlineTrial")) = "true" Then
                ' In trial mode, an empty connection string means no database yet. Any other URL
                ' is sent to the trial login with the original URL as ReturnUrl. The two trial
                ' pages are excluded so the redirect cannot loop.
                If String.IsNullOrEmpty(LanvoLin.Connection.GetConnectionString()) Then
                    If (Request.RawUrl.ToLower.IndexOf("generatedatafornewuser.aspx") = -1) _
                            And (Request.RawUrl.ToLower.IndexOf("logintrial.aspx") = -1) Then
                        Response.Redirect("~/logintrial.aspx?ReturnUrl=" + Server.UrlEncode(Request.RawUrl))
                    End If
                Else
                    LanvoLin.Connection.SetSettings()
                End If
            Else
                ' Paths containing /tools/ or /techdemos/ skip both the ping and SetSettings.
                If Not Request.RawUrl.ToLower.Contains("/tools/") AndAlso Not Request.RawUrl.ToLower.Contains("/techdemos/") Then
                    If DataBaseService.PingDateBase() = False Then
                        Session("errOnAsax") = True
                        Session("errMessage") = "The database is not available at session start."
                        ' Redirect with True throws ThreadAbortException, which the first Catch
                        ' swallows, so the flags set just above are kept.
                        Response.Redirect("~/info/SessionError.aspx", True)
                    Else
                        LanvoLin.Connection.SetSettings()
                    End If
                End If
            End If
        Catch ex As Threading.ThreadAbortException

        Catch ex As Exception
            ' Other failures are logged and flagged without redirecting.
            Debug.LogError(ex, sender, e)
            Session("errOnAsax") = True
            Session("errMessage") = ex.Message & " at SessionStart"

        End Try

    End Sub

    Sub Session_End(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

End Class
End Namespace
