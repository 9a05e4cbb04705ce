' Shared helpers for the storefront: they format prices in a currency, rewrite a query string,
' build or describe category chains, fill page meta text, delete product and category image files,
' and check e-mail syntax. Price rendering uses CurrencyToString for each amount it shows. Page
' meta text and Expr pass their text through TranslateExpression with the global variables from
' ProductService. Both delete routines remove image files, then call
' CategoryService.RecalculateProductsCount so stored product counts follow the deletion.
Imports System.Web

Namespace Helpers
	Public Class Helper
#Region "Other"

		''' <summary>
		''' The symbol goes before or after the formatted number depending on IsLeftSymbol; for
		''' example, symbol "$" on the left with format "0.00" turns 5 into "$5.00".
		''' </summary>
		Public Shared Function CurrencyToString(ByVal value As Decimal, ByVal cInfo As Data.CurrencyInfo) As String
			Return If(cInfo.IsLeftSymbol, cInfo.Symbol & value.ToString(cInfo.Format), value.ToString(cInfo.Format) & cInfo.Symbol)
		End Function

        ''' <summary>
        ''' Expects a query that starts with one leading character such as "?", which is dropped
        ''' before splitting on "&amp;". Parameter names are matched case-insensitively against the
        ''' prefix "name=". For example, "?a=1&amp;b=2" with name "b" and value "3" gives
        ''' "?a=1&amp;b=3", and with name "c" and value "5" it gives "?a=1&amp;b=2&amp;c=5".
        ''' </summary>
        Public Shared Function ChangeQueryParam(ByVal query As String, ByVal name As String, ByVal value As String) As String
            Dim found As Boolean
            Dim params As String()
            If Not String.IsNullOrEmpty(query) Then
                Dim tail As String = query.Substring(1, query.Length - 1)
                params = tail.Split(CChar("&"))
            Else
                If String.IsNullOrEmpty(value) Then
                    Return ""
                End If
                Return "?" + name + "=" + value
            End If
            found = False
            If params IsNot Nothing Then
                For i As Integer = 0 To params.Length - 1
                    ' Only the first matching parameter is replaced or blanked, because the loop
                    ' exits right after it.
                    If String.Compare(params(i), 0, name + "=", 0, name.Length + 1, True) = 0 Then
                        If String.IsNullOrEmpty(value) Then
                            params(i) = ""
                        Else
                            params(i) = name + "=" + value
                            found = True
                        End If
                        Exit For
                    End If
                Next
            End If
            If found Then
                Return "?" + String.Join("&", params)
            ElseIf String.IsNullOrEmpty(value) Then
                Return "?" + String.Join("&", params)
            Else
                Return "?" + String.Join("&", params) + "&" + name + "=" + value
            End If
        End Function

		''' <summary>
		''' A zero price shows the contact-us text instead of an amount.
		''' </summary>
		Public Shared Function RenderPrice(ByVal price As Decimal, ByVal discount As Double, ByVal groupDiscount As Double, ByVal currencyRate As Double, ByVal cInfo As Data.CurrencyInfo) As String
			Dim result As String
			Dim cPrice As Decimal
			Dim uPrice As String

			If price = 0 Then
				' if price isn't composed working
				result = "<span class='price'>" & Resources.Resource.Client_Catalog_ContactWithUs & "</span><br />"
			Else
				' The group discount is applied first and the result is then divided by the
				' currency rate; for example, price 100 with group discount 10 and rate 2 gives
				' (100 - 10) / 2 = 45.
				cPrice = CDec((Convert.ToDouble(price) - (Convert.ToDouble(price) * groupDiscount / 100)) / currencyRate)
				uPrice = CurrencyToString(cPrice, cInfo)

				If discount = 0 Then
					result = "<span class='price'>" + uPrice + "</span><br />"
				Else
					' The item discount is applied to the already converted price, so with
					' discount 20 the price of 45 becomes 45 - 9 = 36. The old price and the
					' discount percent are shown next to it.
					Dim discountPrice As String = CurrencyToString(CDec(CDbl(cPrice) - (CDbl(cPrice) * discount / 100)), cInfo)
					result = String.Format("<span class=""OldPrice"">{0}</span><br /><span class=""PriceWithDiscount"">{1}</span><br /><div class=""Discount"">" + Resources.Resource.Client_Catalog_Discount + " {2}%</div>", uPrice, discountPrice, discount)
				End If
			End If
			Return result
		End Function

#End Region


#Region "Parsing"
		''' <summary>
		''' Each name between "&gt;" becomes a child of the category id returned for the previous
		''' name. For "A &gt; B", "A" is added under "0" and "B" under A's id. Blank segments are
		''' skipped, and the id of the last category is returned, or "0" if every segment is blank.
		''' </summary>
		Public Shared Function ParseAndCreateCategory(ByVal strCategory As String) As String
			' цикл
			'   проверяем категорию на наличие
			'      -да-> id для след. цикла
			'      -нет-> создаем, id для след. цикла
			Dim parentId As String = "0"
			Dim curentName As String = strCategory

			For Each chunk As String In curentName.Split(CChar(">"))
				chunk = chunk.Trim()
				If Not String.IsNullOrEmpty(chunk) Then parentId = Core.CategoryService.AddCategory(chunk, parentId, Nothing, 0, True)
			Next
			Return parentId
		End Function


		''' <summary>
		''' Walks the parent list from its last item to its first, joining names with " &gt;&gt; ";
		''' an empty list gives "".
		''' </summary>
		Public Shared Function GetParentCategoriesAsString(ByVal childCategoryId As String, ByRef dbAccess As Core.SQLDataAccess) As String
			Dim parents As IList(Of Data.Category) = Core.CategoryService.GetParentCategories(childCategoryId, dbAccess)
			Dim result As String = ""

			For i As Integer = parents.Count - 1 To 0 Step -1
				If i <> parents.Count - 1 Then
					result += " >> "
				End If
				result += parents(i).Name
			Next
			Return result
		End Function

		''' <summary>
		''' When a MetaInfo is passed in, that same object is changed and returned. Empty fields get
		''' the site defaults before global variables are substituted into all three fields.
		''' </summary>
		Public Shared Function GetPageMetaInfo(Optional ByVal meta As Data.MetaInfo = Nothing) As Data.MetaInfo
			If meta Is Nothing Then
				meta = New Data.MetaInfo()
				meta.Title = Settings.DefaultTitle
				meta.MetaKeywords = Settings.DefaultMetaKeywords
				meta.MetaDescription = Settings.DefaultMetaDescription
			Else
				If String.IsNullOrEmpty(meta.Title) Then meta.Title = Settings.DefaultTitle
				If String.IsNullOrEmpty(meta.MetaKeywords) Then meta.MetaKeywords = Settings.DefaultMetaKeywords
				If String.IsNullOrEmpty(meta.MetaDescription) Then meta.MetaDescription = Settings.DefaultMetaDescription
			End If
			Dim variables As IDictionary(Of String, String) = Nothing

			variables = Core.ProductService.GetGlobalVariables()
			' The cast needs the returned global-variable collection to be a Dictionary(Of String,
			' String) at runtime.
			meta.Title = TranslateExpression(meta.Title, CType(variables, Dictionary(Of String, String)))
			meta.MetaKeywords = TranslateExpression(meta.MetaKeywords, CType(variables, Dictionary(Of String, String)))
			meta.MetaDescription = TranslateExpression(meta.MetaDescription, CType(variables, Dictionary(Of String, String)))

			Return meta
		End Function

		Public Shared Function Expr(ByVal str As String) As String
			Dim dict As IDictionary(Of String, String) = Nothing
			dict = Core.ProductService.GetGlobalVariables()
			Return TranslateExpression(str, CType(dict, Dictionary(Of String, String)))
		End Function

		Public Shared Function TranslateExpression(ByVal expr As String, ByVal dict As Dictionary(Of String, String)) As String
			Dim result As String = expr

			For Each param As KeyValuePair(Of String, String) In dict
				' Replaces each occurrence of the key once. Keys are handled in
				' dictionary enumeration order.
				If result.Contains(param.Key) Then
					result = result.Replace(param.Key, param.Value)
				End If
			Next
			Return result
		End Function
