Namespace Configuration
    ''' <summary>
    ''' Base of the feed generators. A feed lists the products selected for ModuleName and the
    ''' enabled products of its selected categories (subcategories included), each with its
    ''' discounted price of offer list 6 in the module's Currency. With TempData set it lists only
    ''' the products stored under ModuleName &amp; TempModifier, and those rows are removed once read.
    ''' </summary>
    Public MustInherit Class ExportFeedModule

        Public Property TempData As Boolean
        Public Property TempModifier As String

        Protected MustOverride ReadOnly Property ModuleName As String

        Public MustOverride Function GetExportFeedString() As String

        Private _rate As Double = 0
        Private ReadOnly _settings As New Dictionary(Of String, String)

        Protected Function Setting(ByVal key As String) As String
            If Not _settings.ContainsKey(key) Then _settings(key) = ExportFeed.GetModuleSetting(ModuleName, key)
            Return _settings(key)
        End Function

        Protected Function GetProducts() As List(Of Data.Product)
            Dim ids As New List(Of String)
            Dim categories As New List(Of String)
            Using db As New Core.SQLDataAccess()
                With db.cmd
                    .Parameters.AddWithValue("@ModuleName", ModuleName & If(TempData, TempModifier, ""))
                    .CommandText = "SELECT [ProductId] FROM [Settings].[ExportFeedSelectedProducts] WHERE [ModuleName] = @ModuleName"
                    db.cnOpen()
                    ReadColumn(db.cmd, ids)
                    If TempData Then
                        .CommandText = "DELETE FROM [Settings].[ExportFeedSelectedProducts] WHERE [ModuleName] = @ModuleName"
                        .ExecuteNonQuery()
                    Else
                        .CommandText = "SELECT [CategoryId] FROM [Settings].[ExportFeedSelectedCategories] WHERE [ModuleName] = @ModuleName"
                        ReadColumn(db.cmd, categories)
                    End If
                End With
            End Using
            For Each categoryId In categories
                ids.AddRange(From p In Core.ProductService.GetProductsInCategory(categoryId) Select p.Id)
            Next
            Return (From id In ids.Distinct() Let p = Core.ProductService.GetProductById(id, 6) _
                    Where p IsNot Nothing AndAlso p.Offers IsNot Nothing AndAlso p.Offers.Count > 0 Select p).ToList()
        End Function

        Private Shared Sub ReadColumn(ByVal cmd As System.Data.SqlClient.SqlCommand, ByVal values As List(Of String))
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    values.Add(reader(0).ToString())
                End While
            End Using
        End Sub

        Protected ReadOnly Property CurrencyCode As String
            Get
                Return If(Setting("Currency"), "")
            End Get
        End Property

        ''' <summary>
        ''' Units of the base currency per unit of CurrencyCode, from [Catalog].[Currency]; 1 when
        ''' the currency is not found.
        ''' </summary>
        Private ReadOnly Property Rate As Double
            Get
                If _rate = 0 Then
                    Using db As New Core.SQLDataAccess()
                        db.cmd.CommandText = "SELECT [CurrencyValue] FROM [Catalog].[Currency] WHERE [CurrencyISO3] = @Currency"
                        db.cmd.Parameters.AddWithValue("@Currency", CurrencyCode)
                        db.cnOpen()
                        Dim value As Object = db.cmd.ExecuteScalar()
                        _rate = If(value Is Nothing OrElse value Is DBNull.Value OrElse CDbl(value) = 0, 1, CDbl(value))
                    End Using
                End If
                Return _rate
            End Get
        End Property

        Protected Function Price(ByVal p As Data.Product) As String
            Return Math.Round(Catalog.CalculatePrice(p.Offers(0).Price, p.Discount) / Rate, 2).ToString("0.00", System.Globalization.CultureInfo.InvariantCulture)
        End Function

        Protected Function SiteUrl() As String
            Return If(Settings.GetSiteUrl(), "").TrimEnd("/"c)
        End Function

        Protected Function ProductUrl(ByVal p As Data.Product) As String
            Return SiteUrl() & "/Details.aspx?ProductID=" & p.Id
        End Function

        Protected Function PictureUrl(ByVal p As Data.Product) As String
            If String.IsNullOrEmpty(p.Photo) Then Return ""
            If p.Photo.Contains("://") Then Return p.Photo
            Return SiteUrl() & "/" & Core.FilePath.Images.GetImageProductPath() & p.Photo & "_big.jpg"
        End Function

        ''' <summary>
        ''' The full or the brief description (setting DescriptionSelection "full" or "short") as
        ''' plain text on one line.
        ''' </summary>
        Protected Function Description(ByVal p As Data.Product) As String
            Dim text As String = If(Setting("DescriptionSelection") = "full", p.Description, p.BriefDescription)
            text = System.Text.RegularExpressions.Regex.Replace(If(text, ""), "<[^>]*>", " ")
            Return System.Text.RegularExpressions.Regex.Replace(System.Web.HttpUtility.HtmlDecode(text), "\s+", " ").Trim()
        End Function

        Protected Function CategoryName(ByVal p As Data.Product) As String
            Dim category As Catalog.Category = Catalog.GetCategory(p.ParentCategory)
            Return If(category Is Nothing, "", category.Name)
        End Function

        ''' <summary>
        ''' A header line and one line per product; with "," a value holding a comma or a quote is
        ''' quoted, otherwise values only lose their line breaks and tabs.
        ''' </summary>
        Protected Function GetTextFeed(ByVal separator As String, ByVal header As String(), ByVal row As Func(Of Data.Product, String())) As String
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine(String.Join(separator, header))
            For Each p In GetProducts()
                sb.AppendLine(String.Join(separator, From value In row(p) Select Cell(value, separator)))
            Next
            Return sb.ToString()
        End Function

        Private Shared Function Cell(ByVal value As String, ByVal separator As String) As String
            value = System.Text.RegularExpressions.Regex.Replace(If(value, ""), "\s+", " ")
            If separator = "," AndAlso (value.Contains(",") OrElse value.Contains("""")) Then Return """" & value.Replace("""", """""") & """"
            Return value
        End Function

    End Class
End Namespace
