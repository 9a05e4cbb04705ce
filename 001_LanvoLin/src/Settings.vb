' Exposes the shop's settings as shared members that read from three stores: SQL-backed values
' through SettingProvider.GetSqlSettingValue and SetSqlSettingValue, configuration values through
' GetConfigSettingValue, and an XML settings object held in the cache, which the nested Common
' class edits. Most top-level getters wrap the read in Try/Catch, log through Debug.LogError and
' return a fallback (empty string, True, 0 or -1), so a page can still render when a setting is
' missing or cannot be converted. Values are converted to each member's declared type by Visual
' Basic's implicit conversion, so a bad stored value surfaces as a conversion exception inside the
' Try. The logo members combine the stored file name with FilePath.Images paths and check the
' disk, and a demo flag switches them to the current theme's logo. Changes made through Common
' stay in the cached object until SaveCommonSettings writes it out.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web

Imports System.Web.HttpContext
Imports System.Web.Configuration

Imports System.IO

Imports LanvoLin.Core
Imports LanvoLin.Data

Public Class Settings
    ''' <summary>
    ''' Read from the SQL store. Any failure is logged and becomes 0, including a stored value that
    ''' cannot convert to Integer, so a result of 0 can mean either a failed read or a stored 0.
    ''' </summary>
    Public Shared ReadOnly Property ProductsPerPage() As Integer
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ProductsPerPage")
            Catch ex As Exception
                Debug.LogError(ex, {"ProductsPerPage"})
                Return 0
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Reads from the configuration store, not SQL, and uses an IsNumeric check instead of a Try,
    ''' so a non-numeric or empty value yields 0. A numeric string is converted to Integer on return
    ''' with rounding: "12.7" gives 13. A number beyond Integer range passes IsNumeric and then
    ''' throws on return, because no Try surrounds it.
    ''' </summary>
    Public Shared Function GetPageSize() As Integer
        Dim val As String
        val = SettingProvider.GetConfigSettingValue("PageSize")

        If IsNumeric(val) Then
            Return val
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Uses the same IsNumeric guard as GetPageSize, over the OrderView_pageSize configuration key.
    ''' A non-numeric value gives 0.
    ''' </summary>
    Public Shared Function GetPageSize_OrderView() As Integer
        Dim val As String
        val = SettingProvider.GetConfigSettingValue("OrderView_pageSize")

        If IsNumeric(val) Then
            Return val
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Configuration read. If it throws, the error is logged and an empty string is returned, so
    ''' callers cannot tell a failure from an empty setting.
    ''' </summary>
    Public Shared Function GetCookieCollectionName() As String
        Try
            Return SettingProvider.GetConfigSettingValue("CookieCollectionName")
        Catch ex As Exception
            Debug.LogError(ex, {"ProductsPerPage"})
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Builds the display version from the configured Version plus one suffix for each active flag,
    ''' in a fixed order. Trailing whitespace is trimmed before each append, so exactly one space
    ''' separates the parts. Example: Version "2.1 " with trial and the second demo flag on gives
    ''' "2.1 Trial DEMO"; with all three flags on it gives "2.1 Trial DEMOv1 DEMO".
    ''' </summary>
    Public Shared Function GetSiteVersion() As String
        Dim strBuild As String = SettingProvider.GetConfigSettingValue("Version")
        If TrialLimit.isTrialEnabled Then
            strBuild = String.Concat(strBuild.TrimEnd(), " Trial")
        End If
        If Demo.isDemoEnabled Then
            strBuild = String.Concat(strBuild.TrimEnd(), " DEMOv1")
        End If
        If Demo.isDemoEnabled2 Then
            strBuild = String.Concat(strBuild.TrimEnd(), " DEMO")
        End If
        Return strBuild
    End Function

    ''' <summary>
    ''' SQL read returned as a string. A failure is logged and gives an empty string.
    ''' </summary>
    Public Shared Function GetQRUserID() As String
        Try
            Return SettingProvider.GetSqlSettingValue("QRUserID")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with QRUserID"})
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The stored value is converted to Boolean on return. If the read or the conversion fails, the
    ''' result is True, so the limitation stays on when the setting is unreadable.
    ''' </summary>
    Public Shared Function GetAmountLimitation() As Boolean
        Try
            Return SettingProvider.GetSqlSettingValue("AmountLimitation")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with AmountLimitation"})
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Показ/скытие ссылки на карту сайта в подвале
    ''' </summary>
    Public Shared Function GetFootMenuSiteMapVisibility() As Boolean
        ' Conversion to Boolean happens on return. A failed read, or a value that cannot convert,
        ' is logged and yields True, so the link stays shown.
        Try
            Return SettingProvider.GetSqlSettingValue("FootMenuSiteMap")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with FootMenuLinks"})
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Показ/скытие ссылки на каталог товаров в подвале
    ''' </summary>
    Public Shared Function GetFootMenuLinkExchangeVisibility() As Boolean
        ' Follows the same fallback as the site-map flag. Any failure keeps the catalog link
        ' visible by returning True.
        Try
            Return SettingProvider.GetSqlSettingValue("FootMenuCatalog")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with FootMenuCatalog"})
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored value exactly as read: no scheme or trailing slash is added here. A
    ''' failure gives an empty string.
    ''' </summary>
    Public Shared Function GetSiteUrl() As String
        Try
            Return SettingProvider.GetSqlSettingValue("ShopURL")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with ShopURL"})
            Return ""
        End Try
    End Function

    Public Shared Function GetShopName() As String
        Try
            Return SettingProvider.GetSqlSettingValue("ShopName")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with ShopName"})
            Return ""
        End Try
    End Function

    ''' <summary>
    '''  Уменьшать / Увеличивать количество товаров при заказе
    ''' </summary>
    Public Shared Property DecrementProductsCount As Boolean
        Get
            ' Getter and setter round-trip through the SQL store. The setter writes
            ' value.ToString, which is "True" or "False", and the getter converts that text back
            ' to Boolean. An unreadable value is logged and read as True.
            Try
                Return SettingProvider.GetSqlSettingValue("DecrementProductsCount")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with DecrementProductsCount"})
                Return True
            End Try
        End Get
        Set(ByVal value As Boolean)
            SettingProvider.SetSqlSettingValue("DecrementProductsCount", value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' по умол. title
    ''' </summary>
    Public Shared Property DefaultTitle As String
        Get
            ' This property and the string properties after it, up to NewsMetaDescription, share
            ' one pattern. The getter logs and returns "" on failure. The setter writes straight
            ' to the SQL store with no Try, so a failed write propagates to the caller.
            Try
                Return SettingProvider.GetSqlSettingValue("DefaultTitle")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with DefaultTitle"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("DefaultTitle", value)
        End Set
    End Property

    ''' <summary>
    ''' по умол. DefaultMetaKeywords
    ''' </summary>
    Public Shared Property DefaultMetaKeywords As String
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("DefaultMetaKeywords")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with DefaultMetaKeywords"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("DefaultMetaKeywords", value)
        End Set
    End Property

    ''' <summary>
    ''' по умол. DefaultMetaDescription
    ''' </summary>
    Public Shared Property DefaultMetaDescription As String
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("DefaultMetaDescription")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with DefaultMetaDescription"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("DefaultMetaDescription", value)
        End Set
    End Property

    ''' <summary>
    ''' Название дизайна
    ''' </summary>
    Public Shared Property DesignTheme As String
        Get
            Try
                ' An empty result means either the read failed or the stored name is blank;
                ' callers get no theme name in both cases.
                Return SettingProvider.GetSqlSettingValue("DesignTheme")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with DesignTheme"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("DesignTheme", value)
        End Set
    End Property

    ''' <summary>
    ''' Укороченный язык для отображения лого и приветствия 
    ''' </summary>
    Public Shared Property Language As String
        Get
            Try
                ' Returned as stored, with no normalisation of case or length.
                Return SettingProvider.GetSqlSettingValue("Language")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with Language"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("Language", value)
        End Set
    End Property

    Public Shared Property AdminDateFormat As String
        Get
            Try
                ' Returned exactly as stored. Nothing here checks that the value is a usable
                ' format string before callers apply it.
                Return SettingProvider.GetSqlSettingValue("AdminDateFormat")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with AdminDateFormat"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("AdminDateFormat", value)
        End Set
    End Property

    Public Shared Property NewsMetaTitle As String
        Get
            Try
                ' The news meta values are stored under their own keys, separate from DefaultTitle
                ' and the default meta values, so each pair is set independently.
                Return SettingProvider.GetSqlSettingValue("NewsMetaTitle")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with NewsMetaTitle"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)

            SettingProvider.SetSqlSettingValue("NewsMetaTitle", value)
        End Set
    End Property

    Public Shared Property NewsMetaKeywords As String
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("NewsMetaKeywords")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with NewsMetaKeywords"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("NewsMetaKeywords", value)
        End Set
    End Property

    Public Shared Property NewsMetaDescription As String
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("NewsMetaDescription")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with NewsMetaDescription"})
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("NewsMetaDescription", value)
        End Set
    End Property

    ''' <summary>
    ''' Использовать готовую катиночку
    ''' </summary>
    Public Shared ReadOnly Property UseFakeBestSellers As Boolean
        Get
            Try
                ' CInt is applied to the stored value, then tested for non-zero: "0" gives False,
                ' while "1" or "2" gives True. A non-numeric value makes CInt throw, which is
                ' logged and gives False. This is the only Boolean getter in Settings whose
                ' failure fallback is False.
                Return CInt(SettingProvider.GetSqlSettingValue("UseFakeBestSellers")) <> 0
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with UseFakeBestSellers"})
                Return False
            End Try
        End Get
    End Property

    Public Shared Property LogoImageName As String
        Get
            ' No Try here, so a failure in the SQL read propagates to the caller. That includes
            ' calls through LogoImageExist, GetShortLogoPath and GetFullLogoPath, which all start
            ' from this property.
            Dim fileNameImg = SettingProvider.GetSqlSettingValue("MainPageLogoFileName")
            Return fileNameImg
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("MainPageLogoFileName", value)
        End Set
    End Property

    Public Shared Property MainPageImageName As String
        Get
            ' Read without a Try, like LogoImageName, so errors from the store reach the caller.
            Dim fileNameImg = SettingProvider.GetSqlSettingValue("MainPageImage")
            Return fileNameImg
        End Get
        Set(ByVal value As String)
            SettingProvider.SetSqlSettingValue("MainPageImage", value)
        End Set
    End Property


    Public Shared ReadOnly Property LogoImageExist() As String
        Get
            ' Joins the absolute product-image folder with the stored file name and checks the
            ' disk. The Boolean Exists result is converted to the declared String type, so callers
            ' receive "True" or "False".
            Dim fileNameImg = LogoImageName
            Dim fileImg As New FileInfo(FilePath.Images.GetImageProductPathAbsolut + fileNameImg)
            Return fileImg.Exists
        End Get
    End Property
    ''' <summary>
    ''' Returns a relative logo path, or "" when there is none. When the second demo flag is on, the
    ''' stored file name is ignored and the current theme's Logo inside its Folder is used instead;
    ''' isAdmin adds a leading "../" so the path climbs one directory. Example: Folder "blue" and
    ''' Logo "logo.png" give "themes/blue/logo.png", or "../themes/blue/logo.png" for admin.
    ''' </summary>
    Public Shared Function GetShortLogoPath(isAdmin As Boolean) As String

        Dim fileNameImg = LogoImageName

        If Demo.isDemoEnabled2 Then
            Dim currTheme = Core.Design.GetTheme()

            ' If no theme is returned, the demo branch gives "" and does not fall back to the
            ' stored logo file.
            If currTheme IsNot Nothing Then
                If isAdmin Then
                    Return String.Format("../themes/{0}/{1}", currTheme.Folder, currTheme.Logo)
                Else
                    Return String.Format("themes/{0}/{1}", currTheme.Folder, currTheme.Logo)
                End If
            Else
                Return ""
            End If
        Else
            ' Outside that demo mode, the file is checked on disk through the absolute folder. The
            ' returned path, however, is built from GetImageProductPath(isAdmin), which is the
            ' relative form for the chosen area. A missing file gives "".
            Dim fileImg As New FileInfo(FilePath.Images.GetImageProductPathAbsolut + fileNameImg)

            If fileImg.Exists Then
                Return FilePath.Images.GetImageProductPath(isAdmin) + fileNameImg
            End If
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Unlike GetShortLogoPath, this returns the absolute file-system path rather than a relative
    ''' one, and it ignores the demo theme. It returns String.Empty when the file is absent.
    ''' </summary>
    Public Shared ReadOnly Property GetFullLogoPath() As String
        Get
            Dim fileNameImg = LogoImageName
            Dim fileImg As New FileInfo(FilePath.Images.GetImageProductPathAbsolut + fileNameImg)
            If fileImg.Exists Then
                Return FilePath.Images.GetImageProductPathAbsolut + fileNameImg
            End If
            Return String.Empty
        End Get
    End Property

    Public Shared ReadOnly Property GetVersionLabelVisibility() As Boolean
        Get
            ' This getter and the other Show...OnMainPage visibility getters share one rule: the
            ' SQL value is converted to Boolean, and any failure is logged and returns True, so
            ' the block is shown.
            Try
                Return SettingProvider.GetSqlSettingValue("ShowVersionOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowVersionOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetSeeProductVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowSeeProductOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowSeeProductOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    ''' <summary>
    ''' Converted to Integer on return. On failure it returns -1, not the 0 used by the page-size
    ''' getters, so a stored view of 0 stays distinguishable from a failed read.
    ''' </summary>
    Public Shared Function GetDefaultCatalogView() As Integer
        Try
            Return SettingProvider.GetSqlSettingValue("DefaultCatalogView")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with DefaultCatalogView"})
            Return -1
        End Try
    End Function

    Public Shared Function GetDefaultMainPageView() As Integer
        ' Same -1 fallback as GetDefaultCatalogView, under the main-page key.
        Try
            Return SettingProvider.GetSqlSettingValue("DefaultMainPageView")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with DefaultMainPageView"})
            Return -1
        End Try
    End Function

    Public Shared Function GetDefaultSearchView() As Integer
        ' Same -1 fallback, under the search key.
        Try
            Return SettingProvider.GetSqlSettingValue("DefaultSearchView")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with DefaultSearchView"})
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' This flag and the two that follow share one fallback: an unreadable value is logged and
    ''' treated as True, which leaves view switching enabled.
    ''' </summary>
    Public Shared Function GetIsEnabledCatalogViewChange() As Boolean
        Try
            Return SettingProvider.GetSqlSettingValue("EnableCatalogViewChange")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with EnableCatalogViewChange"})
            Return True
        End Try
    End Function

    Public Shared Function GetIsEnabledMainPageViewChange() As Boolean
        Try
            Return SettingProvider.GetSqlSettingValue("EnableMainPageViewChange")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with EnableMainPageViewChange"})
            Return True
        End Try
    End Function

    Public Shared Function GetIsEnabledSearchViewChange() As Boolean
        Try
            Return SettingProvider.GetSqlSettingValue("EnableSearchViewChange")
        Catch ex As Exception
            Debug.LogError(ex, {"Problem with EnableSearchViewChange"})
            Return True
        End Try
    End Function

    Public Shared ReadOnly Property GetBestSellersVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowBestSellersOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowBestSellersOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetShoppingCartVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowShoppingCartOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowShoppingCartOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetNewsVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowNewsOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowNewsOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetNewsSubscriptionVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowNewsSubscriptionOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowNewsSubscriptionOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetVotingVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowVotingOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowVotingOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetCurrencyVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowCurrencyOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowCurrencyOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    Public Shared ReadOnly Property GetLogoImageAlt() As String
        Get
            Try
                ' Encoded here so the value can go straight into an HTML attribute: "A & B"
                ' becomes "A &amp; B". Encoding it again when rendering would show the entity text
                ' on the page.
                Return HttpUtility.HtmlEncode(SettingProvider.GetSqlSettingValue("ImageAltText"))
            Catch ex As Exception
                ' On failure an empty alt text is returned, so the attribute renders empty rather
                ' than breaking the page.
                Debug.LogError(ex, {"Problem with ImageAltText setting"})
                Return ""
            End Try
        End Get
    End Property

    Public Shared ReadOnly Property GetCatalogVisibility() As Boolean
        Get
            Try
                Return SettingProvider.GetSqlSettingValue("ShowCatalogOnMainPage")
            Catch ex As Exception
                Debug.LogError(ex, {"Problem with ShowCatalogOnMainPage"})
                Return True
            End Try
            End Get
    End Property

    ''' <summary>
    ''' Edits the XML settings object kept in the cache, not the SQL store. Each write changes the
    ''' object returned by GetXMLSettingsFromCache and re-inserts it under the XML settings cache
    ''' name. Nothing reaches persistent storage until SaveCommonSettings runs.
    ''' </summary>
    Public class Common
             
        ''' <summary>
        ''' Scans Define in order, comparing keys case-insensitively through ToLower, and returns
        ''' the Value of the first match. If no key matches it returns Nothing, which every property
        ''' below passes on to its caller. Example: the key "pagesize" finds an entry stored as
        ''' "PageSize".
        ''' </summary>
        Public Shared Function GetDataFromObjByKey(ByVal key As String) As String
            Dim objSetting = SettingProvider.GetXMLSettingsFromCache()
            For ix As Integer = 0 To objSetting.Define.Count - 1
                If key.ToLower() = objSetting.Define(ix).Key.ToLower() Then
                    Return objSetting.Define(ix).Value
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Matches keys exactly and case-sensitively, unlike GetDataFromObjByKey. So "pagesize"
        ''' does not update an entry stored as "PageSize", and the function returns False. On a
        ''' match, only the first matching entry's value changes, in place, before the object is
        ''' re-inserted into the cache.
        ''' </summary>
        Public Shared Function SetDataToObjByKey(ByVal key As String, ByVal value As String) As String
            Dim objXr = SettingProvider.GetXMLSettingsFromCache()
            For ix As Integer = 0 To objXr.Define.Count - 1
                If key = objXr.Define(ix).Key Then
                    objXr.Define(ix).Value = value
                    Core.Cache.InsertXml(Core.Cache.CacheNames.GetXmlSettingsCacheObjectName(), objXr)
                    Return True
                End If
            Next
            Return False
        End Function
      
        ''' <summary>
        ''' Appends a new entry without checking whether the key already exists. If it does, lookups
        ''' still find the earlier entry first, so GetDataFromObjByKey keeps returning the old
        ''' value.
        ''' </summary>
        Public Shared Sub AddDefineProperty(ByVal key As String, ByVal value As String)
            'create object
            Dim defRes As New defaultSettingsItem
            defRes.Key = key
            defRes.Value = value
            'add to object
            Dim objXr = SettingProvider.GetXMLSettingsFromCache()
            objXr.Define.Add(defRes)
            Core.Cache.InsertXml(Core.Cache.CacheNames.GetXmlSettingsCacheObjectName(), objXr)
        End Sub

        ''' <summary>
        ''' Returns the entry object itself rather than its value, so callers can change or remove
        ''' that exact item. The key match is case-sensitive, and Nothing is returned when no entry
        ''' matches.
        ''' </summary>
        Public Shared Function GetItemDefByKey(ByVal key As String) As defaultSettingsItem
            Dim objSetting = SettingProvider.GetXMLSettingsFromCache()
            For ix As Integer = 0 To objSetting.Define.Count - 1
                If key = objSetting.Define(ix).Key Then
                    Return objSetting.Define(ix)
                End If
            Next
            Return Nothing
        End Function

        Public Shared Sub RemoveDefineProperty(ByVal key As String)
            Dim defRes As New defaultSettingsItem
            Dim objXr = SettingProvider.GetXMLSettingsFromCache()

            ' Finds the entry through GetItemDefByKey and removes that object from Define, then
            ' re-caches. Only the first entry with that exact key is removed; any duplicates added
            ' through AddDefineProperty remain.
            defRes = GetItemDefByKey(key)
            objXr.Define.Remove(defRes)
            Core.Cache.InsertXml(Core.Cache.CacheNames.GetXmlSettingsCacheObjectName(), objXr)
        End Sub

        ''' <summary>
        ''' Every property from here through ImageAltText gets and sets the cached XML value under a
        ''' fixed key. The value type is always String, whatever the setting means. Setting a
        ''' property changes only the cache until SaveCommonSettings is called.
        ''' </summary>
        Public Shared Property PageSize() As String
            Get
                Return GetDataFromObjByKey("PageSize")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("PageSize", value)
            End Set
        End Property

        Public Shared Property OrderView_pageSize() As String
            Get
                Return GetDataFromObjByKey("OrderView_pageSize")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("OrderView_pageSize", value)
            End Set
        End Property

        Public Shared Property CookieCollectionName() As String
            Get
                Return GetDataFromObjByKey("CookieCollectionName")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("CookieCollectionName", value)
            End Set
        End Property
        

        Public Shared Property Version() As String
            Get
                Return GetDataFromObjByKey("Version")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("Version", value)
            End Set
        End Property


        Public Shared Property QRUserID() As String
            Get
                Return GetDataFromObjByKey("QRUserID")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("QRUserID", value)
            End Set
        End Property

        Public Shared Property ShopURL() As String
            Get
                Return GetDataFromObjByKey("ShopURL")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShopURL", value)
            End Set
        End Property

        Public Shared Property ShopName() As String
            Get
                Return GetDataFromObjByKey("ShopName")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShopName", value)
            End Set
        End Property

        Public Shared Property PublicConfigProductName() As String
            Get
                Return GetDataFromObjByKey("PublicConfigProductName")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("PublicConfigProductName", value)
            End Set
        End Property

        Public Shared Property DefaultTitle() As String
            Get
                Return GetDataFromObjByKey("DefaultTitle")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("DefaultTitle", value)
            End Set
        End Property


        Public Shared Property DefaultMetaKeywords() As String
            Get
                Return GetDataFromObjByKey("DefaultMetaKeywords")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("DefaultMetaKeywords", value)
            End Set
        End Property

        Public Shared Property DefaultMetaDescription() As String
            Get
                Return GetDataFromObjByKey("DefaultMetaDescription")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("DefaultMetaDescription", value)
            End Set
        End Property


        Public Shared Property DesignTheme() As String
            Get
                Return GetDataFromObjByKey("DesignTheme")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("DesignTheme", value)
            End Set
        End Property


        #Region "News Settings"

        Public Shared Property NewsMetaTitle As String
            Get
                Return GetDataFromObjByKey("NewsMetaTitle")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("NewsMetaTitle", value)
            End Set
        End Property

        Public Shared Property NewsMetaKeywords As String
            Get
                Return GetDataFromObjByKey("NewsMetaKeywords")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("NewsMetaKeywords", value)
            End Set
        End Property

        Public Shared Property NewsMetaDescription As String
            Get
                Return GetDataFromObjByKey("NewsMetaDescription")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("NewsMetaDescription", value)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' This is the raw string from the XML store. The top-level Settings.UseFakeBestSellers
        ''' reads the SQL store instead and applies CInt(...) &lt;&gt; 0.
        ''' </summary>
        Public Shared Property UseFakeBestSellers As String
            Get
                Return GetDataFromObjByKey("UseFakeBestSellers")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("UseFakeBestSellers", value)
            End Set
        End Property

        ''' <summary>
        ''' The XML key matches the SQL key read by LogoImageName, but the two stores are read and
        ''' written independently. Changing one does not update the other.
        ''' </summary>
        Public Shared Property MainPageLogoFileName As String
            Get
                Return GetDataFromObjByKey("MainPageLogoFileName")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("MainPageLogoFileName", value)
            End Set
        End Property


        Public Shared Property MainPageImage As String
            Get
                Return GetDataFromObjByKey("MainPageImage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("MainPageImage", value)
            End Set
        End Property


        Public Shared Property DefaultMainPageView As String
            Get
                Return GetDataFromObjByKey("DefaultMainPageView")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("DefaultMainPageView", value)
            End Set
        End Property

        Public Shared Property DefaultSearchView As String
            Get
                Return GetDataFromObjByKey("DefaultSearchView")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("DefaultSearchView", value)
            End Set
        End Property

        Public Shared Property EnableCatalogViewChange As String
            Get
                Return GetDataFromObjByKey("EnableCatalogViewChange")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("EnableCatalogViewChange", value)
            End Set
        End Property

        Public Shared Property EnableMainPageViewChange As String
            Get
                Return GetDataFromObjByKey("EnableMainPageViewChange")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("EnableMainPageViewChange", value)
            End Set
        End Property

        Public Shared Property EnableSearchViewChange As String
            Get
                Return GetDataFromObjByKey("EnableSearchViewChange")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("EnableSearchViewChange", value)
            End Set
        End Property

        Public Shared Property ShowBestSellersOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowBestSellersOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowBestSellersOnMainPage", value)
            End Set
        End Property

        Public Shared Property ShowShoppingCartOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowShoppingCartOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowShoppingCartOnMainPage", value)
            End Set
        End Property

        Public Shared Property ShowNewsOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowNewsOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowNewsOnMainPage", value)
            End Set
        End Property

        Public Shared Property ShowNewsSubscriptionOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowNewsSubscriptionOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowNewsSubscriptionOnMainPage", value)
            End Set
        End Property

        Public Shared Property ShowVotingOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowVotingOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowVotingOnMainPage", value)
            End Set
        End Property

        Public Shared Property ShowCurrencyOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowCurrencyOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowCurrencyOnMainPage", value)
            End Set
        End Property

        Public Shared Property ShowCatalogOnMainPage As String
            Get
                Return GetDataFromObjByKey("ShowCatalogOnMainPage")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ShowCatalogOnMainPage", value)
            End Set
        End Property

        Public Shared Property ImageAltText As String
            Get
                Return GetDataFromObjByKey("ImageAltText")
            End Get
            Set(ByVal value As String)
                SetDataToObjByKey("ImageAltText", value)
            End Set
        End Property

        ''' <summary>
        ''' Writes the whole cached XML object through SaveXmlData. Any exception is swallowed
        ''' without logging and reported only as False, so the return value is the only sign that
        ''' the save failed.
        ''' </summary>
        Public Shared Function SaveCommonSettings() As Boolean
            Try
                SettingProvider.SaveXmlData(SettingProvider.GetXMLSettingsFromCache())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


    End Class

    ''' <summary>
    ''' Mail server settings are read and written directly in the SQL store with no Try. A failed
    ''' read or conversion propagates to the caller instead of falling back to a default.
    ''' </summary>
    Public Class Mail

        Public Shared Property SMTP() As String
            Get
                Return SettingProvider.GetSqlSettingValue("EmailSettingSMTP")
            End Get
            Set(ByVal value As String)
                SettingProvider.SetSqlSettingValue("EmailSettingSMTP", value)
            End Set
        End Property

        Public Shared Property Port() As Integer
            Get
                ' Converted to Integer on return, so a stored port that is not numeric throws
                ' here.
                Return SettingProvider.GetSqlSettingValue("EmailSettingPort")
            End Get
            Set(ByVal value As Integer)
                SettingProvider.SetSqlSettingValue("EmailSettingPort", value)
            End Set
        End Property

        Public Shared Property Password() As String
            Get
                Return SettingProvider.GetSqlSettingValue("EmailSettingPassword")
            End Get
            Set(ByVal value As String)
                SettingProvider.SetSqlSettingValue("EmailSettingPassword", value)
            End Set
        End Property

        Public Shared Property Login() As String
            Get
                Return SettingProvider.GetSqlSettingValue("EmailSettingLogin")
            End Get
            Set(ByVal value As String)
                SettingProvider.SetSqlSettingValue("EmailSettingLogin", value)
            End Set
        End Property

        Public Shared Property From() As String
            Get
                Return SettingProvider.GetSqlSettingValue("EmailSettingFrom")
            End Get
            Set(ByVal value As String)
                SettingProvider.SetSqlSettingValue("EmailSettingFrom", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Image sizes from the configuration store. Unlike GetPageSize there is no IsNumeric check:
    ''' the value is converted to Integer on return, and an empty or non-numeric value throws inside
    ''' the Try, which logs the error and gives 0. Example: "150" gives 150, while "" gives 0.
    ''' </summary>
    Public Class PictureSize
        Public Shared Function CatalogImageWight() As Integer
            Try
                Return SettingProvider.GetConfigSettingValue("CatalogImageWight")

            Catch ex As Exception
                Debug.LogError(ex, {"CatalogImageWight"})
                Return 0

            End Try

        End Function

        Public Shared Function CatalogImageHeight() As Integer
            Try
                Return SettingProvider.GetConfigSettingValue("CatalogImageHeight")

            Catch ex As Exception
                Debug.LogError(ex, {"CatalogImageHeight"})
                Return 0

            End Try

        End Function

        Public Shared Function NewsImageWight() As Integer
            Try
                ' News image sizes use their own keys, so catalog and news images are sized
                ' independently of each other.
                Return SettingProvider.GetConfigSettingValue("NewsImageWight")

            Catch ex As Exception
                Debug.LogError(ex, {"NewsImageWight"})
                Return 0

            End Try

        End Function

        Public Shared Function NewsImageHeight() As Integer
            Try
                Return SettingProvider.GetConfigSettingValue("NewsImageHeight")

            Catch ex As Exception
                Debug.LogError(ex, {"NewsImageHeight"})
                Return 0

            End Try

        End Function
    End Class


End Class