#End Region

#Region "Files"
		''' <summary>
		''' The photo names are read before DeleteProduct runs. Each name can have up to four size
		''' variants ("_big", "_middle", "_small", "_xsmall"), and any variant that is missing is
		''' skipped.
		''' </summary>
		Public Shared Sub DeleteProductAndPhotos(ByVal prodId As String)
			For Each photo As String In Core.ProductService.GetProductPhotos(prodId)
				If IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_big.jpg") Then
					IO.File.Delete(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_big.jpg")
				End If
				If IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_middle.jpg") Then
					IO.File.Delete(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_middle.jpg")
				End If
				If IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_small.jpg") Then
					IO.File.Delete(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_small.jpg")
				End If
				If IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_xsmall.jpg") Then
					IO.File.Delete(Core.FilePath.Images.GetImageProductPathAbsolut() + photo & "_xsmall.jpg")
				End If
			Next
			Core.ProductService.DeleteProduct(prodId)
			Core.CategoryService.RecalculateProductsCount()
		End Sub

		Public Shared Sub DeleteCategoryAndPhotos(ByVal categoryId As String)
			' DeleteCategory deletes the category and returns the photo names whose files are
			' removed below.
			Dim photos As IEnumerable(Of String) = Core.CategoryService.DeleteCategory(categoryId)
			Dim path = Core.FilePath.Images.GetImageProductPathAbsolut()

			For Each photo As String In photos
				' Names that start with a digit are treated as base names and get the four size
				' suffixes. Any other name is deleted as a complete file name in the same folder.
				If (photo.Length > 0) AndAlso (IsNumeric(photo(0))) Then
					If IO.File.Exists(path & photo & "_big.jpg") Then
						IO.File.Delete(path & photo & "_big.jpg")
					End If
					If IO.File.Exists(path & photo & "_middle.jpg") Then
						IO.File.Delete(path & photo & "_middle.jpg")
					End If
					If IO.File.Exists(path & photo & "_small.jpg") Then
						IO.File.Delete(path & photo & "_small.jpg")
					End If
					If IO.File.Exists(path & photo & "_xsmall.jpg") Then
						IO.File.Delete(path & photo & "_xsmall.jpg")
					End If
				Else
					If IO.File.Exists(path & photo) Then
						IO.File.Delete(path & photo)
					End If
				End If
			Next
			Core.CategoryService.RecalculateProductsCount()
		End Sub

#End Region

		Public Shared Function IsValidEmail(ByVal strEmail As String) As Boolean
			' The pattern is anchored, so the whole string must match to return True. A null
			' argument makes IsMatch throw.
			Dim validMail As New System.Text.RegularExpressions.Regex("^\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*\z", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
			Return validMail.IsMatch(strEmail)
		End Function
	End Class
End Namespace
