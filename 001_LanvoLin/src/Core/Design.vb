' Loads the site's themes from ~/Themes/design.xml into a shared list the first time the class is
' used, and resolves which theme is current. When either Demo flag is set, the chosen theme name
' is kept per visitor in session state; otherwise it is read from and written to
' Settings.DesignTheme. GetTheme and SetTheme make the same demo test, so a name written by one is
' read back by the other. Exceptions are logged, not thrown, so callers may get Nothing.
Imports Microsoft.VisualBasic
Imports System
Imports System.Web
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.IO


Namespace Core
    Public Class Design

        #Region "Themes"

        <Serializable()> _
        Public Class Theme

            <XmlAttribute> _
            Public Property PublicName() As String
            <XmlAttribute> _
            Public Property Name() As String
            <XmlAttribute> _
            Public Property Style() As String
            <XmlAttribute> _
            Public Property Folder() As String
            <XmlAttribute> _
            Public Property Logo() As String
        End Class

        Public Shared Property Themes() As List(Of Theme)


        ''' <summary>
        ''' Runs once, on first use of Design. LoadThemes reads through HttpContext.Current, so that
        ''' first use has to happen during a web request; otherwise the error is logged and Themes
        ''' stays Nothing.
        ''' </summary>
        Shared Sub New()
            If Themes Is Nothing Then
                LoadThemes()
            End If
        End Sub

        Private Shared Sub LoadThemes()
            Try
                ' If the file is missing, Themes stays Nothing and every lookup below returns
                ' Nothing.
                If File.Exists(HttpContext.Current.Server.MapPath("~/Themes/design.xml")) Then
                    Dim deserializer As New XmlSerializer(GetType(List(Of Theme)))
                    Using streamReader As New StreamReader(HttpContext.Current.Server.MapPath("~/Themes/design.xml"))
                        Themes = DirectCast(deserializer.Deserialize(streamReader), List(Of Theme))
                        streamReader.Close()
                    End Using
                End If
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
        End Sub

        Public Shared Function FindTheme(ByVal name As String) As Theme
            If Themes IsNot Nothing Then
                ' List.Find returns Nothing when no theme's Name matches, and GetTheme treats that
                ' as a miss.
                Dim res As Theme = _Themes.Find(Function(x As Theme) x.Name = name)
                Return res
            Else
                Return Nothing
            End If
        End Function

        Public Shared Function GetTheme() As Theme
            Dim res As Theme = Nothing

            Try
                ' In demo mode the choice lives in the session, so one visitor's pick does not
                ' change what other visitors see.
                If Demo.isDemoEnabled Or Demo.isDemoEnabled2 Then
                    If HttpContext.Current.Session Is Nothing Then
                        If Themes Is Nothing Then
                            res = Nothing
                        Else
                            res = Themes(0)
                        End If
                    Else : If HttpContext.Current.Session("Theme") Is Nothing Then
                            If Themes Is Nothing Then
                                res = Nothing
                            Else
                                res = Themes(0)
                            End If
                        Else : res = FindTheme(HttpContext.Current.Session("Theme").ToString())
                        End If


                    End If
                Else
                    res = FindTheme(Settings.DesignTheme)
                End If

                ' Fallback example: the session holds "Theme" = "Blue" but design.xml has no theme
                ' named Blue, so FindTheme returns Nothing and the first theme in the file is used
                ' instead.
                If res Is Nothing Then
                    If Themes Is Nothing Then
                        res = Nothing
                    Else
                        res = Themes(0)
                    End If
                End If

            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return res
        End Function

        Public Shared Sub SetTheme(ByVal theme As Theme)
            Try
                If Demo.isDemoEnabled Or Demo.isDemoEnabled2 Then
                    ' Only the name is stored; GetTheme looks the theme up again on every call.
                    HttpContext.Current.Session("Theme") = theme.Name
                Else
                    Settings.DesignTheme = theme.Name
                End If
            Catch ex As Exception
                Debug.LogError(ex, theme)
            End Try
        End Sub
        #End Region
    End Class
End Namespace
