' Builds site-relative and physical paths for the settings XML file and for the product and news
' picture folders, using the current HTTP request context. The relative picture paths can go up
' one level for administration pages. When the IsOnlineTrial app setting equals "true" (any letter
' case), the session value "UniqueString" is added as a subfolder, so each session gets its own
' folder. The Absolut variants map the same relative folder to a physical path. Picture-path
' errors are logged and returned as an empty string rather than thrown.
Imports System.Web
Imports System.Configuration
Imports LanvoLin.Core

Namespace Core.FilePath
Public Class Settings

    Public Shared Function GetXMLSettingsFilePath() As String
        Dim strFilePath As String = "~\settings.xml"

        Return strFilePath
    End Function

    Public Shared Function GetXMLSettingsAbsoluteFilePath() As String

        ' Server.MapPath turns the "~" application-root path into a physical path; this needs a
        ' live HttpContext.
        Dim FilePathApp As String = HttpContext.Current.Server.MapPath(GetXMLSettingsFilePath())

        Return FilePathApp
    End Function
End Class
Public Class Images

    Public Shared Function GetImagesFolder() As String
        Try
            ' This throws, is logged and yields "" when there is no current HttpContext or
            ' session.
            Return CStr(HttpContext.Current.Session("UniqueString"))
        Catch ex As Exception
            Debug.LogError(ex)
            Return ""
        End Try
    End Function

    Public Shared Function GetImageProductPath(Optional ByVal IsForAdministration As Boolean = False) As String
        Dim FilePathApp As String = ""
        Try
            ' Example: with IsForAdministration True, trial on and a session value of "abc", the
            ' result is "../products_pictures/abc/".
            If IsForAdministration = True Then FilePathApp &= "../"

            FilePathApp &= "products_pictures/"
            ' A missing key never equals "true", so the per-session subfolder is added only when
            ' the setting is present.
            If LCase(ConfigurationManager.AppSettings.Get("IsOnlineTrial")) = "true" Then
                FilePathApp &= Images.GetImagesFolder & "/"
            End If

            Return FilePathApp
        Catch ex As Exception
            Debug.LogError(ex, IsForAdministration)
            Return ""
        End Try
    End Function

    Public Shared Function GetImageProductPathAbsolut() As String
        Dim FilePathApp As String = ""
        Try
            FilePathApp &= "products_pictures/"
            If LCase(ConfigurationManager.AppSettings.Get("IsOnlineTrial")) = "true" Then
                FilePathApp &= Images.GetImagesFolder & "/"
            End If

            ' The "~/" prefix makes MapPath resolve from the application root whatever the current
            ' page is, so this variant has no "../" option.
            FilePathApp = HttpContext.Current.Server.MapPath("~/" & FilePathApp)

            Return FilePathApp
        Catch ex As Exception
            Debug.LogError(ex)
            Return ""
        End Try
    End Function

    Public Shared Function GetImageNewsPath(Optional ByVal IsForAdministration As Boolean = False) As String
        Dim FilePathApp As String = ""
        Try
            If IsForAdministration = True Then FilePathApp &= "../"

            FilePathApp &= "news_pictures/"
            If LCase(ConfigurationManager.AppSettings.Get("IsOnlineTrial")) = "true" Then
                FilePathApp &= Images.GetImagesFolder & "/"
            End If

            Return FilePathApp
        Catch ex As Exception
            Debug.LogError(ex, IsForAdministration)
            Return ""
        End Try
    End Function

    Public Shared Function GetImageNewsPathAbsolut() As String
        Dim FilePathApp As String = ""
        Try
            FilePathApp &= "news_pictures/"
            If LCase(ConfigurationManager.AppSettings.Get("IsOnlineTrial")) = "true" Then
                FilePathApp &= Images.GetImagesFolder & "/"
            End If

            ' As with product pictures, the "~/" prefix resolves from the application root, so the
            ' result does not depend on the calling page.
            FilePathApp = HttpContext.Current.Server.MapPath("~/" & FilePathApp)

            Return FilePathApp
        Catch ex As Exception
            Debug.LogError(ex)
            Return ""
        End Try
    End Function
End Class


End Namespace
