Imports LanvoLin.Core
Imports System.Web
Imports System.Web.Caching

Namespace Core
''' <summary>
''' Shared wrapper around the ASP.NET cache of the current request. Every member dereferences
''' HttpContext.Current, so it only works while a request is being handled.
''' </summary>
Public Class Cache


    Public Shared Sub Insert(ByVal strKey As String, ByVal objValue As Object)
        Dim cacheD As CacheDependency = Nothing
        ' With no dependency, the only way the entry expires is by going two minutes without being
        ' read. Absolute expiry is DateTime.MaxValue, so only the sliding window applies.
        Insert(strKey, objValue, cacheD)

    End Sub

    Public Shared Sub Insert(ByVal strKey As String, ByVal objValue As Object, ByVal cacheDependency As CacheDependency)
        HttpContext.Current.Cache.Insert(strKey, objValue, cacheDependency, DateTime.MaxValue, TimeSpan.FromMinutes(2), CacheItemPriority.Normal, Nothing)
    End Sub


    Public Shared Sub InsertXml(ByVal strKey As String, ByVal objValue As Object)
        ' The entry is tied to the XML settings file, so a change to that file after DateTime.Now
        ' evicts it. Otherwise it slides out after one day without access.
        InsertXml(strKey, objValue, New CacheDependency(Core.FilePath.Settings.GetXMLSettingsAbsoluteFilePath(), DateTime.Now))
    End Sub

    Public Shared Sub InsertXml(ByVal strKey As String, ByVal objValue As Object, ByVal cacheDependency As CacheDependency)
        HttpContext.Current.Cache.Insert(strKey, objValue, cacheDependency, DateTime.MaxValue, TimeSpan.FromDays(1), CacheItemPriority.Normal, Nothing)
    End Sub


    Public Shared Function GetFromCache(ByVal strKey As String) As Object
        Return HttpContext.Current.Cache.Item(strKey)
    End Function

    Public Shared Function isExist(ByVal strKey As String) As Boolean
        ' A key that was never stored and one the cache has already evicted both give False here.
        Return (Not HttpContext.Current.Cache.Item(strKey) Is Nothing)
    End Function

    Public Shared Sub Remove(ByVal strKey As String)
        HttpContext.Current.Cache.Remove(strKey)
    End Sub

    Public Class CacheNames
        ''' <summary>
        ''' For example, "Currency" gives "CommonSettings_Currency".
        ''' </summary>
        Public Shared Function GetCommonSettingsCacheObjectName(ByVal strName As String) As String
            Return String.Format("CommonSettings_{0}", strName)
        End Function

        Public Shared Function GetXmlSettingsCacheObjectName() As String
            Return String.Format("XMLSettings")
        End Function

    End Class


End Class
End Namespace
