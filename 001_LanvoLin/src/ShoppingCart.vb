Imports System.Xml

Public Class ShoppingCart

	Private _Table As Basket.BasketDataTable

	Public Sub New(ByVal data As Basket.BasketDataTable)
		_Table = data
	End Sub

	Public Function AddProduct(ByVal productId As String, ByVal qty As Integer, ByVal offerListId As Integer, ByVal groupDiscount As Decimal) As Integer
		Dim newItem = _Table.NewBasketRow()
		newItem.ProductID = productId
		newItem.Amount = qty
		Dim product = Core.ProductService.GetProductById(productId)
		newItem.ProductName = product.Name
		newItem.Weight = product.Weight
		newItem.ShippingPrice = product.ShippingPrice

		Dim productPrice As Decimal = Core.ProductService.GetOffer(productId, offerListId).Price
		newItem.Price = productPrice - (productPrice * groupDiscount / 100) - (productPrice * product.Discount / 100)
		newItem.SelectedOptions = String.Empty

		newItem.Photo = If(product.Photo, String.Empty)

		' check for already added item
		Dim itemIdx = qty

		For Each itm As Basket.BasketRow In _Table
			If itm.ProductID = productId Then
				itm.Amount += qty
				itemIdx = itm.Amount
				Exit For
			End If
		Next

		If itemIdx = qty Then _Table.Rows.Add(newItem)

		Return itemIdx
	End Function

	Public Sub RemoveAt(ByVal itemIdx As Integer)
		_Table.Rows.RemoveAt(itemIdx)
	End Sub

	Public Function AddProduct(ByVal productId As String, ByVal qty As Integer, ByVal offerListId As Integer, ByVal groupDiscount As Decimal, ByVal options() As Data.CustomOption, ByVal values() As Data.OptionItem) As Basket.BasketRow
		Dim newItem = _Table.NewBasketRow()
		newItem.ProductID = productId
		newItem.Amount = qty
		Dim product = Core.ProductService.GetProductById(productId)
		newItem.ProductName = product.Name
		newItem.Weight = product.Weight
		newItem.ShippingPrice = product.ShippingPrice

		Dim optionsBCPriceFixed As Decimal = 0.0
		Dim optionsBCPricePercent As Decimal = 0.0

		If Not options Is Nothing And Not values Is Nothing Then
			For i As Integer = 0 To options.Length - 1
				If Not values(i) Is Nothing Then ' values(i) = null if option not selected (e.g. checkbox unselected)

					If options(i).InputType = LanvoLin.Data.CustomOptionInputType.TextBox_SingleLine Or options(i).InputType = LanvoLin.Data.CustomOptionInputType.TextBox_MultiLine Then
						If Not String.IsNullOrEmpty(options(i).Title) Then
							If values(i).PriceType = LanvoLin.Data.OptionPriceType.Fixed Then
								optionsBCPriceFixed += values(i).PriceBC
							Else
								optionsBCPricePercent += values(i).PriceBC
							End If
						End If
					Else
						If values(i).PriceType = LanvoLin.Data.OptionPriceType.Fixed Then
							optionsBCPriceFixed += values(i).PriceBC
						Else
							optionsBCPricePercent += values(i).PriceBC
						End If
					End If
				End If
			Next
		End If

		Dim productPrice As Decimal = Core.ProductService.GetOffer(productId, offerListId).Price
		newItem.Price = productPrice - (productPrice * groupDiscount / 100) - (productPrice * product.Discount / 100) _
		                + optionsBCPriceFixed + (productPrice * optionsBCPricePercent / 100)
		newItem.SelectedOptions = If(options Is Nothing Or values Is Nothing, String.Empty, SerializeOptionsToXml(options, values))

		newItem.Photo = If(product.Photo, String.Empty)

		Dim flagAddNewRow As Boolean = False
		' check for already added item id and selected options
		For Each itm As Basket.BasketRow In _Table
			If itm.ProductID = productId And itm.SelectedOptions.Equals(newItem.SelectedOptions) Then
				itm.Amount += qty
				flagAddNewRow = True
				Return itm
			End If
		Next

		If Not flagAddNewRow Then
			_Table.Rows.Add(newItem)
		End If

		Return newItem

	End Function

	Public Function AddProduct(ByVal productId As String, ByVal qty As Integer, ByVal offerListId As Integer, ByVal groupDiscount As Decimal, ByVal xmlSelOpts As String) As Basket.BasketRow
		Dim newItem = _Table.NewBasketRow()
		newItem.ProductID = productId
		newItem.Amount = qty
		Dim product = Core.ProductService.GetProductById(productId)
		newItem.ProductName = product.Name
		newItem.Weight = product.Weight
		newItem.ShippingPrice = product.ShippingPrice

		Dim optionsBCPriceFixed As Decimal = 0.0
		Dim optionsBCPricePercent As Decimal = 0.0

		If Not xmlSelOpts Is Nothing Then
			Dim evaluatedOptions As Generic.List(Of Data.EvaluatedCustomOptions) = ShoppingCart.DeserializeEvaluatedCustomOptionsFromXml(xmlSelOpts)
			If evaluatedOptions IsNot Nothing Then
				For Each eo As Data.EvaluatedCustomOptions In evaluatedOptions
					If eo.OptionPriceType = LanvoLin.Data.OptionPriceType.Fixed Then
						optionsBCPriceFixed += eo.OptionPriceBC
					Else
						optionsBCPricePercent += eo.OptionPriceBC
					End If
				Next
			End If
		End If

		Dim productPrice As Decimal = Core.ProductService.GetOffer(productId, offerListId).Price
		newItem.Price = productPrice - (productPrice * groupDiscount / 100) - (productPrice * product.Discount / 100) _
		                + optionsBCPriceFixed + (productPrice * optionsBCPricePercent / 100)
		newItem.SelectedOptions = If(xmlSelOpts Is Nothing, String.Empty, xmlSelOpts)

		newItem.Photo = If(product.Photo, String.Empty)

		Dim flagAddNewRow As Boolean = False
		' check for already added item id and selected options
		For Each itm As Basket.BasketRow In _Table
			If itm.ProductID = productId And itm.SelectedOptions.Equals(newItem.SelectedOptions) Then
				itm.Amount += qty
				flagAddNewRow = True

				Return itm
			End If
		Next

		If Not flagAddNewRow Then
			_Table.Rows.Add(newItem)
		End If

		Return newItem

	End Function

	Public Sub UpdateCustomerTempShoppingCartSelectedOptions(ByVal customerId As String, ByVal productId As String, ByVal qty As String, ByVal oldSelOpt As String, ByVal newSelOpt As String)
		LanvoLin.Core.ProductService.UpdateCustomerTempOrderSelectedOptions(customerId, productId, qty, oldSelOpt, newSelOpt)
	End Sub

	Public Sub UpdateCustomerTempShopingCart(ByVal customerId As String, ByVal productId As String, ByVal qty As String)
		LanvoLin.Core.ProductService.UpdateInsertCustomerTempOrder(customerId, productId, qty, Nothing)
	End Sub

	Public Sub UpdateCustomerTempShopingCart(ByVal customerId As String, ByVal productId As String, ByVal qty As String, ByVal selOpt As String)
		Dim selOption As String = If(String.IsNullOrEmpty(selOpt.Trim()), Nothing, selOpt)
		LanvoLin.Core.ProductService.UpdateInsertCustomerTempOrder(customerId, productId, qty, selOption)
	End Sub

	Public Shared Function SerializeOptionsToXml(ByVal options() As Data.CustomOption, ByVal values() As Data.OptionItem) As String
		Dim noSelectedOptions As Boolean = True

		Dim xmlDoc As New XmlDocument()
		Dim rootEl As XmlElement = xmlDoc.CreateElement("Options")

		Dim newOrderedOption As XmlElement
		Dim newOrderedOptionAttr As XmlElement

		For i As Integer = 0 To options.Length - 1
			If Not values(i) Is Nothing Then ' values(i) = null if option not selected (e.g. checkbox unselected)
				newOrderedOption = xmlDoc.CreateElement("Option")

				newOrderedOptionAttr = xmlDoc.CreateElement("CustomOptionId")
				newOrderedOptionAttr.InnerText = options(i).Id
				newOrderedOption.AppendChild(newOrderedOptionAttr)

				newOrderedOptionAttr = xmlDoc.CreateElement("CustomOptionTitle")
				newOrderedOptionAttr.InnerText = options(i).Title
				newOrderedOption.AppendChild(newOrderedOptionAttr)

				newOrderedOptionAttr = xmlDoc.CreateElement("OptionId")
				newOrderedOptionAttr.InnerText = values(i).Id
				newOrderedOption.AppendChild(newOrderedOptionAttr)

				newOrderedOptionAttr = xmlDoc.CreateElement("OptionTitle")
				newOrderedOptionAttr.InnerText = values(i).Title
				newOrderedOption.AppendChild(newOrderedOptionAttr)

				newOrderedOptionAttr = xmlDoc.CreateElement("OptionPriceBC")
				newOrderedOptionAttr.InnerText = values(i).PriceBC
				newOrderedOption.AppendChild(newOrderedOptionAttr)

				newOrderedOptionAttr = xmlDoc.CreateElement("OptionPriceType")
				newOrderedOptionAttr.InnerText = CInt(values(i).PriceType)
				newOrderedOption.AppendChild(newOrderedOptionAttr)

				rootEl.AppendChild(newOrderedOption)

				noSelectedOptions = False
			End If
		Next
		xmlDoc.AppendChild(rootEl)

		If noSelectedOptions Then
			Return String.Empty
		Else
			Dim mstr As New System.IO.MemoryStream()
			Dim xmltw As New Xml.XmlTextWriter(mstr, Nothing)
			xmlDoc.WriteTo(xmltw)

			xmltw.Close()
			Dim bytes() As Byte = mstr.GetBuffer()

			Dim lastNotNullLen As Integer = bytes.Length - 1
			For i As Integer = bytes.Length - 1 To 0 Step -1
				If bytes(i) <> 0 Then
					lastNotNullLen = i
					Exit For
				End If
			Next

			Dim xmlString As String = System.Text.Encoding.UTF8.GetString(bytes, 0, lastNotNullLen + 1)
			mstr.Close()
			Return xmlString
		End If
	End Function

	Default Public ReadOnly Property SelectedOptions(ByVal idx As Integer) As IList(Of Data.EvaluatedCustomOptions)
		Get
			Dim cOptions As IList(Of Data.EvaluatedCustomOptions) = DeserializeEvaluatedCustomOptionsFromXml(_Table(idx).SelectedOptions)
			Return cOptions
		End Get
	End Property

	Public ReadOnly Property TotalShippingWeight() As Decimal
		Get
			Dim result As Decimal = 0
			For Each product As Basket.BasketRow In _Table
				result += product.Weight * product.Amount
			Next
			Return result
		End Get
	End Property

	Public ReadOnly Property TotalShippingPriceByProducts() As Decimal
		Get
			Dim result As Decimal = 0
			For Each product As Basket.BasketRow In _Table
				result += product.ShippingPrice * product.Amount
			Next
			Return result
		End Get
	End Property

	Public ReadOnly Property TotalPrice() As Decimal
		Get
			Dim result As Decimal = 0
			For Each product As Basket.BasketRow In _Table
				result += product.Price * product.Amount
			Next
			Return result
		End Get
	End Property

	Public ReadOnly Property HasProducts() As Boolean
		Get
			Return _Table.Rows.Count > 0
		End Get
	End Property

	Public ReadOnly Property Data() As Basket.BasketDataTable
		Get
			Return _Table
		End Get
	End Property

	Public Shared Function DeserializeEvaluatedCustomOptionsFromXml(ByVal xml As String) As IList(Of Data.EvaluatedCustomOptions)
		If String.IsNullOrEmpty(xml.Trim) Then
			Return Nothing
		Else
			Dim cOpts As New Generic.List(Of Data.EvaluatedCustomOptions)

			Dim xmlDoc As New XmlDocument()
			xmlDoc.XmlResolver = Nothing

			xmlDoc.LoadXml(xml)

			For Each nodeOrderedOption As Xml.XmlElement In xmlDoc.GetElementsByTagName("Option")
				Dim nodeOrderedOptionAttr As XmlElement = nodeOrderedOption.GetElementsByTagName("OptionId")(0)
				If CInt(nodeOrderedOptionAttr.InnerText) < 0 Then
				Else
					Dim cOpt As New Data.EvaluatedCustomOptions()

					nodeOrderedOptionAttr = nodeOrderedOption.GetElementsByTagName("CustomOptionId")(0)
					cOpt.CustomOptionId = nodeOrderedOptionAttr.InnerText
					nodeOrderedOptionAttr = nodeOrderedOption.GetElementsByTagName("OptionId")(0)
					cOpt.OptionId = nodeOrderedOptionAttr.InnerText
					nodeOrderedOptionAttr = nodeOrderedOption.GetElementsByTagName("OptionTitle")(0)
					cOpt.OptionTitle = nodeOrderedOptionAttr.InnerText
					nodeOrderedOptionAttr = nodeOrderedOption.GetElementsByTagName("CustomOptionTitle")(0)
					cOpt.CustomOptionTitle = nodeOrderedOptionAttr.InnerText
					nodeOrderedOptionAttr = nodeOrderedOption.GetElementsByTagName("OptionPriceBC")(0)
					cOpt.OptionPriceBC = nodeOrderedOptionAttr.InnerText
					nodeOrderedOptionAttr = nodeOrderedOption.GetElementsByTagName("OptionPriceType")(0)
					cOpt.OptionPriceType = Convert.ToInt32(CDec(nodeOrderedOptionAttr.InnerText))

					cOpts.Add(cOpt)
				End If
			Next
			Return cOpts
		End If
	End Function

End Class
