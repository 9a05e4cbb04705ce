' Shows an error message stored in session inside dvErr, but only when the session flag errOnAsax
' is set to True.
Imports System.Web.SessionState

Partial Public Class err
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' AndAlso skips the True comparison when the flag is missing.
        If Not Session("errOnAsax") Is Nothing AndAlso Session("errOnAsax") = True Then
            If Not Session("errMessage") Is Nothing Then
                ' InnerText displays the message as plain text, not markup.
                dvErr.InnerText = Session("errMessage").ToString()
            Else
                dvErr.InnerHtml = ""
            End If
        End If
    End Sub

End Class
