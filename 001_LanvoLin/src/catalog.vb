' Formats prices for display and loads the category and product catalog from SQL Server. The short
' GetStringPrice and GetStringDiscountPercent overloads take any missing arguments (rate, currency
' code, code position, format) from session values and forward to the full overloads, which
' convert, discount, round and place the currency code. GetCategory, GetSubCategories, GetProduct
' and GetSubProducts run parameterized queries and build objects through the Read helpers. They
' attach a product's price and unit from its first Offer row, and they return Nothing on any
' exception. Category.SubItems loads its children through those queries on first access and caches
' them.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports LanvoLin.Core

Public Class Catalog

#Region "Methods"

    ''' <summary>
    ''' Takes every display setting from the session, with no discount and an amount of 1.
    ''' </summary>
    Public Overloads Shared Function GetStringPrice(ByVal dblPrice As Double) As String
        Return GetStringPrice(dblPrice, HttpContext.Current.Session("CurrentCurrencyRate"), HttpContext.Current.Session("CurrentCurrencyCode"), 0, 1, HttpContext.Current.Session("CurrentCurrencyIsCodeBefore"), HttpContext.Current.Session("CurrentCurrencyPriceFormat"))
    End Function

    ''' <summary>
    ''' The shorter overloads differ only in which arguments they take from the caller; the code
    ''' position and price format always come from the session.
    ''' </summary>
    Public Overloads Shared Function GetStringPrice(ByVal dblPrice As Double, ByVal CurrentCurrencyRate As Double, ByVal CurrentCurrencyCode As String) As String
        Return GetStringPrice(dblPrice, CurrentCurrencyRate, CurrentCurrencyCode, 0, 1, HttpContext.Current.Session("CurrentCurrencyIsCodeBefore"), HttpContext.Current.Session("CurrentCurrencyPriceFormat"))
    End Function

    Public Overloads Shared Function GetStringPrice(ByVal dblPrice As Double, ByVal CurrentCurrencyRate As Double, ByVal CurrentCurrencyCode As String, ByVal dblDiscount As Double) As String
        Return GetStringPrice(dblPrice, CurrentCurrencyRate, CurrentCurrencyCode, dblDiscount, 1, HttpContext.Current.Session("CurrentCurrencyIsCodeBefore"), HttpContext.Current.Session("CurrentCurrencyPriceFormat"))
    End Function

    Public Overloads Shared Function GetStringPrice(ByVal dblPrice As Double, ByVal CurrentCurrencyRate As Double, ByVal CurrentCurrencyCode As String, ByVal dblDiscount As Double, ByVal dblAmount As Double) As String
        Return GetStringPrice(dblPrice, CurrentCurrencyRate, CurrentCurrencyCode, dblDiscount, dblAmount, HttpContext.Current.Session("CurrentCurrencyIsCodeBefore"), HttpContext.Current.Session("CurrentCurrencyPriceFormat"))
    End Function

    ''' <summary>
    ''' Multiplies price by amount, divides by the rate, takes the discount off as a percentage, and
    ''' rounds to two decimals before formatting. Example: price 100, amount 2, rate 0.5 and
    ''' discount 10 give 400 minus 40, which is 360, shown as "$360" when the code is "$" and placed
    ''' first.
    ''' </summary>
    Public Overloads Shared Function GetStringPrice(ByVal dblPrice As Double, ByVal dblCurrentCurrencyRate As Double, ByVal CurrentCurrencyCode As String, ByVal dblDiscount As Double, ByVal dblAmount As Double, ByVal IsCodeBefore As Boolean, ByVal PriceFormat As String) As String
        Dim strResult As String = ""
        Dim StrFormat As String = ""
        Dim strPriceValue As String = ""
        Try
            If dblDiscount = 0 Then
                ' With an empty PriceFormat the Double is converted to a string by default rules,
                ' so trailing zeros are dropped and 12.50 shows as 12.5.
                If PriceFormat = "" Then
                    strPriceValue = Math.Round(dblPrice * dblAmount / dblCurrentCurrencyRate, 2)
                Else
                    ' Format applies a VB format string; for example, "0.00" turns 12.5 into
                    ' "12.50".
                    strPriceValue = Format(Math.Round(dblPrice * dblAmount / dblCurrentCurrencyRate, 2), PriceFormat)
                End If
            Else
                Dim dblTotalSum As Double
                dblTotalSum = dblPrice * dblAmount / dblCurrentCurrencyRate
                If PriceFormat = "" Then
                    strPriceValue = Math.Round(dblTotalSum - (dblTotalSum / 100 * dblDiscount), 2)
                Else
                    strPriceValue = Format(Math.Round(dblTotalSum - (dblTotalSum / 100 * dblDiscount), 2), PriceFormat)
                End If
            End If
            If IsCodeBefore Then
                ' {1} is the currency code and {0} the amount, so this order puts the code first.
                StrFormat = "{1}{0}"
            Else
                StrFormat = "{0}{1}"
            End If
            strResult = String.Format(StrFormat, strPriceValue, CurrentCurrencyCode)
            ' When the session's isDebug entry is True, " *" is appended to the text.
            If HttpContext.Current.Session("isDebug") = True Then strResult += " *"
        Catch ex As Exception
        End Try
        ' strResult is still "" if anything above threw, so callers receive an empty string
        ' instead of an exception.
        Return strResult
    End Function

    ''' <summary>
    ''' Takes rate, code, code position and format from the session; boolAddMinus defaults to False.
    ''' </summary>
    Public Overloads Shared Function GetStringDiscountPercent(ByVal dblPrice As Double, ByVal dblDiscount As Double, Optional ByVal boolAddMinus As Boolean = False) As String
        Return GetStringDiscountPercent(dblPrice, HttpContext.Current.Session("CurrentCurrencyRate"), HttpContext.Current.Session("CurrentCurrencyCode"), dblDiscount, HttpContext.Current.Session("CurrentCurrencyIsCodeBefore"), HttpContext.Current.Session("CurrentCurrencyPriceFormat"), boolAddMinus)
    End Function

    Public Overloads Shared Function GetStringDiscountPercent(ByVal dblPrice As Double, ByVal CurrentCurrencyRate As Double, ByVal CurrentCurrencyCode As String, ByVal dblDiscount As Double, Optional ByVal boolAddMinus As Boolean = False) As String
        Return GetStringDiscountPercent(dblPrice, CurrentCurrencyRate, CurrentCurrencyCode, dblDiscount, HttpContext.Current.Session("CurrentCurrencyIsCodeBefore"), HttpContext.Current.Session("CurrentCurrencyPriceFormat"), boolAddMinus)
    End Function

    ''' <summary>
    ''' Shows only the discount amount, not the discounted price: price / 100 * discount / rate,
    ''' rounded to two decimals, then the percentage. Example: price 200, discount 15, rate 1, code
    ''' "$" after the amount gives "30$ (15%)", or "-30$ (15%)" with boolAddMinus. Unlike
    ''' GetStringPrice there is no Try, so exceptions reach the caller.
    ''' </summary>
    Public Overloads Shared Function GetStringDiscountPercent(ByVal dblPrice As Double, ByVal CurrentCurrencyRate As Double, ByVal CurrentCurrencyCode As String, ByVal dblDiscount As Double, ByVal IsCodeBefore As Boolean, ByVal PriceFormat As String, Optional ByVal boolAddMinus As Boolean = False) As String
        Dim strResult As String = ""
        Dim StrFormat As String = ""
        Dim dblTotalSum As Double = Math.Round(dblPrice / 100 * dblDiscount / CurrentCurrencyRate, 2)
        Dim strPriceValue As String = ""
        If PriceFormat = "" Then
            strPriceValue = dblTotalSum
        Else
            strPriceValue = Format(dblTotalSum, PriceFormat)
        End If
        ' The minus sign starts the format string, so it also comes before the currency code when
        ' the code is placed first.
        If boolAddMinus Then StrFormat = "-"
        If IsCodeBefore Then
            StrFormat += "{1}{0} ({2}%)"
        Else
            StrFormat += "{0}{1} ({2}%)"
        End If
        strResult = String.Format(StrFormat, strPriceValue, CurrentCurrencyCode, dblDiscount)
        If HttpContext.Current.Session("isDebug") = True Then strResult += " *"
        Return strResult
    End Function

    ''' <summary>
    ''' Takes a percentage off the price without rounding or currency conversion; for example, 80
    ''' with discount 25 gives 60.
    ''' </summary>
    Public Shared Function CalculatePrice(ByVal price As Double, ByVal discount As Double) As Double
        Return price - (price / 100 * discount)
    End Function

    Public Shared Function GetRootCategories() As Catalog.Category()
        ' Root categories are the rows whose ParentCategory is "0".
        Return Catalog.GetSubCategories("0")
    End Function

    Public Shared Function GetCategory(ByVal id As String) As Catalog.Category
        Try
            ' Any failure, including a connection error, returns Nothing, the same result as an
            ' unknown id.
            Using sql = New SQLDataAccess()
                With sql.cmd
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT * FROM [Catalog].[Category] WHERE [ID] = @categoryId"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@categoryId", id)
                End With
                sql.cn.Open()
                Dim rdr = sql.cmd.ExecuteReader()
                ' Only the first matching row is used.
                If rdr.Read() Then Return ReadCategory(rdr)
                Return Nothing
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function GetSubCategories(ByVal parentCategoryId As String) As Catalog.Category()
        Try
            Using sql = New SQLDataAccess()
                With sql.cmd
                    .CommandType = CommandType.Text
                    ' ID <> '0' keeps the row with ID '0' out of the results even when its
                    ' ParentCategory matches.
                    .CommandText = "SELECT * FROM [Catalog].[Category] WHERE [ParentCategory] = @categoryId AND ID <> '0'"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@categoryId", parentCategoryId)
                End With
                sql.cn.Open()
                Dim rdr = sql.cmd.ExecuteReader()
                Dim result As List(Of Catalog.Category) = New List(Of Catalog.Category)()
                While rdr.Read()
                    result.Add(ReadCategory(rdr))
                End While
                ' No matching rows gives a zero-length array; Nothing comes back only after an
                ' exception.
                Return result.ToArray()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function GetProduct(ByVal id As String) As Catalog.Product
        Try
            Using sql = New SQLDataAccess()
                With sql.cmd
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT * FROM [Catalog].[Product] WHERE [ID] = @productId"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@productId", id)
                End With
                sql.cn.Open()
                Dim rdr = sql.cmd.ExecuteReader()
                Dim foundProduct As Product
                If rdr.Read() Then
                    foundProduct = ReadProduct(rdr)
                Else
                    Return Nothing
                End If
                ' The product reader is closed before the same command runs again on the same
                ' connection, because a connection cannot hold a second open reader here.
                rdr.Close()
                With sql.cmd
                    .CommandText = "SELECT * FROM [Catalog].[Offer] WHERE [ProductId] = @productId"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@productId", id)
                End With
                rdr = sql.cmd.ExecuteReader()
                ' Only the first Offer row is applied. A product without offers keeps Price 0 and
                ' Unit Nothing.
                If rdr.Read Then ReadProductOffer(rdr, foundProduct)
                Return foundProduct
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads all products first and then runs one Offer query per product, so a category with N
    ''' products makes N + 1 queries.
    ''' </summary>
    Public Shared Function GetSubProducts(ByVal parentCategoryId As String) As Catalog.Product()
        Try
            Using sql = New SQLDataAccess()
                With sql.cmd
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT * FROM [Catalog].[Product] WHERE [ParentCategory] = @categoryId"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@categoryId", parentCategoryId)
                End With
                sql.cn.Open()
                Dim rdr = sql.cmd.ExecuteReader()
                Dim result As List(Of Catalog.Product) = new List(of Catalog.Product)()
                While rdr.Read()
                    result.Add(ReadProduct(rdr))
                End While
                ' All products are read and the reader closed before the per-product loop reuses
                ' the command.
                rdr.Close()
                For Each item In result
                    With sql.cmd
                        .CommandText = "SELECT * FROM [Catalog].[Offer] WHERE [ProductId] = @productId"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@productId", item.ID)
                    End With
                    rdr = sql.cmd.ExecuteReader()
                    If rdr.Read Then ReadProductOffer(rdr, item)
                    ' Each offer reader is closed before the next iteration executes the command
                    ' again.
                    rdr.Close()
                Next
                Return result.ToArray()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "Implementation"

    Private Shared Function ReadProduct(ByVal reader As SqlDataReader) As Catalog.Product
        ' The column value is converted to String implicitly; a NULL ID or Name throws because
        ' DBNull cannot convert to String.
        Dim id As String = reader("ID")
        Dim name As String = reader("Name")
        Dim parentCategoryId = reader("ParentCategory")
        Dim newProduct = New Catalog.Product(id, parentCategoryId) With {.Name = name}
        Return newProduct
    End Function

    Private Shared Sub ReadProductOffer(ByVal reader As SqlDataReader, ByVal targetProduct As Catalog.Product)
        targetProduct.Price = reader("Price")
        ' ToString turns a NULL unit into an empty string instead of throwing.
        targetProduct.Unit = reader("Unit").ToString()
    End Sub

    Private Shared Function ReadCategory(ByVal reader As SqlDataReader) As Catalog.Category
        Dim id As String = reader("ID")
        Dim name As String = reader("Name")
        Dim parentCategoryId = reader("ParentCategory")
        ' The count comes from the category row's Products_Count column; products are not counted
        ' here.
        Dim productsCount = reader("Products_Count")
        Return New Catalog.Category(id, parentCategoryId) With {.Name = name, .ProductsCount = productsCount}
    End Function

