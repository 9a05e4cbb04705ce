Namespace Core
    ''' <summary>
    ''' Category reads and changes over [Catalog].[Category]. The category with ID '0' is the root:
    ''' it is never listed, and parent chains stop at it. Errors are logged and an empty result is
    ''' returned, like ProductService does.
    ''' </summary>
    Public Class CategoryService

        Private Sub New()
        End Sub

        Private Const SelectCategories As String = "SELECT [ID], [Name], [ParentCategory], [Products_Count], (SELECT COUNT([ID]) FROM [Catalog].[Category] AS [c] WHERE [c].[ParentCategory] = [Category].[ID]) AS [ChildCount] FROM [Catalog].[Category] "

        Public Shared Function GetCategories() As IEnumerable(Of Data.Category)
            Return Run(SelectCategories & "WHERE [ID] <> '0' ORDER BY [CategorySortOrder]", Nothing, AddressOf ReadCategory)
        End Function

        Public Shared Function GetChildCategories(parentId As String) As IEnumerable(Of Data.Category)
            Return Run(SelectCategories & "WHERE [ParentCategory] = @id AND [ID] <> '0' ORDER BY [CategorySortOrder]", parentId, AddressOf ReadCategory)
        End Function

        ''' <summary>
        ''' Nothing when no category has this id.
        ''' </summary>
        Public Shared Function GetCategory(id As String) As Data.Category
            Return Run(SelectCategories & "WHERE [ID] = @id", id, AddressOf ReadCategory).FirstOrDefault()
        End Function

        ''' <summary>
        ''' The first top-level category in sort order.
        ''' </summary>
        Public Shared Function GetFirstCategory() As Data.Category
            Return GetChildCategories("0").FirstOrDefault()
        End Function

        Public Shared Function GetParentCategories(id As String) As IList(Of Data.Category)
            Dim list As IList(Of Data.Category) = New List(Of Data.Category)
            Try
                Using db As New SQLDataAccess()
                    db.cnOpen()
                    list = GetParentCategories(id, db)
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try
            Return list
        End Function

        ''' <summary>
        ''' The category itself first, then its parents up to the top-level one; the root '0' is not
        ''' included. The caller must pass an open connection.
        ''' </summary>
        Public Shared Function GetParentCategories(childId As String, ByRef db As SQLDataAccess) As IList(Of Data.Category)
            Dim list As New List(Of Data.Category)
            Dim id As String = childId
            While id <> "0" AndAlso id <> ""
                Dim category = Query(db, SelectCategories & "WHERE [ID] = @id", id, AddressOf ReadCategory).FirstOrDefault()
                If category Is Nothing Then Exit While
                list.Add(category)
                id = category.ParentCategoryId
            End While
            Return list
        End Function

        ''' <summary>
        ''' Child categories first, each with the number of its child categories and products, then
        ''' the products of the category.
        ''' </summary>
        Public Shared Function GetChildCategoriesAndProducts(id As String) As IEnumerable(Of Data.CatalogItem)
            Dim items As New List(Of Data.CatalogItem)
            Try
                Using db As New SQLDataAccess()
                    db.cnOpen()
                    items.AddRange(Query(db, "SELECT [ID], [Name], (SELECT COUNT([ID]) FROM [Catalog].[Category] AS [c] WHERE [c].[ParentCategory] = [Category].[ID]) AS [Categories], (SELECT COUNT([ID]) FROM [Catalog].[Product] AS [p] WHERE [p].[ParentCategory] = [Category].[ID]) AS [Products] FROM [Catalog].[Category] WHERE [ParentCategory] = @id AND [ID] <> '0' ORDER BY [CategorySortOrder]", id, _
                        Function(r) New Data.CatalogItem With {.Id = r("ID").ToString().Trim(), .Name = r("Name").ToString(), .Type = Catalog.CatalogItemType.Category, .ChildCount = CInt(r("Categories")) + CInt(r("Products"))}))
                    items.AddRange(Query(db, "SELECT [ID], [Name] FROM [Catalog].[Product] WHERE [ParentCategory] = @id ORDER BY [SortOrder]", id, _
                        Function(r) New Data.CatalogItem With {.Id = r("ID").ToString().Trim(), .Name = r("Name").ToString(), .Type = Catalog.CatalogItemType.Product}))
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try
            Return items
        End Function

        ''' <summary>
        ''' Returns the id of the category with this name under parentId, adding it first when there
        ''' is none. The new row takes its ID from the database.
        ''' </summary>
        Public Shared Function AddCategory(name As String, parentId As String, picture As String, sortOrder As Integer, enabled As Boolean) As String
            Dim id As String = Nothing
            Try
                Using db As New SQLDataAccess()
                    db.cnOpen()
                    id = FindCategory(db, name, parentId)
                    If id Is Nothing Then
                        With db.cmd
                            .CommandText = "INSERT INTO [Catalog].[Category] ([Name], [ParentCategory], [Picture], [CategorySortOrder], [Enabled]) VALUES (@name, @parentId, @picture, @sortOrder, @enabled)"
                            .Parameters.AddWithValue("@picture", If(picture Is Nothing, CObj(DBNull.Value), picture))
                            .Parameters.AddWithValue("@sortOrder", sortOrder)
                            .Parameters.AddWithValue("@enabled", enabled)
                            .ExecuteNonQuery()
                        End With
                        id = FindCategory(db, name, parentId)
                    End If
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, name, parentId)
            End Try
            Return id
        End Function

        ''' <summary>
        ''' Deletes the category with its subcategories and their products, and returns the names
        ''' of the files to delete: product photo ids and category pictures.
        ''' </summary>
        Public Shared Function DeleteCategory(id As String) As IEnumerable(Of String)
            Dim photos As New List(Of String)
            Try
                Using db As New SQLDataAccess()
                    db.cnOpen()
                    DeleteCategory(db, id, photos)
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try
            Return photos
        End Function

        Public Shared Sub RecalculateProductsCount()
            Dim counter As New ProductCounter()
            counter.RecalculateProductCounts()
        End Sub

        Private Shared Sub DeleteCategory(db As SQLDataAccess, id As String, photos As List(Of String))
            For Each child In Query(db, SelectCategories & "WHERE [ParentCategory] = @id AND [ID] <> '0'", id, AddressOf ReadCategory)
                DeleteCategory(db, child.Id, photos)
            Next
            For Each p In ProductService.GetProductsByCategory(db, id)
                photos.AddRange(ProductService.GetProductPhotos(p.Id))
                ProductService.DeleteProduct(p.Id)
            Next
            With db.cmd
                .CommandText = "SELECT [Picture] FROM [Catalog].[Category] WHERE [ID] = @id"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@id", id)
                Dim picture = .ExecuteScalar()
                If picture IsNot Nothing AndAlso picture.ToString() <> "" Then photos.Add(picture.ToString())
                .CommandText = "DELETE FROM [Catalog].[Category] WHERE [ID] = @id"
                .ExecuteNonQuery()
            End With
        End Sub

        ''' <summary>
        ''' Leaves @name and @parentId on the command.
        ''' </summary>
        Private Shared Function FindCategory(db As SQLDataAccess, name As String, parentId As String) As String
            With db.cmd
                .CommandText = "SELECT [ID] FROM [Catalog].[Category] WHERE [Name] = @name AND [ParentCategory] = @parentId"
                .CommandType = CommandType.Text
                .Parameters.Clear()
                .Parameters.AddWithValue("@name", name)
                .Parameters.AddWithValue("@parentId", parentId)
                Dim id = .ExecuteScalar()
                Return If(id Is Nothing, Nothing, id.ToString().Trim())
            End With
        End Function

        Private Shared Function ReadCategory(r As SqlClient.SqlDataReader) As Data.Category
            Return New Data.Category(r("ID").ToString().Trim(), r("Name").ToString()) With {
                .ParentCategoryId = r("ParentCategory").ToString().Trim(),
                .ProductsCount = Helpers.SQLDataHelper.GetInt(r, "Products_Count"),
                .HasChild = CInt(r("ChildCount")) > 0}
        End Function

        Private Shared Function Run(Of T)(sql As String, id As String, read As Func(Of SqlClient.SqlDataReader, T)) As List(Of T)
            Dim list As New List(Of T)
            Try
                Using db As New SQLDataAccess()
                    db.cnOpen()
                    list = Query(db, sql, id, read)
                    db.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, id)
            End Try
            Return list
        End Function

        ''' <summary>
        ''' Runs sql with @id on the open connection of db and reads every row with read.
        ''' </summary>
        Private Shared Function Query(Of T)(db As SQLDataAccess, sql As String, id As String, read As Func(Of SqlClient.SqlDataReader, T)) As List(Of T)
            Dim list As New List(Of T)
            With db.cmd
                .CommandText = sql
                .CommandType = CommandType.Text
                .Parameters.Clear()
                If id IsNot Nothing Then .Parameters.AddWithValue("@id", id)
                Using reader As SqlClient.SqlDataReader = .ExecuteReader()
                    While reader.Read()
                        list.Add(read(reader))
                    End While
                End Using
            End With
            Return list
        End Function
    End Class
End Namespace
