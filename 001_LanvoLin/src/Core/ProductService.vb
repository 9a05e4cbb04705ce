' Data access for a shop's product catalog and orders, written as shared methods that run one
' stored procedure or SQL text and map the results to Product, Offer, MetaInfo, Order or DataTable
' objects. Most methods open their own SQLDataAccess, close it when done, and catch every
' exception, handing it with their arguments to Debug.LogError instead of rethrowing. The
' overloads that take a SQLDataAccess run on a connection the caller has already opened and leave
' closing to the caller. Apart from UpdateProductById, those overloads let exceptions reach their
' wrapper. Writes of a product reuse one command for the product, then its offers, then its meta
' info, and AddOrder chains its inserts in one transaction keyed by the new order ID. Failures
' show up as Nothing, an empty or partly filled result, -1 or False, depending on the method.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Data.SqlClient
Imports LanvoLin.Data
Imports LanvoLin.Helpers
Imports LanvoLin.Orders

Namespace Core
    Public Class ProductService


        Public Shared Sub SumImportLog(successMessage As String, failMessage As String)

            Try

                Using db As New SQLDataAccess()

                    db.cmd.CommandText = "[Catalog].[sp_SumImportLog]"
                    ' With CommandType.StoredProcedure the CommandText is taken as the procedure
                    ' name, and the parameters are bound by name, so their names must match the
                    ' procedure's own.
                    db.cmd.CommandType = CommandType.StoredProcedure

                    db.cmd.Parameters.AddWithValue("@success", successMessage)
                    db.cmd.Parameters.AddWithValue("@failed", failMessage)
                    db.cnOpen()
                    db.cmd.ExecuteNonQuery()
                    db.cnClose()

                End Using

            Catch ex As Exception
                Debug.LogError(ex, successMessage, failMessage)
            End Try
        End Sub

        ''' <summary>
        ''' Hands the order ID and offer list ID to
        ''' [Order].[sp_DecrementProductsCountAccordingOrder], which does the stock change on the
        ''' server; this method computes nothing and swallows errors after logging both IDs.
        ''' </summary>
        Public Shared Sub DecrementProductsCountAccordingOrder(ordId As Integer, offerlistid As Integer)
            Try
                Using db As New SQLDataAccess()
                    db.cmd.CommandText = "[Order].[sp_DecrementProductsCountAccordingOrder]"
                    db.cmd.CommandType = CommandType.StoredProcedure
                    db.cmd.Parameters.AddWithValue("@orderId", ordId)
                    db.cmd.Parameters.AddWithValue("@offerListId", offerlistid)
                    db.cnOpen()
                    db.cmd.ExecuteNonQuery()
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, ordId, offerlistid)
            End Try
        End Sub

        ''' <summary>
        ''' Returns up to six rows of top products. With useFake the six IDs come from
        ''' [Catalog].[FakeBestSellers]; otherwise OrderedCart quantities are summed per ProductID
        ''' and the six largest sums are kept. The Enabled filter runs after TOP 6, so a disabled
        ''' product shrinks the result instead of being replaced: with sums 40, 30, 25, 20, 12 and 9
        ''' where the 30 belongs to a disabled product, five rows come back.
        ''' </summary>
        Public Shared Function GetBestSellers(useFake As Boolean) As DataTable
            ' dt stays Nothing if the failure happens before the table is created, so callers can
            ' get Nothing here; a failure after that returns the table object.
            Dim dt As DataTable = Nothing
            Try
                Dim strSQL As String = ""

                If useFake Then
                    ' Fake path: the joined rows are sorted by the product's SortOrder, and the
                    ' table has only ProductId and Name, with no quantity column.
                    strSQL = "SELECT [ProductId], [Name] FROM [Catalog].[Product] Join (SELECT TOP 6 ProductId FROM [Catalog].[FakeBestSellers]) AS fbs ON Product.ID = fbs.ProductId WHERE ([Enabled] = 1) ORDER BY SortOrder"
                Else
                    ' Real path: the ORDER BY inside the subquery is allowed because of TOP and
                    ' decides which six products survive; the table carries the extra
                    ' QuantitySolded column that the fake path lacks.
                    strSQL = "SELECT [stat].[ProductID], [Name], [QuantitySolded] FROM [Catalog].[Product] Join (SELECT TOP 6 ProductID, SUM(Quantity) as QuantitySolded FROM [Order].[OrderedCart] GROUP BY ProductID ORDER BY QuantitySolded DESC) AS stat ON Product.ID = stat.ProductID WHERE ([Enabled] = 1)"
                End If

                Using db As New SQLDataAccess()
                    ' The adapter is built on db.cn with plain SQL text, so db.cmd and its
                    ' parameters play no part here; neither query takes input, which is why
                    ' useFake only picks between two strings.
                    Dim da As New SqlDataAdapter(strSQL, db.cn)
                    dt = New DataTable()
                    db.cnOpen()
                    ' Fill runs after cnOpen on the same db.cn the adapter was created with.
                    da.Fill(dt)
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, useFake)
            End Try
            Return dt
        End Function

        ''' <summary>
        ''' Uses its own SqlConnection from Connection.GetConnectionString instead of SQLDataAccess,
        ''' so it closes the connection itself on both the success and the error path. Both IDs go
        ''' as strings to [Catalog].[sp_InsertRelatedProduct].
        ''' </summary>
        Public Shared Sub AddRelatedProduct(productID As String, relatedProductID As String)
            Dim cn As New SqlConnection(Connection.GetConnectionString())
            Try
                cn.Open()

                With New SqlCommand()
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_InsertRelatedProduct]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", productID)
                    .Parameters.AddWithValue("@RelatedProductID", relatedProductID)

                    .ExecuteNonQuery()
                End With
                cn.Close()

            Catch ex As Exception
                Debug.LogError(ex, productID, relatedProductID)
                cn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Counterpart of AddRelatedProduct for [Catalog].[sp_DeleteRelatedProduct], with the same
        ''' connection handling and the same two parameter names in the same order.
        ''' </summary>
        Public Shared Sub DeleteRelatedProduct(productID As String, relatedProductID As String)
            Dim cn As New SqlConnection(Connection.GetConnectionString())
            Try
                cn.Open()

                With New SqlCommand()
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_DeleteRelatedProduct]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", productID)
                    .Parameters.AddWithValue("@RelatedProductID", relatedProductID)

                    .ExecuteNonQuery()
                End With
                cn.Close()

            Catch ex As Exception
                Debug.LogError(ex, productID, relatedProductID)
                cn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Builds a light Product per row of [Catalog].[sp_GetRealatedProducts]: ID, photo, name,
        ''' brief description and discount, plus a one-element Offers list for the given offer list.
        ''' Unlike most readers in this class it returns Nothing on error rather than an empty list,
        ''' so callers need a Nothing check.
        ''' </summary>
        Public Shared Function GetRelatedProducts(ProductID As String, OfferListID As Integer) As ICollection(Of Product)
            Try
                Dim productsList As List(Of Product) = New List(Of Product)()

                Using db As SQLDataAccess = New SQLDataAccess()
                    With db.cmd
                        .CommandText = "[Catalog].[sp_GetRealatedProducts]"
                        .CommandType = CommandType.StoredProcedure
                        ' Clearing first means no parameter already on db.cmd reaches the
                        ' procedure alongside the two added here.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductID", ProductID)
                        .Parameters.AddWithValue("@OfferListID", OfferListID)

                        db.cnOpen()
                        Dim reader As SqlDataReader = .ExecuteReader()

                        While reader.Read()
                            Dim p As New Product
                            p.Id = SQLDataHelper.GetString(reader, "ID")
                            p.Photo = SQLDataHelper.GetString(reader, "Photo")
                            p.Name = SQLDataHelper.GetString(reader, "Name")
                            p.BriefDescription = SQLDataHelper.GetString(reader, "BriefDescription")
                            ' The Offer created here carries only Price; OfferListId, Amount and
                            ' Unit keep the values of a new Offer.
                            p.Offers = New List(Of Offer)
                            p.Offers.Add(New Offer())
                            ' Offers(0) is the element added on the previous line, so Price lands
                            ' on this product's only offer.
                            p.Offers(0).Price = SQLDataHelper.GetDecimal(reader, "Price")
                            p.Discount = SQLDataHelper.GetDouble(reader, "Discount")
                            productsList.Add(p)
                        End While

                        reader.Close()
                        db.cnClose()
                    End With
                End Using

                Return productsList
            Catch ex As Exception
                Debug.LogError(ex, ProductID, OfferListID)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Loads products joined to [Catalog].[SpecialOffer] together with their offer from one
        ''' fixed offer list. A LEFT JOIN supplies the main photo path as Photo, which is NULL for a
        ''' product without a main photo. A product with no offer in that list is dropped by the
        ''' inner join. The table is created before the Try, so an error returns an empty or partly
        ''' filled table, never Nothing.
        ''' </summary>
        Public Shared Function GetSpecialOffers() As DataTable
            Dim dt = New DataTable()

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    ' SpecialOfferID is selected as a literal NULL, so the column exists in the
                    ' table but holds no value in any row.
                    db.cmd.CommandText = "SELECT [Product].[ID],[ArtNo],[Name],[Path] AS [Photo],[Product].[Ratio],[Discount],[BriefDescription],[Enabled],[ShowRatio],[EnabledRatio],[Price],[Discount],[Amount],NULL AS [SpecialOfferID] FROM [Catalog].[Product] INNER JOIN [Catalog].[SpecialOffer] ON [Product].[ID] = [SpecialOffer].[ProductID] INNER JOIN [Catalog].[Offer] ON [Product].[ID] = [Offer].[ProductID] AND [Offer].[OfferListID] = 6 LEFT JOIN [Catalog].[ProductPhoto] ON [Product].[ID] = [ProductPhoto].[ProductID] AND [Main] = 1"
                    db.cmd.CommandType = CommandType.Text

                    ' The adapter uses db.cmd as its select command, so the query runs on the
                    ' command's connection once cnOpen has opened it.
                    Dim dataAdapter = New SqlDataAdapter(db.cmd)

                    db.cnOpen()
                    dataAdapter.Fill(dt)
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return dt
        End Function

        ''' <summary>
        ''' Adds the product to the special offers through [Catalog].[sp_InsertSpecialOffer]. A
        ''' Nothing sortOrder is sent as DBNull, leaving the choice to the procedure. A value such
        ''' as 3 is boxed with CObj so that both branches of If have the type Object.
        ''' </summary>
        Public Shared Sub MakeSpecialOffer(productId As String, sortOrder As Integer?)
            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "[Catalog].[sp_InsertSpecialOffer]"
                    db.cmd.CommandType = CommandType.StoredProcedure
                    db.cmd.Parameters.AddWithValue("@ProductID", productId)
                    db.cmd.Parameters.AddWithValue("@SortOrder", If(sortOrder.HasValue, CObj(sortOrder.Value), DBNull.Value))

                    db.cnOpen()
                    db.cmd.ExecuteNonQuery()
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId, sortOrder)
            End Try
        End Sub

        ''' <summary>
        ''' Removes one product from the special offers by ID; errors are logged and not reported to
        ''' the caller.
        ''' </summary>
        Public Shared Sub DeleteFromSpecialOffer(productId As String)
            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "[Catalog].[sp_DeleteProductFromSpecialOffer]"
                    db.cmd.CommandType = CommandType.StoredProcedure
                    db.cmd.Parameters.AddWithValue("@ProductID", productId)

                    db.cnOpen()
                    db.cmd.ExecuteNonQuery()
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId)
            End Try
        End Sub

        ''' <summary>
        ''' Reads every ProductPhoto Path and converts each one with CInt. A path that CInt cannot
        ''' convert raises an error, which is logged, and the values read before it are still
        ''' returned because res is created outside the Try.
        ''' </summary>
        Public Shared Function GetProductPhotos() As IList(Of Integer)
            Dim res As List(Of Integer) = New List(Of Integer)()

            Try

                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "SELECT [Path] FROM [Catalog].[ProductPhoto]"
                    db.cmd.CommandType = CommandType.Text

                    db.cnOpen()
                    Dim reader As SqlDataReader = db.cmd.ExecuteReader()

                    While reader.Read()
                        res.Add(CInt(reader("Path")))
                    End While

                    reader.Close()
                    db.cnClose()
                End Using

            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return res
        End Function

        ''' <summary>
        ''' Lists the ProductPhotoID values that [Catalog].[sp_GetProductPhoto] returns for one
        ''' product, in the procedure's row order; on error the names read so far are returned.
        ''' </summary>
        Public Shared Function GetProductPhotos(productId As String) As List(Of String)
            Dim names = New List(Of String)()

            Try

                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "[Catalog].[sp_GetProductPhoto]"
                    db.cmd.CommandType = CommandType.StoredProcedure
                    db.cmd.Parameters.AddWithValue("@ProductID", productId)

                    db.cnOpen()
                    Dim reader As SqlDataReader = db.cmd.ExecuteReader()

                    While reader.Read()
                        ' ToString turns whatever type the column has into text, so an ID of 15
                        ' comes back as "15".
                        names.Add(reader("ProductPhotoID").ToString())
                    End While

                    reader.Close()
                    db.cnClose()
                End Using

            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return names
        End Function

        ''' <summary>
        ''' Deletes a product by ID through [Catalog].[sp_DeleteProduct]; any effect on related rows
        ''' is left to the procedure. Errors are logged with True instead of the ID.
        ''' </summary>
        Public Shared Sub DeleteProduct(productId As String)
            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "[Catalog].[sp_DeleteProduct]"
                    db.cmd.CommandType = CommandType.StoredProcedure
                    db.cmd.Parameters.AddWithValue("@ID", productId)

                    db.cnOpen()
                    db.cmd.ExecuteNonQuery()
                    db.cnClose()
                End Using

            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Deletes every ProductPhoto row whose Path equals id, the same integer form that
        ''' GetProductPhotos() returns; several rows with that path are all removed.
        ''' </summary>
        Public Shared Sub DeleteProductPhotoWithPath(id As Integer)
            Dim res = New List(Of Integer)()

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "DELETE FROM [Catalog].[ProductPhoto] WHERE Path = @id"
                    db.cmd.CommandType = CommandType.Text
                    db.cmd.Parameters.AddWithValue("@id", id)

                    db.cnOpen()
                    db.cmd.ExecuteNonQuery()
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Collects the Picture value of each category, so the list can be shorter than the
        ''' category count, and duplicate names are kept.
        ''' </summary>
        Public Shared Function GetCategorysImageFileNames() As IList(Of String)
            Dim res = New List(Of String)()

            Try

                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "SELECT [Picture] FROM [Catalog].[Category]"
                    db.cmd.CommandType = CommandType.Text

                    db.cnOpen()
                    Dim reader As SqlDataReader = db.cmd.ExecuteReader()

                    While reader.Read()
                        ' NULL pictures are skipped here because CStr would throw on DBNull.
                        If Not (TypeOf reader("Picture") Is DBNull) Then
                            res.Add(CStr(reader("Picture")))
                        End If
                    End While

                    reader.Close()
                    db.cnClose()
                End Using

            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return res
        End Function

        ''' <summary>
        ''' Reads the SEO row for one product and returns Nothing when there is no row or when an
        ''' error occurs. Id is copied from the argument rather than read from the ProductId column.
        ''' </summary>
        Public Shared Function GetProductMetaInfo(id As String) As MetaInfo
            Dim metaInfo As MetaInfo = Nothing

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "SELECT [ProductId] ,[Title] ,[MetaKeywords] ,[MetaDescription] FROM [SEO].[ProductMetaInfo] WHERE [ProductId] = @Id"
                    db.cmd.CommandType = CommandType.Text
                    db.cmd.Parameters.AddWithValue("@Id", id)

                    db.cnOpen()
                    Dim reader As SqlDataReader = db.cmd.ExecuteReader()

                    ' If more than one row matches, only the first is read.
                    If reader.Read() Then
                        metaInfo = New MetaInfo()
                        metaInfo.Id = id
                        metaInfo.Title = SQLDataHelper.GetString(reader, "Title")
                        metaInfo.MetaKeywords = SQLDataHelper.GetString(reader, "MetaKeywords")
                        metaInfo.MetaDescription = SQLDataHelper.GetString(reader, "MetaDescription")
                    End If

                    reader.Close()
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try

            Return metaInfo
        End Function

        ''' <summary>
        ''' Opens a connection, delegates to the two-argument AddProduct, and closes it. That
        ''' overload has no Try of its own, so its errors land here and are logged with the product.
        ''' On success p.Id, and possibly p.ArtNo, have been set by the overload.
        ''' </summary>
        Public Shared Sub AddProduct(p As Product)
            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cnOpen()
                    ' The overload expects an already open connection, which is why cnOpen comes
                    ' before the call.
                    AddProduct(p, db)
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, p)
            End Try
        End Sub

        ''' <summary>
        ''' Inserts a product, then its offers, then optional meta info, on a connection the caller
        ''' has opened, reusing dbDataAccess.cmd for all three steps. Each step clears the
        ''' parameters before adding its own. product.Offers is walked with For Each without a
        ''' Nothing check, so it must be a list, though it may be empty. Exceptions propagate to the
        ''' caller.
        ''' </summary>
        Public Shared Sub AddProduct(product As Product, dbDataAccess As SQLDataAccess)
            With dbDataAccess.cmd
                .CommandText = "[Catalog].[sp_AddProduct]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()

                .Parameters.AddWithValue("@ParentCategory", product.ParentCategory)

                ' A Nothing ArtNo is written as DBNull; the in-memory value is filled in only
                ' after the insert, further down.
                If product.ArtNo Is Nothing Then
                    .Parameters.AddWithValue("@ArtNo", DBNull.Value)
                Else
                    .Parameters.AddWithValue("@ArtNo", product.ArtNo)
                End If
                .Parameters.AddWithValue("@Name", product.Name)
                .Parameters.AddWithValue("@Ratio", product.Ratio)
                .Parameters.AddWithValue("@Discount", product.Discount)
                .Parameters.AddWithValue("@ShippingPrice", product.ShippingPrice)
                .Parameters.AddWithValue("@Weight", product.Weight)
                .Parameters.AddWithValue("@Size", If(product.Size Is Nothing, CObj(DBNull.Value), product.Size))
                .Parameters.AddWithValue("@IsFreeShipping", product.IsFreeShipping)
                .Parameters.AddWithValue("@ItemsSold", product.ItemsSold)
                .Parameters.AddWithValue("@BriefDescription", If(product.BriefDescription Is Nothing, CObj(DBNull.Value), product.BriefDescription))
                .Parameters.AddWithValue("@Description", If(product.Description Is Nothing, CObj(DBNull.Value), product.Description))
                ' EnabledRating and ShowRating map to @EnabledRatio and @ShowRatio, the same
                ' spellings the readers below use for the columns.
                .Parameters.AddWithValue("@EnabledRatio", product.EnabledRating)
                .Parameters.AddWithValue("@ShowRatio", product.ShowRating)
                .Parameters.AddWithValue("@SortOrder", product.SortOrder)
                .Parameters.AddWithValue("@Enabled", product.Enabled)

                ' @Id is InputOutput with room for 50 characters. A product that already has an Id
                ' sends it; one whose Id is Nothing sends DBNull. The value the procedure puts
                ' back is read into product.Id after execution, so an Id of Nothing going in and
                ' "1234" coming back makes product.Id "1234".
                Dim sqlParameter As System.Data.SqlClient.SqlParameter = .Parameters.Add("@Id", SqlDbType.NVarChar, 50)
                sqlParameter.Direction = ParameterDirection.InputOutput
                sqlParameter.Value = If(product.Id, CObj(DBNull.Value))
                ' If the procedure leaves @Id as DBNull, the CStr on the next step throws and no
                ' offers or meta info are written.
                .ExecuteNonQuery()

                product.Id = CStr(.Parameters("@Id").Value)

                ' With ArtNo Nothing, the in-memory ArtNo becomes the new Id, for example "1234",
                ' while the row itself was written with a NULL ArtNo.
                If (product.ArtNo Is Nothing) Then
                    product.ArtNo = product.Id
                End If

                ' The procedure name is set once before the loop, and each pass only swaps
                ' parameters. Every offer is stored under the product.Id just obtained, with no
                ' shop and the currency fixed to "RUB".
                .CommandText = "[Catalog].[sp_InsertOffer]"
                .CommandType = CommandType.StoredProcedure

                For Each offer In product.Offers

                    .Parameters.Clear()

                    .Parameters.AddWithValue("@OfferListID", offer.OfferListId)
                    .Parameters.AddWithValue("@ProductID", product.Id)
                    .Parameters.AddWithValue("@ShopID", DBNull.Value)
                    .Parameters.AddWithValue("@Amount", offer.Amount)
                    .Parameters.AddWithValue("@Price", offer.Price)
                    .Parameters.AddWithValue("@Unit", If(offer.Unit Is Nothing, CObj(DBNull.Value), offer.Unit))
                    .Parameters.AddWithValue("@Currency", "RUB")

                    .ExecuteNonQuery()
                Next

                ' Meta info is written only when PageMeta is set; each of its three text fields is
                ' sent as DBNull when it is Nothing.
                If Not product.PageMeta Is Nothing Then
                    .CommandText = "[SEO].[sp_AddProductMetaInfo]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@productId", product.Id)
                    .Parameters.AddWithValue("@title", If(product.PageMeta.Title Is Nothing, CObj(DBNull.Value), product.PageMeta.Title))
                    .Parameters.AddWithValue("@metakeywords", If(product.PageMeta.MetaKeywords Is Nothing, CObj(DBNull.Value), product.PageMeta.MetaKeywords))
                    .Parameters.AddWithValue("@metadescription", If(product.PageMeta.MetaDescription Is Nothing, CObj(DBNull.Value), product.PageMeta.MetaDescription))

                    .ExecuteNonQuery()
                End If

            End With
        End Sub

        ''' <summary>
        ''' Reads the product's Enabled flag with ExecuteScalar. res holds "False" or "True" as
        ''' text, and CBool turns it back into a Boolean at the end. No row (obj is Nothing) or any
        ''' error leaves "False"; only a row whose Enabled converts to True gives True.
        ''' </summary>
        Public Shared Function IsProductEnabled(productId As String) As Boolean
            Dim res As String = False.ToString()

            Try
                Using dbDataAccess = New SQLDataAccess()

                    With dbDataAccess.cmd
                        .CommandText = "SELECT Enabled FROM [Catalog].[Product] WHERE [ID] = @id"
                        .CommandType = CommandType.Text

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@id", productId)

                        dbDataAccess.cnOpen()
                        Dim obj As Object = .ExecuteScalar()

                        ' A NULL Enabled makes CBool throw; the error is logged and the result
                        ' stays False.
                        If Not (obj Is Nothing) AndAlso CBool(obj) Then
                            res = True.ToString()
                        End If

                        dbDataAccess.cnClose()

                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId)
            End Try
            Return CBool(res)
        End Function

        ''' <summary>
        ''' Updates a product found by ArtNo through [Catalog].[sp_UpdateProductByArtNo], then
        ''' passes each offer to [Catalog].[sp_UpdateInsertOffer]. Ratio, rating flags, sort order
        ''' and meta info are not sent. True means no exception was raised, not that a row with that
        ''' ArtNo existed.
        ''' </summary>
        Public Shared Function UpdateProductByArtNo(product As Product) As Boolean
            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cnOpen()

                    With db.cmd
                        .CommandText = "[Catalog].[sp_UpdateProductByArtNo]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.Clear()

                        .Parameters.AddWithValue("@ArtNo", product.ArtNo)
                        .Parameters.AddWithValue("@Name", product.Name)
                        .Parameters.AddWithValue("@ParentCategory", product.ParentCategory)
                        .Parameters.AddWithValue("@Enabled", product.Enabled)
                        .Parameters.AddWithValue("@Discount", product.Discount)
                        .Parameters.AddWithValue("@ShippingPrice", product.ShippingPrice)
                        .Parameters.AddWithValue("@Weight", product.Weight)
                        .Parameters.AddWithValue("@Size", If(product.Size Is Nothing, CObj(DBNull.Value), product.Size))
                        .Parameters.AddWithValue("@BriefDescription", If(product.BriefDescription Is Nothing, CObj(DBNull.Value), product.BriefDescription))
                        .Parameters.AddWithValue("@Description", If(product.Description Is Nothing, CObj(DBNull.Value), product.Description))

                        .ExecuteNonQuery()

                        ' The offers are keyed by product.Id, not by ArtNo, so the caller must
                        ' fill Id as well; when Offers is Nothing this step is skipped.
                        .CommandText = "[Catalog].[sp_UpdateInsertOffer]"
                        .CommandType = CommandType.StoredProcedure
                        If Not product.Offers Is Nothing Then
                            For Each offer In product.Offers
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@OfferListID", offer.OfferListId)
                                .Parameters.AddWithValue("@ProductID", product.Id)
                                .Parameters.AddWithValue("@ShopID", DBNull.Value)
                                .Parameters.AddWithValue("@Amount", offer.Amount)
                                .Parameters.AddWithValue("@Price", offer.Price)
                                .Parameters.AddWithValue("@Unit", If(offer.Unit Is Nothing, CObj(DBNull.Value), offer.Unit))
                                .Parameters.AddWithValue("@Currency", "RUB")
                                .ExecuteNonQuery()
                            Next
                        End If
                    End With

                    db.cnClose()
                End Using

                Return True

            Catch ex As Exception
                Debug.LogError(ex, product)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Opens a fresh connection and runs the two-argument overload on it. A False from the
        ''' overload is returned at once, and an exception while opening the connection is logged
        ''' here with the product.
        ''' </summary>
        Public Shared Function UpdateProductById(product As Product) As Boolean

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cnOpen()
                    If Not UpdateProductById(product, db) Then Return False
                    db.cnClose()
                End Using

            Catch ex As Exception
                Debug.LogError(ex, product)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Updates a product by Id on an open connection supplied by the caller, then its offers
        ''' and meta info. The product procedure's return value decides whether to go on: anything
        ''' other than 0 returns False before offers or meta info are touched. Errors are caught
        ''' here, logged with True, and give False.
        ''' </summary>
        Public Shared Function UpdateProductById(product As Product, dbDataAccess As SQLDataAccess) As Boolean
            Try

                With dbDataAccess.cmd
                    .CommandText = "[Catalog].[sp_UpdateProductById]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.Clear()

                    .Parameters.AddWithValue("@ParentCategory", product.ParentCategory)
                    .Parameters.AddWithValue("@ArtNo", product.ArtNo)
                    .Parameters.AddWithValue("@Name", product.Name)
                    .Parameters.AddWithValue("@Id", product.Id)

                    .Parameters.AddWithValue("@Ratio", product.Ratio)
                    .Parameters.AddWithValue("@Discount", product.Discount)
                    .Parameters.AddWithValue("@ShippingPrice", product.ShippingPrice)
                    .Parameters.AddWithValue("@Weight", product.Weight)
                    .Parameters.AddWithValue("@Size", If(product.Size Is Nothing, CObj(DBNull.Value), product.Size))
                    .Parameters.AddWithValue("@IsFreeShipping", product.IsFreeShipping)
                    .Parameters.AddWithValue("@ItemsSold", product.ItemsSold)
                    .Parameters.AddWithValue("@BriefDescription", If(product.BriefDescription Is Nothing, CObj(DBNull.Value), product.BriefDescription))
                    .Parameters.AddWithValue("@Description", If(product.Description Is Nothing, CObj(DBNull.Value), product.Description))
                    .Parameters.AddWithValue("@EnabledRatio", product.EnabledRating)
                    .Parameters.AddWithValue("@ShowRatio", product.ShowRating)
                    .Parameters.AddWithValue("@SortOrder", product.SortOrder)

                    .Parameters.AddWithValue("@Enabled", product.Enabled)

                    ' Add return value parameter
                    Dim returnValue As SqlParameter = .Parameters.Add("RETURN_VALUE", SqlDbType.Int)
                    returnValue.Direction = ParameterDirection.ReturnValue

                    .ExecuteNonQuery()

                    ' The boxed return value is compared with Equals(0), so 0 lets the update
                    ' continue while a value such as 1 or -1 stops it with False.
                    If .Parameters("RETURN_VALUE").Value.Equals(0) = False Then
                        Return False
                    End If

                    ' Update insert offers
                    .CommandText = "[Catalog].[sp_UpdateInsertOffer]"
                    .CommandType = CommandType.StoredProcedure
                    If Not product.Offers Is Nothing Then
                        ' As in AddProduct, each offer replaces the parameter set and is stored
                        ' under product.Id with no shop and currency "RUB".
                        For Each offer In product.Offers
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@OfferListID", offer.OfferListId)
                            .Parameters.AddWithValue("@ProductID", product.Id)
                            .Parameters.AddWithValue("@ShopID", DBNull.Value)
                            .Parameters.AddWithValue("@Amount", offer.Amount)
                            .Parameters.AddWithValue("@Price", offer.Price)
                            .Parameters.AddWithValue("@Unit", If(offer.Unit Is Nothing, CObj(DBNull.Value), offer.Unit))
                            .Parameters.AddWithValue("@Currency", "RUB")
                            .ExecuteNonQuery()
                        Next
                    End If

                    ' Meta info goes to [Catalog].[sp_UpdateInsertProductMetaInfo], not the [SEO]
                    ' procedure AddProduct uses. A PageMeta of Nothing leaves the stored meta info
                    ' alone.
                    If Not product.PageMeta Is Nothing Then
                        .CommandText = "[Catalog].[sp_UpdateInsertProductMetaInfo]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.Clear()

                        .Parameters.AddWithValue("@productId", product.Id)
                        .Parameters.AddWithValue("@title", If(product.PageMeta.Title Is Nothing, CObj(DBNull.Value), product.PageMeta.Title))
                        .Parameters.AddWithValue("@metakeywords", If(product.PageMeta.MetaKeywords Is Nothing, CObj(DBNull.Value), product.PageMeta.MetaKeywords))
                        .Parameters.AddWithValue("@metadescription", If(product.PageMeta.MetaDescription Is Nothing, CObj(DBNull.Value), product.PageMeta.MetaDescription))

                        .ExecuteNonQuery()
                    End If

                End With

            Catch ex As Exception
                Debug.LogError(ex, True)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Opens a connection and delegates to GetProducts(db). The CType to List(Of Product) holds
        ''' because the overload builds a List. On error products stays Nothing, so unlike the
        ''' overload this method returns Nothing rather than an empty list.
        ''' </summary>
        Public Shared Function GetProducts() As IList(Of Product)

            Dim products As List(Of Product) = Nothing

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cnOpen()
                    products = CType(GetProducts(db), List(Of Product))
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return products
        End Function

        ''' <summary>
        ''' Same wrapper pattern for a single category: Nothing on error, otherwise the List built
        ''' by the overload.
        ''' </summary>
        Public Shared Function GetProductsByCategory(category As String) As IList(Of Product)

            Dim products As List(Of Product) = Nothing

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cnOpen()
                    products = CType(GetProductsByCategory(db, category), List(Of Product))
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try

            Return products
        End Function

        ''' <summary>
        ''' Reads products whose ParentCategory equals category, on the caller's open connection; a
        ''' Nothing category is sent as "" and matches only products with an empty parent category.
        ''' Each nullable column falls back to a default: Nothing for texts, "" for Size, 0 for
        ''' numbers, True for Enabled and False for the two rating flags. The reader is closed
        ''' before returning, so the connection is free for its next command.
        ''' </summary>
        Public Shared Function GetProductsByCategory(db As SQLDataAccess, category As String) As IList(Of Product)
            Dim products As List(Of Product) = New List(Of Product)()
            Dim p As Product

            With db.cmd
                .CommandText = "SELECT [ID], [ParentCategory], [Name], [Photo], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [IsFreeShipping], [ItemsSold], [BriefDescription], [Description], [Enabled], [ShowRatio], [EnabledRatio], [DateAdded], [DateModified], [SortOrder] FROM [Catalog].[Product] WHERE [ParentCategory] = @category"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@category", If(category, ""))
                Dim reader As SqlDataReader = .ExecuteReader()
                While reader.Read()
                    p = New Product()
                    p.Id = reader("ID").ToString()

                    p.Name = reader("Name").ToString()
                    p.ParentCategory = reader("ParentCategory").ToString()
                    ' A NULL text becomes Nothing, not "", so code using these products must check
                    ' for Nothing.
                    If reader("BriefDescription") IsNot DBNull.Value Then
                        p.BriefDescription = reader("BriefDescription").ToString()
                    Else
                        p.BriefDescription = Nothing
                    End If
                    If reader("Description") IsNot DBNull.Value Then
                        p.Description = reader("Description").ToString()
                    Else
                        p.Description = Nothing
                    End If

                    If reader("Photo") IsNot DBNull.Value Then
                        p.Photo = reader("Photo").ToString()
                    Else
                        p.Photo = Nothing
                    End If

                    ' Discount and Weight pass through CDec before becoming Double, so a stored
                    ' 12.5 comes out as the Double 12.5.
                    If reader("Discount") IsNot DBNull.Value Then
                        p.Discount = Convert.ToDouble(CDec(reader("Discount")))
                    Else
                        p.Discount = 0
                    End If
                    If reader("ShippingPrice") IsNot DBNull.Value Then
                        p.ShippingPrice = CDec(reader("ShippingPrice"))
                    Else
                        p.ShippingPrice = 0
                    End If
                    If reader("Size") IsNot DBNull.Value Then
                        p.Size = reader("Size").ToString()
                    Else
                        ' Size is the one text field that falls back to "" instead of Nothing.
                        p.Size = ""
                    End If
                    If reader("Weight") IsNot DBNull.Value Then
                        p.Weight = Convert.ToDouble(CDec(reader("Weight")))
                    Else
                        p.Weight = 0
                    End If
                    ' Ratio has no DBNull check, so every row needs a Ratio value for the read to
                    ' finish without an error.
                    p.Ratio = Convert.ToDouble(CDec(reader("Ratio")))
                    ' A missing Enabled counts as enabled, while missing rating flags count as
                    ' off.
                    If Not reader("Enabled") Is DBNull.Value Then
                        p.Enabled = CBool(reader("Enabled"))
                    Else
                        p.Enabled = True
                    End If
                    If Not reader("EnabledRatio") Is DBNull.Value Then
                        p.EnabledRating = CBool(reader("EnabledRatio"))
                    Else
                        p.EnabledRating = False
                    End If
                    If Not reader("ShowRatio") Is DBNull.Value Then
                        p.ShowRating = CBool(reader("ShowRatio"))
                    Else
                        p.ShowRating = False
                    End If

                    If Not reader("SortOrder") Is DBNull.Value Then
                        p.SortOrder = CInt(reader("SortOrder"))
                    Else
                        p.SortOrder = 0
                    End If

                    products.Add(p)
                End While
                reader.Close()
            End With
            Return products
        End Function

        ''' <summary>
        ''' Returns enabled products whose ParentCategory is among the ids produced by
        ''' [Settings].[GetChildCategoryByParent] for categoryId; a Nothing categoryId is sent as
        ''' "". The query selects neither Photo nor ArtNo, so those fields stay unset. On error the
        ''' products read so far are returned.
        ''' </summary>
        Public Shared Function GetProductsInCategory(categoryId As String) As IEnumerable(Of Product)
            Dim products As List(Of Product) = New List(Of Product)()

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    With db.cmd
                        .CommandText = _
                                "SELECT [ID], [ParentCategory], [Name], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [IsFreeShipping], [ItemsSold], [BriefDescription], [Description], [Enabled], [ShowRatio], [EnabledRatio], [DateAdded], [DateModified], [SortOrder] " +
                                    "FROM [Catalog].[Product] " +
                                    "WHERE Enabled = 1 AND ParentCategory IN (SELECT id FROM [Settings].[GetChildCategoryByParent]( @categoryId ))"
                        .CommandType = CommandType.Text
                        .Parameters.AddWithValue("@categoryId", If(categoryId, ""))

                        db.cn.Open()

                        Dim reader As SqlDataReader = .ExecuteReader()

                        While reader.Read()
                            Dim product As Product = New Product()
                            product.Id = reader("ID").ToString()

                            product.Name = reader("Name").ToString()
                            product.ParentCategory = reader("ParentCategory").ToString()
                            If reader("BriefDescription") IsNot DBNull.Value Then
                                product.BriefDescription = reader("BriefDescription").ToString()
                            Else
                                product.BriefDescription = Nothing
                            End If
                            If reader("Description") IsNot DBNull.Value Then
                                product.Description = reader("Description").ToString()
                            Else
                                product.Description = Nothing
                            End If
                            If reader("Discount") IsNot DBNull.Value Then
                                product.Discount = Convert.ToDouble(CDec(reader("Discount")))
                            Else
                                product.Discount = 0
                            End If
                            If reader("ShippingPrice") IsNot DBNull.Value Then
                                product.ShippingPrice = CDec(reader("ShippingPrice"))
                            Else
                                product.ShippingPrice = 0
                            End If
                            If reader("Size") IsNot DBNull.Value Then
                                product.Size = reader("Size").ToString()
                            Else
                                product.Size = ""
                            End If
                            If reader("Weight") IsNot DBNull.Value Then
                                product.Weight = Convert.ToDouble(CDec(reader("Weight")))
                            Else
                                product.Weight = 0
                            End If
                            ' The same rule as in GetProductsByCategory applies: Ratio is read
                            ' without a DBNull check.
                            product.Ratio = Convert.ToDouble(CDec(reader("Ratio")))
                            If Not reader("Enabled") Is DBNull.Value Then
                                product.Enabled = CBool(reader("Enabled"))
                            Else
                                product.Enabled = True
                            End If
                            If Not reader("EnabledRatio") Is DBNull.Value Then
                                product.EnabledRating = CBool(reader("EnabledRatio"))
                            Else
                                product.EnabledRating = False
                            End If
                            If Not reader("ShowRatio") Is DBNull.Value Then
                                product.ShowRating = CBool(reader("ShowRatio"))
                            Else
                                product.ShowRating = False
                            End If
                            If Not reader("SortOrder") Is DBNull.Value Then
                                product.SortOrder = CInt(reader("SortOrder"))
                            Else
                                product.SortOrder = 0
                            End If

                            products.Add(product)
                        End While

                        reader.Close()
                        db.cn.Close()

                    End With
                End Using
            Catch ex As Exception
                Debug.LogError(ex, categoryId)
            End Try

            Return products
        End Function

        ''' <summary>
        ''' Loads every product, including ArtNo but not Photo, on the caller's open connection,
        ''' with the same NULL defaults as GetProductsByCategory. ArtNo is read through
        ''' SQLDataHelper.GetString rather than a DBNull check. The reader is closed before
        ''' returning, and GetProductsAndOffersWithOfferListId depends on that because it runs more
        ''' readers on the same command.
        ''' </summary>
        Public Shared Function GetProducts(db As SQLDataAccess) As IList(Of Product)
            Dim products As List(Of Product) = New List(Of Product)()
            Dim p As Product

            With db.cmd
                .CommandText = "SELECT [ID], [ArtNo], [ParentCategory], [Name], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [IsFreeShipping], [ItemsSold], [BriefDescription], [Description], [Enabled], [ShowRatio], [EnabledRatio], [DateAdded], [DateModified], [SortOrder] FROM [Catalog].[Product]"
                .CommandType = CommandType.Text
                Dim reader As SqlDataReader = .ExecuteReader()
                While reader.Read()
                    p = New Product()
                    p.Id = reader("ID").ToString()
                    p.ArtNo = SQLDataHelper.GetString(reader, "ArtNo")
                    p.Name = reader("Name").ToString()
                    p.ParentCategory = reader("ParentCategory").ToString()
                    If reader("BriefDescription") IsNot DBNull.Value Then
                        p.BriefDescription = reader("BriefDescription").ToString()
                    Else
                        p.BriefDescription = Nothing
                    End If
                    If reader("Description") IsNot DBNull.Value Then
                        p.Description = reader("Description").ToString()
                    Else
                        p.Description = Nothing
                    End If
                    If reader("Discount") IsNot DBNull.Value Then
                        p.Discount = Convert.ToDouble(CDec(reader("Discount")))
                    Else
                        p.Discount = 0
                    End If
                    If reader("ShippingPrice") IsNot DBNull.Value Then
                        p.ShippingPrice = CDec(reader("ShippingPrice"))
                    Else
                        p.ShippingPrice = 0
                    End If
                    If reader("Size") IsNot DBNull.Value Then
                        p.Size = reader("Size").ToString()
                    Else
                        p.Size = ""
                    End If
                    If reader("Weight") IsNot DBNull.Value Then
                        p.Weight = Convert.ToDouble(CDec(reader("Weight")))
                    Else
                        p.Weight = 0
                    End If
                    p.Ratio = Convert.ToDouble(CDec(reader("Ratio")))
                    If Not reader("Enabled") Is DBNull.Value Then
                        p.Enabled = CBool(reader("Enabled"))
                    Else
                        p.Enabled = True
                    End If
                    If Not reader("EnabledRatio") Is DBNull.Value Then
                        p.EnabledRating = CBool(reader("EnabledRatio"))
                    Else
                        p.EnabledRating = False
                    End If
                    If Not reader("ShowRatio") Is DBNull.Value Then
                        p.ShowRating = CBool(reader("ShowRatio"))
                    Else
                        p.ShowRating = False
                    End If
                    If Not reader("SortOrder") Is DBNull.Value Then
                        p.SortOrder = CInt(reader("SortOrder"))
                    Else
                        p.SortOrder = 0
                    End If
                    products.Add(p)
                End While
                reader.Close()
            End With
            Return products
        End Function

        ''' <summary>
        ''' Calls [Catalog].[sp_DisableAllProducts] with no parameters; errors are only logged.
        ''' </summary>
        Public Shared Sub DisableAllProducts()

            Try
                Using db As SQLDataAccess = New SQLDataAccess()

                    With db.cmd
                        .CommandText = "[Catalog].[sp_DisableAllProducts]"
                        .CommandType = CommandType.StoredProcedure

                        db.cnOpen()
                        .ExecuteNonQuery()
                        db.cnClose()
                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Loads all products with GetProducts(db), then runs [Catalog].[sp_GetProductOfferByID]
        ''' once per product on the same open connection. A catalogue of n products therefore costs
        ''' n+1 queries. Errors propagate to the caller.
        ''' </summary>
        Public Shared Function GetProductsAndOffersWithOfferListId(olId As Integer, db As SQLDataAccess) As IList(Of Product)
            ' GetProducts has already closed its reader, so the command can be reconfigured for
            ' the per-product offer query.
            Dim products As IList(Of Product) = GetProducts(db)

            With db.cmd
                .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                .CommandType = CommandType.StoredProcedure

                Dim reader As SqlDataReader
                For Each p As Product In products

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", p.Id)
                    .Parameters.AddWithValue("@OfferListID", olId)

                    reader = .ExecuteReader()

                    ' Each row replaces Offers with a fresh one-element list, so when the
                    ' procedure returns several rows only the last survives. A product with no row
                    ' keeps whatever Offers GetProducts left it.
                    While reader.Read()
                        p.Offers = New List(Of Offer)
                        p.Offers.Add(New Offer())
                        p.Offers(0).OfferListId = olId
                        p.Offers(0).Price = SQLDataHelper.GetDecimal(reader, "Price")
                        p.Offers(0).Amount = SQLDataHelper.GetInt(reader, "Amount")
                        p.Offers(0).Unit = SQLDataHelper.GetString(reader, "Unit")
                    End While

                    reader.Close()
                Next
            End With

            Return products
        End Function

        ''' <summary>
        ''' Returns the offer of one product in one offer list, or Nothing if there is no row or an
        ''' error occurs. With several rows the last one wins, and OfferListId is not set on the
        ''' result.
        ''' </summary>
        Public Shared Function GetOffer(productId As String, offerListId As Integer) As Offer
            Dim result As Offer = Nothing

            Try
                Using db As SQLDataAccess = New SQLDataAccess()

                    With db.cmd
                        .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.AddWithValue("@ProductID", productId)
                        .Parameters.AddWithValue("@OfferListID", offerListId)

                        db.cnOpen()

                        Dim reader As SqlDataReader = .ExecuteReader()

                        While reader.Read()
                            result = New Offer

                            result.Price = SQLDataHelper.GetDecimal(reader, "Price")
                            result.Amount = SQLDataHelper.GetInt(reader, "Amount")
                            result.Unit = SQLDataHelper.GetString(reader, "Unit")
                        End While

                        reader.Close()
                        db.cnClose()
                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId, offerListId)
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Counts products with the given ID through [Catalog].[sp_GetProductCOUNTbyID] and
        ''' ExecuteScalar. The result passes through text as in IsProductEnabled: Nothing, DBNull or
        ''' an error leaves "False". The connection is closed before the value is examined, which
        ''' works because ExecuteScalar has already returned it.
        ''' </summary>
        Public Shared Function ProductExistsWithId(strProductID As String) As Boolean
            Dim res As String = False.ToString()

            Try
                Using dbDataAccess = New SQLDataAccess()

                    With dbDataAccess.cmd
                        .CommandText = "[Catalog].[sp_GetProductCOUNTbyID]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID", strProductID)

                        dbDataAccess.cnOpen()
                        Dim obj As Object = .ExecuteScalar()
                        dbDataAccess.cnClose()

                        If (Not obj Is Nothing) AndAlso (Not obj Is DBNull.Value) Then
                            ' A count of 1 or more turns into "True", and 0 into "False".
                            res = (CInt(obj) > 0).ToString()
                        End If
                    End With

                End Using

            Catch ex As Exception
                Debug.LogError(ex, strProductID)
            End Try

            Return CBool(res)
        End Function

        ''' <summary>
        ''' Reads one product with its meta info through [Catalog].[sp_GetProductById]. It returns
        ''' Nothing when no row comes back, or when an error occurs before the first row. Offers is
        ''' not filled here; the two-argument overload does that. If several rows come back, the
        ''' last one wins.
        ''' </summary>
        Public Shared Function GetProductById(id As String) As Product
            Dim product As Product = Nothing

            Try
                Using db As SQLDataAccess = New SQLDataAccess()
                    db.cmd.CommandText = "[Catalog].[sp_GetProductById]"
                    db.cmd.CommandType = CommandType.StoredProcedure
                    db.cmd.Parameters.AddWithValue("@ID", id)

                    db.cnOpen()
                    Dim reader As SqlDataReader = db.cmd.ExecuteReader()

                    While reader.Read()
                        product = New Product
                        product.Id = SQLDataHelper.GetString(reader, "ID")
                        product.ArtNo = SQLDataHelper.GetString(reader, "ArtNo")
                        product.Name = SQLDataHelper.GetString(reader, "Name")
                        product.ParentCategory = SQLDataHelper.GetString(reader, "ParentCategory")
                        product.BriefDescription = SQLDataHelper.GetString(reader, "BriefDescription")
                        product.Description = SQLDataHelper.GetString(reader, "Description")
                        product.Photo = SQLDataHelper.GetString(reader, "Photo")
                        product.Discount = SQLDataHelper.GetDouble(reader, "Discount")
                        product.ShippingPrice = SQLDataHelper.GetDecimal(reader, "ShippingPrice")
                        product.Size = SQLDataHelper.GetString(reader, "Size")
                        product.Weight = SQLDataHelper.GetDouble(reader, "Weight")
                        product.Ratio = SQLDataHelper.GetDouble(reader, "Ratio")
                        product.Enabled = SQLDataHelper.GetBoolean(reader, "Enabled")
                        product.EnabledRating = SQLDataHelper.GetBoolean(reader, "EnabledRatio")
                        product.ShowRating = SQLDataHelper.GetBoolean(reader, "ShowRatio")
                        product.SortOrder = SQLDataHelper.GetInt(reader, "SortOrder")
                        ' IsSpecialOffer is taken from the SpecialOfferId column through
                        ' SQLDataHelper.GetBoolean.
                        product.IsSpecialOffer = SQLDataHelper.GetBoolean(reader, "SpecialOfferId")

                        ' A non-null ProductId column in the row decides that meta info exists;
                        ' then Title, MetaKeywords and MetaDescription are copied, otherwise
                        ' PageMeta is Nothing.
                        If (reader("ProductId") IsNot DBNull.Value) Then
                            product.PageMeta = New MetaInfo()
                            product.PageMeta.Title = SQLDataHelper.GetString(reader, "Title")
                            product.PageMeta.MetaKeywords = SQLDataHelper.GetString(reader, "MetaKeywords")
                            product.PageMeta.MetaDescription = SQLDataHelper.GetString(reader, "MetaDescription")
                        Else
                            product.PageMeta = Nothing
                        End If
                    End While

                    reader.Close()
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try

            Return product
        End Function

        ''' <summary>
        ''' Loads the product first, and only if it exists opens a second connection for its offers
        ''' in offerListId; every row becomes an offer tagged with offerListId. If the offers query
        ''' fails, the error is logged and the product is still returned, with Offers empty or
        ''' partly filled.
        ''' </summary>
        Public Shared Function GetProductById(id As String, offerListId As Integer) As Product
            Dim product As Product = ProductService.GetProductById(id)

            If Not product Is Nothing Then
                Try
                    Using db As SQLDataAccess = New SQLDataAccess()

                        With db.cmd
                            .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                            .CommandType = CommandType.StoredProcedure

                            .Parameters.AddWithValue("@ProductID", id)
                            .Parameters.AddWithValue("@OfferListID", offerListId)

                            db.cnOpen()
                            Dim offer As Offer
                            ' Offers is reset before reading, so a product with no rows in this
                            ' list ends up with an empty list, not Nothing.
                            product.Offers = New List(Of Offer)
                            Dim reader As SqlDataReader = .ExecuteReader()
                            While reader.Read()
                                offer = New Offer
                                offer.Price = SQLDataHelper.GetDecimal(reader, "Price")
                                offer.OfferListId = offerListId
                                offer.Unit = SQLDataHelper.GetString(reader, "Unit")
                                offer.Amount = SQLDataHelper.GetInt(reader, "Amount")
                                product.Offers.Add(offer)
                            End While
                            reader.Close()
                            db.cnClose()
                        End With
                    End Using
                Catch ex As Exception
                    Debug.LogError(ex, id, offerListId)
                End Try
            End If

            Return product
        End Function

        ''' <summary>
        ''' Looks up the ID by ArtNo with ExecuteScalar, then defers to GetProductById(id,
        ''' offerListId), which opens two more connections. With no matching row ExecuteScalar gives
        ''' Nothing and CStr keeps it Nothing, so the result is Nothing. If several products share
        ''' the ArtNo, ExecuteScalar takes the ID from the first row.
        ''' </summary>
        Public Shared Function GetProductByArtNo(artNo As String, offerListId As Integer) As Data.Product
            Dim id As String = Nothing
            Dim res As Data.Product = Nothing
            Try
                Using dbDataAccess = New SQLDataAccess()
                    With dbDataAccess.cmd
                        .CommandText = "SELECT ID FROM [Catalog].[Product] WHERE ArtNo=@artNo"
                        .CommandType = CommandType.Text

                        .Parameters.AddWithValue("@artNo", artNo)
                        dbDataAccess.cnOpen()
                        id = CStr(dbDataAccess.cmd.ExecuteScalar())
                        dbDataAccess.cnClose()
                    End With
                End Using

                If Not (id Is Nothing) Then
                    res = GetProductById(id, offerListId)
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                Debug.LogError(ex, artNo, offerListId)
            End Try

            Return res
        End Function

        ''' <summary>
        ''' Sends one cart line of a customer to [Order].[sp_UpdateInsertTempOrder], with qty passed
        ''' as a string. Errors are logged with the product ID only.
        ''' </summary>
        Public Shared Sub UpdateInsertCustomerTempOrder(customerId As String, productId As String, qty As String, selOpt As String)
            Try
                Using db As SQLDataAccess = New SQLDataAccess()

                    With db.cmd
                        .CommandText = "[Order].[sp_UpdateInsertTempOrder]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.AddWithValue("@CustomerID", customerId)
                        .Parameters.AddWithValue("@ProductID", productId)
                        .Parameters.AddWithValue("@Amount", qty)
                        ' Nothing, empty or whitespace-only options such as "  " all go as DBNull;
                        ' any other text is sent untrimmed.
                        If Not selOpt Is Nothing AndAlso Not String.IsNullOrEmpty(selOpt.Trim()) Then
                            .Parameters.AddWithValue("@SelectedOptions", selOpt)
                        Else
                            .Parameters.AddWithValue("@SelectedOptions", DBNull.Value)
                        End If

                        db.cnOpen()
                        .ExecuteNonQuery()
                        db.cnClose()

                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId)
            End Try
        End Sub

        ''' <summary>
        ''' Changes the selected options of a temporary order line by sending both the old and the
        ''' new option strings. Only Nothing becomes DBNull here, so an empty string is sent as an
        ''' empty string, unlike in UpdateInsertCustomerTempOrder.
        ''' </summary>
        Public Shared Sub UpdateCustomerTempOrderSelectedOptions(customerId As String, productId As String, qty As String, oldSelOpt As String, newSelOpt As String)
            Try
                Using db As SQLDataAccess = New SQLDataAccess()

                    With db.cmd
                        .CommandText = "[Order].[sp_UpdateTempOrderSelectedOptions]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.AddWithValue("@CustomerID", customerId)
                        .Parameters.AddWithValue("@ProductID", productId)
                        .Parameters.AddWithValue("@Amount", qty)
                        If Not oldSelOpt Is Nothing Then
                            .Parameters.AddWithValue("@OldSelectedOptions", oldSelOpt)
                        Else
                            .Parameters.AddWithValue("@OldSelectedOptions", DBNull.Value)
                        End If
                        If Not newSelOpt Is Nothing Then
                            .Parameters.AddWithValue("@SelectedOptions", newSelOpt)
                        Else
                            .Parameters.AddWithValue("@SelectedOptions", DBNull.Value)
                        End If

                        db.cnOpen()
                        .ExecuteNonQuery()
                        db.cnClose()

                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId)
            End Try
        End Sub

        ''' <summary>
        ''' Inserts an order and returns the new ID taken from the procedure's return value. The
        ''' status is fixed to 1 and AffiliateID to 0. The cart, ord.OrderShoppingCart.Data, is
        ''' walked twice: first for shopping cart items, then for ordered cart items with their
        ''' custom options.
        ''' </summary>
        Public Shared Function AddOrder(ord As Data.Order) As Integer
            ' All steps run in one transaction. If any step fails, the error is logged, the
            ' transaction is not committed, so the rows already written are rolled back when the
            ' connection closes, and the result is -1.
            Dim orderId As Integer = -1

            Try
                Using dbDataAccess = New SQLDataAccess()

                    With dbDataAccess.cmd

                        .CommandText = "[Order].[sp_InsertOrder]"
                        .CommandType = CommandType.StoredProcedure

                        .Parameters.AddWithValue("@CustomerID", ord.CustomerID)
                        .Parameters.AddWithValue("@ShippingMethodID", ord.ShippingMethodId)
                        .Parameters.AddWithValue("@PaymentType", ord.PaymentType)
                        .Parameters.AddWithValue("@OrderStatusID", 1)
                        .Parameters.AddWithValue("@AffiliateID", 0)
                        .Parameters.AddWithValue("@ShippingCost", ord.ShippingCost)
                        .Parameters.AddWithValue("@OrderDiscount", ord.OrderDiscount)
                        ' If returns the string when it is set and DBNull when it is Nothing; CObj
                        ' gives both sides the type Object, and the address fields below follow
                        ' the same pattern.
                        .Parameters.AddWithValue("@CustomerIP", If(ord.CustomerIP, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@Sum", ord.Sum)
                        .Parameters.AddWithValue("@OrderDate", ord.OrderDate)
                        .Parameters.AddWithValue("@PaymentDate", ord.PaymentDate)
                        .Parameters.AddWithValue("@CustomerComment", If(ord.CustomerComment, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@CurrencyCode", If(ord.CurrencyCode, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@CurrencyValue", ord.CurrencyValue)
                        .Parameters.AddWithValue("@ShippingName", If(ord.ShippingName, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingCountry", If(ord.ShippingCountry, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingZone", If(ord.ShippingZone, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingCity", If(ord.ShippingCity, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingZip", If(ord.ShippingZip, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingAddress", If(ord.ShippingAddress, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingEmail", If(ord.ShippingEmail, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingTelephone", If(ord.ShippingTelephone, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@ShippingFax", If(ord.ShippingFax, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingName", If(ord.BillingName, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingCountry", If(ord.BillingCountry, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingZone", If(ord.BillingZone, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingCity", If(ord.BillingCity, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingZip", If(ord.BillingZip, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingAddress", If(ord.BillingAddress, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingEmail", If(ord.BillingEmail, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingTelephone", If(ord.BillingTelephone, CObj(DBNull.Value)))
                        .Parameters.AddWithValue("@BillingFax", If(ord.BillingFax, CObj(DBNull.Value)))

                        ' Add return value parameter
                        Dim returnValue As SqlParameter = .Parameters.Add("RETURN_VALUE", SqlDbType.Int)
                        returnValue.Direction = ParameterDirection.ReturnValue

                        dbDataAccess.cnOpen()
                        ' The transaction starts only after the connection is open and is attached
                        ' to the one command object, so every later ExecuteNonQuery on it joins
                        ' the same transaction without setting it again.
                        .Transaction = dbDataAccess.cn.BeginTransaction()
                        .ExecuteNonQuery()

                        ' Read return Value ( ID of inserted Order )
                        orderId = CInt(.Parameters("RETURN_VALUE").Value)


                        ' Changing CommandText keeps the Transaction. Parameters.Clear in the loop
                        ' also drops the order insert's RETURN_VALUE parameter, whose value has
                        ' already been read into orderId.
                        .CommandText = "[Order].[sp_InsertShoppingCartItem]"
                        .CommandType = CommandType.StoredProcedure
                        For Each brw As Basket.BasketRow In ord.OrderShoppingCart.Data
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@OrderID", orderId)
                            .Parameters.AddWithValue("@ProductID", brw.ProductID)
                            .Parameters.AddWithValue("@Quantity", brw.Amount)
                            .ExecuteNonQuery()
                        Next

                        ' Payment details are written only when PaymentDetails is set, linked to
                        ' the new order ID.
                        If Not ord.PaymentDetails Is Nothing Then
                            .CommandText = "[Order].[sp_InsertPaymentDetails]"
                            .CommandType = CommandType.StoredProcedure
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@OrderID", orderId)
                            .Parameters.AddWithValue("@CompanyName", ord.PaymentDetails.CompanyName)
                            .Parameters.AddWithValue("@INN", ord.PaymentDetails.INN)
                            .ExecuteNonQuery()
                        End If

                        Dim id As Integer
                        Dim customOptions As IList(Of EvaluatedCustomOptions)

                        ' CommandText is set again at the top of each pass because the custom
                        ' options step below switches the command to another procedure.
                        For Each brw As Basket.BasketRow In ord.OrderShoppingCart.Data
                            .CommandText = "[Order].[sp_InsertOrderedCartItem]"
                            .CommandType = CommandType.StoredProcedure
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@OrderID", orderId)
                            .Parameters.AddWithValue("@Name", brw.ProductName)
                            .Parameters.AddWithValue("@Price", brw.Price)
                            .Parameters.AddWithValue("@Quantity", brw.Amount)
                            .Parameters.AddWithValue("@ProductID", brw.ProductID)
                            ' Add return value parameter
                            returnValue = .Parameters.Add("RETURN_VALUE", SqlDbType.Int)
                            returnValue.Direction = ParameterDirection.ReturnValue

                            .ExecuteNonQuery()

                            ' id is the new ordered cart item's ID, and each of its custom options
                            ' is stored with it and with the order ID; for order 57 and a line
                            ' that returns 210, the options are stored with 57 and 210.
                            id = CInt(.Parameters("RETURN_VALUE").Value)

                            ' The line's options are kept as XML in SelectedOptions; a Nothing
                            ' result from deserialising skips the options step for that line.
                            customOptions = ShoppingCart.DeserializeEvaluatedCustomOptionsFromXml(brw.SelectedOptions)
                            If Not customOptions Is Nothing Then
                                .CommandText = "[Order].[sp_InsertOrderCustomOptions]"
                                .CommandType = CommandType.StoredProcedure
                                For Each customOption As EvaluatedCustomOptions In customOptions
                                    .Parameters.Clear()

                                    .Parameters.AddWithValue("@OrderID", orderId)
                                    .Parameters.AddWithValue("@CustomOptionId", customOption.CustomOptionId)
                                    .Parameters.AddWithValue("@OptionId", customOption.OptionId)
                                    .Parameters.AddWithValue("@CustomOptionTitle", customOption.CustomOptionTitle)
                                    .Parameters.AddWithValue("@OptionTitle", customOption.OptionTitle)
                                    .Parameters.AddWithValue("@OptionPriceBC", customOption.OptionPriceBC)
                                    .Parameters.AddWithValue("@OptionPriceType", customOption.OptionPriceType)
                                    .Parameters.AddWithValue("@OrderedCartItemId", id)

                                    .ExecuteNonQuery()

                                Next
                            End If
                        Next

                        ' Commit is reached only after every cart line, the payment details and
                        ' every option have been written.
                        .Transaction.Commit()
                        dbDataAccess.cnClose()

                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, ord)
                orderId = -1
            End Try

            Return orderId
        End Function

        ''' <summary>
        ''' Reads an order in four steps on one connection: the detail row, its items, the payment
        ''' details and, for each item, its selected options.
        ''' </summary>
        Public Shared Function GetOrderById(id As Integer) As Data.Order
            ' The order object is created up front and is returned even on error, partly filled.
            ' An order ID with no order gives Nothing.
            Dim order As New Data.Order()

            Try

                Using dbDA = New SQLDataAccess()

                    With dbDA.cmd

                        .CommandText = "[Order].[sp_GetOrderDetailed]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@OrderID", id)
                        dbDA.cnOpen()
                        Dim reader As SqlDataReader = .ExecuteReader()
                        If Not reader.Read() Then Return Nothing
                        order.StatusName = SQLDataHelper.GetString(reader, "StatusName")
                        order.ShippingName = SQLDataHelper.GetString(reader, "ShippingName")
                        order.ShippingCountry = SQLDataHelper.GetString(reader, "ShippingCountry")
                        order.ShippingCity = SQLDataHelper.GetString(reader, "ShippingCity")
                        order.Sum = SQLDataHelper.GetDecimal(reader, "Sum")
                        order.ShippingCost = SQLDataHelper.GetDecimal(reader, "ShippingCost")
                        order.OrderDiscount = SQLDataHelper.GetDouble(reader, "OrderDiscount")
                        order.OrderDate = SQLDataHelper.GetDateTime(reader, "OrderDate")
                        order.ShippingZip = SQLDataHelper.GetString(reader, "ShippingZip")
                        order.ShippingZone = SQLDataHelper.GetString(reader, "ShippingZone")
                        order.ShippingAddress = SQLDataHelper.GetString(reader, "ShippingAddress")
                        order.ShippingTelephone = SQLDataHelper.GetString(reader, "ShippingTelephone")
                        order.ShippingFax = SQLDataHelper.GetString(reader, "ShippingFax")
                        order.ShippingEmail = SQLDataHelper.GetString(reader, "ShippingEmail")
                        order.BillingName = SQLDataHelper.GetString(reader, "BillingName")
                        order.BillingCountry = SQLDataHelper.GetString(reader, "BillingCountry")
                        order.BillingCity = SQLDataHelper.GetString(reader, "BillingCity")
                        order.BillingZone = SQLDataHelper.GetString(reader, "BillingZone")
                        order.BillingZip = SQLDataHelper.GetString(reader, "BillingZip")
                        order.BillingAddress = SQLDataHelper.GetString(reader, "BillingAddress")
                        order.BillingTelephone = SQLDataHelper.GetString(reader, "BillingTelephone")
                        order.BillingFax = SQLDataHelper.GetString(reader, "BillingFax")
                        order.BillingEmail = SQLDataHelper.GetString(reader, "BillingEmail")
                        order.ShippingMethod = SQLDataHelper.GetString(reader, "ShippingMethod")
                        order.PaymentType = SQLDataHelper.GetString(reader, "PaymentType")
                        order.CurrencyCode = SQLDataHelper.GetString(reader, "CurrencyCode")
                        order.CurrencyValue = SQLDataHelper.GetDouble(reader, "CurrencyValue")
                        order.ShippingCost = SQLDataHelper.GetDecimal(reader, "ShippingCost")
                        order.OrderDiscount = SQLDataHelper.GetDouble(reader, "OrderDiscount")
                        order.CustomerComment = SQLDataHelper.GetString(reader, "CustomerComment")
                        order.CustomerIP = SQLDataHelper.GetString(reader, "CustomerIP")
                        ' The reader must be closed before the command is reused, because the
                        ' connection serves only one open reader at a time; the items query runs
                        ' on the same command with cleared parameters.
                        reader.Close()

                        .CommandText = "[Order].[sp_GetOrderItems]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@OrderID", id)
                        reader = .ExecuteReader()
                        Dim orderItems As New List(Of Data.OrderItem)
                        Dim orderItem As Data.OrderItem
                        ' Each item keeps its OrderedCartID as Id, which the options step later
                        ' sends back as @OrderedCartItemId.
                        While reader.Read()
                            orderItem = New Data.OrderItem()
                            With orderItem
                                .Id = SQLDataHelper.GetInt(reader, "OrderedCartID")
                                .Name = SQLDataHelper.GetString(reader, "Name")
                                .Price = SQLDataHelper.GetDecimal(reader, "Price")
                                .Quantity = SQLDataHelper.GetInt(reader, "Quantity")
                                .Discount = SQLDataHelper.GetDouble(reader, "Discount")
                                .CurrencyCode = SQLDataHelper.GetString(reader, "CurrencyCode")
                                .CurrencyValue = SQLDataHelper.GetDecimal(reader, "CurrencyValue")
                                .ProductId = SQLDataHelper.GetString(reader, "ProductID")
                                .ArtNo = SQLDataHelper.GetString(reader, "ArtNo")
                            End With
                            orderItems.Add(orderItem)
                        End While
                        reader.Close()

                        .CommandText = "[Order].[sp_GetPaymentDetails]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@OrderID", id)
                        reader = .ExecuteReader()
                        ' Only the first payment details row is used, and no row sets
                        ' PaymentDetails to Nothing. CompanyName and INN are read with CStr
                        ' directly rather than through SQLDataHelper.
                        If reader.Read() Then
                            Dim paymentDetails As Data.PaymentDetails = New PaymentDetails()
                            paymentDetails.CompanyName = CStr(reader("CompanyName"))
                            paymentDetails.INN = CStr(reader("INN"))
                            order.PaymentDetails = paymentDetails
                        Else
                            order.PaymentDetails = Nothing
                        End If
                        reader.Close()

                        .CommandText = "[Order].[sp_GetSelectedOptionsByOrderCartItemId]"
                        .CommandType = CommandType.StoredProcedure
                        Dim selectedOptions As List(Of EvaluatedCustomOptions)
                        Dim selectedOption As EvaluatedCustomOptions
                        ' Runs one query per item, so an order with n items costs n more round
                        ' trips.
                        For Each item As Data.OrderItem In orderItems
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@OrderedCartItemId", item.Id)

                            reader = .ExecuteReader()

                            selectedOptions = New List(Of EvaluatedCustomOptions)

                            While reader.Read()
                                selectedOption = New EvaluatedCustomOptions()
                                selectedOption.CustomOptionId = SQLDataHelper.GetInt(reader, "CustomOptionId")
                                selectedOption.CustomOptionTitle = SQLDataHelper.GetString(reader, "CustomOptionTitle")
                                selectedOption.OptionId = SQLDataHelper.GetInt(reader, "OptionId")
                                selectedOption.OptionPriceBC = SQLDataHelper.GetDecimal(reader, "OptionPriceBC")
                                ' OptionPriceType is read as an integer and cast to the
                                ' OptionPriceType enum, the counterpart of the value AddOrder
                                ' stores from customOption.OptionPriceType.
                                selectedOption.OptionPriceType = CType(CInt(reader("OptionPriceType")), OptionPriceType)
                                selectedOption.OptionTitle = SQLDataHelper.GetString(reader, "OptionTitle")
                                selectedOptions.Add(selectedOption)
                            End While

                            reader.Close()

                            ' Each item gets its own list, which stays empty when the item has no
                            ' options.
                            item.SelectedOptions = selectedOptions

                        Next

                        order.OrderedShoppingCartItems = orderItems

                        dbDA.cnClose()
                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try

            Return order
        End Function

        ''' <summary>
        ''' Records a notification for an order through [Order].[sp_InsertNotification], with the
        ''' customer's name and the sum as text; errors are logged with all three arguments.
        ''' </summary>
        Public Shared Sub AddNotification(orderId As Integer, customerName As String, sum As String)
            Try

                Using db = New SQLDataAccess()

                    With db.cmd
                        .CommandText = "[Order].[sp_InsertNotification]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@OrderID", orderId)
                        .Parameters.AddWithValue("@CustomerName", customerName)
                        .Parameters.AddWithValue("@OrderSum", sum)

                        db.cnOpen()
                        .ExecuteNonQuery()
                        db.cnClose()
                    End With

                End Using
            Catch ex As Exception
                Debug.LogError(ex, orderId, customerName, sum)
            End Try
        End Sub

        ''' <summary>
        ''' Returns a new dictionary with a single entry, the key "#SHOPNAME#" mapped to
        ''' Settings.GetShopName(). No database call is made here, and no error is caught.
        ''' </summary>
        Public Shared Function GetGlobalVariables() As IDictionary(Of String, String)
            Dim res As Dictionary(Of String, String) = New Dictionary(Of String, String)()
            res.Add("#SHOPNAME#", Settings.GetShopName())
            Return res
        End Function

    End Class

End Namespace