#End Region

#Region "Catalog Item and other"

    ''' <summary>
    ''' Category is 0 and Product is 1.
    ''' </summary>
    Public Enum CatalogItemType As Integer
        Category
        Product
    End Enum

    ''' <summary>
    ''' Base for catalog entries: ID, parent and Type are fixed at construction, and only Name can
    ''' change afterwards.
    ''' </summary>
    Public Class CatalogItem
        Private _id, _parentCategoryId As String
        Private _type As Catalog.CatalogItemType
        Private _name As String

#Region "Constructor"

        Public Sub New(ByVal id As String, ByVal type As Catalog.CatalogItemType)
            ' MyClass.New chains to the three-argument constructor with no parent category.
            MyClass.New(id, Nothing, type)
        End Sub

        Public Sub New(ByVal id As String, ByVal parentCategoryId As String, ByVal type As Catalog.CatalogItemType)
            Me._id = id
            Me._parentCategoryId = parentCategoryId
            Me._type = type
        End Sub

#End Region

#Region "Public Properties"

        Public ReadOnly Property ID() As String
            Get
                Return Me._id
            End Get
        End Property

        Public ReadOnly Property ParentCategoryId() As String
            Get
                Return Me._parentCategoryId
            End Get
        End Property

        Public ReadOnly Property Type() As Catalog.CatalogItemType
            Get
                Return Me._type
            End Get
        End Property

        Public Property Name() As String
            Get
                Return Me._name
            End Get
            Set(ByVal value As String)
                Me._name = value
            End Set
        End Property

#End Region

    End Class

    Public Class Product : Inherits Catalog.CatalogItem
        Private _price As Double
        Private _unit As String

#Region "Constructor"

        Public Sub New(ByVal id As String, ByVal parentCategoryId As String)
            MyBase.New(id, parentCategoryId, Catalog.CatalogItemType.Product)
        End Sub

#End Region

#Region "Public Properties"

        Public Property Price() As Double
            Get
                Return Me._price
            End Get
            Set(ByVal value As Double)
                Me._price = value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Return Me._unit
            End Get
            Set(ByVal value As String)
                Me._unit = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Asks the stored procedure for a count and reports whether it is above zero. No row, a
        ''' NULL result or any exception all give False.
        ''' </summary>
        Public Shared Function isProductExistByID(ByVal strProductID As String) As Boolean
            Dim result As String = False
            Try
                Using sql = New SQLDataAccess()
                    With sql.cmd
                        .CommandText = "[Catalog].[sp_GetProductCOUNTbyID]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID", strProductID)
                        sql.cnOpen()
                        Dim dbData As Object = .ExecuteScalar()
                        sql.cnClose()
                        ' ExecuteScalar returns Nothing when there is no row and DBNull.Value for
                        ' a NULL; both are checked before CInt.
                        If Not dbData Is Nothing AndAlso Not dbData Is DBNull.Value Then
                            result = (CInt(dbData) > 0)
                        End If
                    End With
                End Using
            Catch ex As Exception
            End Try
            Return result
        End Function

    End Class

    Public Class Category : Inherits Catalog.CatalogItem
        ''' <summary>
        ''' Filled on the first read of SubItems and kept for the object's lifetime.
        ''' </summary>
        Private _subItems As Dictionary(Of String, Catalog.CatalogItem)

        ''' <summary>
        ''' Set from the Products_Count column by ReadCategory.
        ''' </summary>
        Private _productsCount As Integer

#Region "Constructor"

        Public Sub New(ByVal id As String, ByVal parentCategoryId As String)
            MyBase.New(id, parentCategoryId, Catalog.CatalogItemType.Category)
        End Sub

#End Region

#Region "Public Properties"

        Public ReadOnly Property SubItems() As Dictionary(Of String, Catalog.CatalogItem)
            Get
                ' Only the first access queries the database; later accesses return the same
                ' dictionary.
                If Me._subItems Is Nothing Then
                    Me._subItems = New Dictionary(Of String, Catalog.CatalogItem)()
                    ' If() substitutes an empty array when the query returned Nothing after an
                    ' error, so the loop never sees Nothing.
                    Dim subCategories = If(Catalog.GetSubCategories(Me.ID), New Catalog.Category() {})
                    For Each subCategory In subCategories
                        ' Skips a child whose ID equals this category's, so a category listed as
                        ' its own child is not added.
                        If subCategory.ID <> Me.ID Then
                            Me._subItems.Add(subCategory.ID, subCategory)
                        End If
                    Next
                    Dim subProducts = If(Catalog.GetSubProducts(Me.ID), New Catalog.Product() {})
                    For Each subProduct In subProducts
                        ' Categories and products share one key space, so Add throws
                        ' ArgumentException if a product ID matches a subcategory ID already
                        ' added.
                        Me._subItems.Add(subProduct.ID, subProduct)
                    Next
                End If
                Return Me._subItems
            End Get
        End Property

        Public Property ProductsCount() As Integer
            Get
                Return Me._productsCount
            End Get
            Set(ByVal value As Integer)
                Me._productsCount = value
            End Set
        End Property

#End Region

    End Class

#End Region

End Class
