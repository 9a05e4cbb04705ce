' Reads and writes a product's custom options and their option items through stored procedures in
' the Catalog schema, with SQLDataAccess supplying the command and the connection.
' GetCustomOptionsByProductId loads the stored rows. SubmitCustomOptionsWithSameProductId calls it
' first, matches that result against the caller's list by Id, then adds, deletes and updates
' options and items inside one transaction. GetOptions and AddOption each work on a single custom
' option over their own connection, and they log errors without rethrowing them. The load, the
' submit and DoesProductHaveRequiredCustomOptions rethrow instead.
Namespace Core
    Public Class CustomOptionsService

        ''' <summary>
        ''' The private constructor stops callers from creating instances; every member is Shared
        ''' and is called on the class.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Loads a product's custom options with their option items. On any error the error is
        ''' logged and rethrown, so a partial list is never returned.
        ''' </summary>
        Public Shared Function GetCustomOptionsByProductId(productId As String) As IList(Of Data.CustomOption)

            ' The list is filled in two passes: first the custom option rows, then, for each of
            ' them, its option items.
            Dim customOptions As New List(Of Data.CustomOption)
            Try
                Using sda As New SQLDataAccess
                    sda.cmd.CommandType = CommandType.StoredProcedure
                    sda.cmd.CommandText = "[Catalog].[sp_GetCustomOptionsByProductId]"

                    sda.cmd.Parameters.AddWithValue("@ProductId", productId)

                    sda.cnOpen()

                    ' The reader is closed after the loop because the same command and connection
                    ' run again below for each option's items, and a SqlConnection allows only one
                    ' open reader by default.
                    Dim reader As SqlClient.SqlDataReader = sda.cmd.ExecuteReader()

                    Dim opt As Data.CustomOption
                    Dim optItem As Data.OptionItem

                    While reader.Read()
                        opt = New Data.CustomOption
                        ' CInt, CStr, CBool and CDec throw on a DBNull column, so a null in any
                        ' read column makes the whole load fail and rethrow.
                        opt.Id = CInt(reader("Id"))
                        opt.Title = CStr(reader("Title"))
                        opt.InputType = CInt(reader("InputType"))
                        opt.IsRequired = CBool(reader("IsRequired"))
                        opt.SortOrder = CInt(reader("SortOrder"))
                        opt.ProductId = CStr(reader("ProductID"))
                        customOptions.Add(opt)
                    End While

                    reader.Close()

                    'then get options for each customOption
                    For Each copt In customOptions
                        copt.Options = New List(Of Data.OptionItem)
                        ' CommandType is still StoredProcedure from the first query. Clearing the
                        ' parameters removes @ProductId before @CustomOptionId is added, so each
                        ' custom option costs one more round trip: three options mean four
                        ' queries.
                        sda.cmd.CommandText = "[Catalog].[sp_GetOptionsByCustomOptionId]"
                        sda.cmd.Parameters.Clear()
                        sda.cmd.Parameters.AddWithValue("@CustomOptionId", copt.Id)
                        reader = sda.cmd.ExecuteReader()
                        While reader.Read()
                            optItem = New Data.OptionItem
                            optItem.Id = CInt(reader("Id"))
                            optItem.Title = CStr(reader("Title"))
                            optItem.PriceBC = CDec(reader("PriceBC"))
                            optItem.PriceType = CInt(reader("PriceType"))
                            optItem.SortOrder = CInt(reader("SortOrder"))
                            copt.Options.Add(optItem)
                        End While
                        reader.Close()
                    Next
                    sda.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId)
                Throw
            End Try

            Return customOptions
        End Function

        ''' <summary>
        ''' Treats list as the complete wanted set for productId, keyed by Id. For example, if the
        ''' database holds Ids 3 and 5 and list holds 5 plus an option with Id 0, the option with Id
        ''' 0 is added, 3 is deleted and 5 is updated.
        ''' </summary>
        Public Shared Sub SubmitCustomOptionsWithSameProductId(productId As String, list As IList(Of Data.CustomOption))

            ' If this load fails it throws, so nothing is saved.
            Dim optionsInDB As IList(Of Data.CustomOption) = GetCustomOptionsByProductId(productId)

            'find new custom options that must be added in db 
            Dim addedList As New List(Of Data.CustomOption)
            For Each copt As Data.CustomOption In list
                ' Any Id with no match among the stored options counts as new, whatever its value.
                If optionsInDB.WithId(copt.Id) Is Nothing Then
                    addedList.Add(copt)
                End If
            Next

            'find removed custom options that must be removed from db
            Dim removedList As New List(Of Data.CustomOption)
            ' removedList holds the objects loaded from the database, not items of list.
            For Each copt As Data.CustomOption In optionsInDB
                If list.WithId(copt.Id) Is Nothing Then
                    removedList.Add(copt)
                End If
            Next

            ' Statements run in one transaction, so an error partway leaves no changes in the
            ' database. The error is logged and rethrown.
            Try
                Using msda As New SQLDataAccess
                    msda.cnOpen()
                    ' Every command below runs on this connection with Transaction set, so they
                    ' all belong to one transaction.
                    Dim tran As SqlClient.SqlTransaction = msda.cmd.Connection.BeginTransaction()
                    msda.cmd.Transaction = tran


                    'add new custom options with their options if present
                    For Each copt In addedList
                        msda.cmd.CommandText = "[Catalog].[sp_AddCustomOption]"
                        msda.cmd.CommandType = CommandType.StoredProcedure
                        msda.cmd.Parameters.Clear()
                        msda.cmd.Parameters.AddWithValue("@Title", copt.Title)
                        msda.cmd.Parameters.AddWithValue("@IsRequired", copt.IsRequired)
                        msda.cmd.Parameters.AddWithValue("@InputType", copt.InputType)
                        msda.cmd.Parameters.AddWithValue("@SortOrder", copt.SortOrder)
                        msda.cmd.Parameters.AddWithValue("@ProductID", copt.ProductId)
                        Dim outputParam = New SqlClient.SqlParameter("RETURN_VALUE", SqlDbType.Int)
                        outputParam.Direction = ParameterDirection.ReturnValue
                        msda.cmd.Parameters.Add(outputParam)
                        msda.cmd.ExecuteNonQuery()
                        ' The procedure's return value becomes the new Id, written back into the
                        ' caller's object. Inserts of custom options must come before the item
                        ' pass, which sends copt.Id as @CustomOptionsId for their new items.
                        copt.Id = CInt(msda.cmd.Parameters("RETURN_VALUE").Value)
                    Next

                    'delete removed custom options with their options 
                    For Each copt In removedList
                        ' Options in removedList are not in list, so the item pass below never
                        ' visits them and deletes none of their items one by one.
                        msda.cmd.CommandText = "[Catalog].[sp_DeleteCustomOption]"
                        msda.cmd.CommandType = CommandType.StoredProcedure
                        msda.cmd.Parameters.Clear()
                        msda.cmd.Parameters.AddWithValue("@Id", copt.Id)
                        msda.cmd.ExecuteNonQuery()
                    Next

                    'updating entity for others
                    For Each copt In list


                        ' And is not short-circuit, so both Contains checks always run; Contains
                        ' compares by Equals. An existing option is rewritten with all its fields,
                        ' whether or not any of them changed.
                        If (Not addedList.Contains(copt)) And (Not removedList.Contains(copt)) Then
                            msda.cmd.Parameters.Clear()
                            msda.cmd.Parameters.AddWithValue("@Id", copt.Id)
                            msda.cmd.Parameters.AddWithValue("@Title", copt.Title)
                            msda.cmd.Parameters.AddWithValue("@IsRequired", copt.IsRequired)
                            msda.cmd.Parameters.AddWithValue("@InputType", copt.InputType)
                            msda.cmd.Parameters.AddWithValue("@SortOrder", copt.SortOrder)
                            msda.cmd.Parameters.AddWithValue("@ProductID", copt.ProductId)
                            msda.cmd.CommandText = "[Catalog].[sp_UpdateCustomOption]"
                            msda.cmd.CommandType = CommandType.StoredProcedure
                            msda.cmd.ExecuteNonQuery()
                        End If


                    Next

                    'updating options for others
                    For Each copt In list

                        'find Options  that must be added to db
                        Dim optionsToAdd As List(Of Data.OptionItem)
                        Dim optionsToRemove As List(Of Data.OptionItem)

                        ' For a newly added custom option, every submitted item is inserted and
                        ' nothing is removed, because the database held no items for it.
                        If addedList.Contains(copt) Then
                            optionsToAdd = copt.Options
                            optionsToRemove = Nothing
                        Else
                            ' For an existing option, the stored copy is found by Id and its items
                            ' are compared by Id both ways. Stored items 10 and 11 against
                            ' submitted 11 and an item with Id 0 give: add the 0 item, remove 10.
                            Dim list2 As IList(Of Data.OptionItem) = optionsInDB.WithId(copt.Id).Options

                            optionsToAdd = New List(Of Data.OptionItem)
                            optionsToRemove = New List(Of Data.OptionItem)

                            For Each opt In copt.Options
                                If list2.WithId(opt.Id) Is Nothing Then
                                    optionsToAdd.Add(opt)
                                End If
                            Next

                            For Each opt In list2
                                If copt.Options.WithId(opt.Id) Is Nothing Then
                                    optionsToRemove.Add(opt)
                                End If
                            Next
                        End If

                        For Each opt In optionsToAdd
                            ' The new item's Id is not read back here, so the in-memory item keeps
                            ' the Id it came with.
                            msda.cmd.CommandText = "[Catalog].[sp_AddOption]"
                            msda.cmd.CommandType = CommandType.StoredProcedure
                            msda.cmd.Parameters.Clear()
                            msda.cmd.Parameters.AddWithValue("@CustomOptionsId", copt.Id)
                            msda.cmd.Parameters.AddWithValue("@Title", opt.Title)
                            msda.cmd.Parameters.AddWithValue("@PriceBC", opt.PriceBC)
                            msda.cmd.Parameters.AddWithValue("@PriceType", opt.PriceType)
                            msda.cmd.Parameters.AddWithValue("@SortOrder", opt.SortOrder)
                            msda.cmd.ExecuteNonQuery()
                        Next

                        ' optionsToRemove is Nothing only for newly added custom options.
                        If optionsToRemove IsNot Nothing Then
                            For Each opt In optionsToRemove
                                msda.cmd.CommandText = "[Catalog].[sp_DeleteOption]"
                                msda.cmd.CommandType = CommandType.StoredProcedure
                                msda.cmd.Parameters.Clear()
                                msda.cmd.Parameters.AddWithValue("@Id", opt.Id)
                                msda.cmd.ExecuteNonQuery()
                            Next
                        End If

                        ' Runs only for custom options that existed before. Every submitted item
                        ' of those options is sent with its current values.
                        For Each [option] In copt.Options
                            If (Not addedList.Contains(copt)) And (Not removedList.Contains(copt)) Then
                                msda.cmd.CommandText = "[Catalog].[sp_UpdateOption]"
                                msda.cmd.CommandType = CommandType.StoredProcedure
                                msda.cmd.Parameters.Clear()
                                msda.cmd.Parameters.AddWithValue("@Id", [option].Id)
                                msda.cmd.Parameters.AddWithValue("@CustomOptionsId", copt.Id)
                                msda.cmd.Parameters.AddWithValue("@Title", [option].Title)
                                msda.cmd.Parameters.AddWithValue("@PriceBC", [option].PriceBC)
                                msda.cmd.Parameters.AddWithValue("@PriceType", [option].PriceType)
                                msda.cmd.Parameters.AddWithValue("@SortOrder", [option].SortOrder)
                                msda.cmd.ExecuteNonQuery()
                            End If
                        Next
                    Next

                    ' Commit is the last database call; until it runs, none of the statements
                    ' above are permanent.
                    tran.Commit()
                    msda.cnClose()
                End Using

            Catch ex As Exception
                Debug.LogError(ex, list)
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Unlike the load method, errors are logged and not rethrown, so the caller gets whatever
        ''' was read before the failure, possibly an empty list.
        ''' </summary>
        Public Shared Function GetOptions(copt As Data.CustomOption) As IList(Of Data.OptionItem)

            Dim list As New List(Of Data.OptionItem)
            Try
                Using sda As New SQLDataAccess
                    sda.cmd.CommandText = "[Catalog].[sp_GetOptionsByCustomOptionId]"
                    sda.cmd.CommandType = CommandType.StoredProcedure
                    sda.cmd.Parameters.AddWithValue("@CustomOptionId", copt.Id)
                    sda.cnOpen()
                    Dim opt As Data.OptionItem
                    Dim reader As SqlClient.SqlDataReader = sda.cmd.ExecuteReader()
                    While reader.Read()
                        opt = New Data.OptionItem
                        opt.Id = CInt(reader("Id"))
                        opt.Title = CStr(reader("Title"))
                        opt.PriceBC = CDec(reader("PriceBC"))
                        opt.PriceType = CInt(reader("PriceType"))
                        opt.SortOrder = CInt(reader("SortOrder"))
                        list.Add(opt)
                    End While
                    sda.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, copt)
            End Try

            Return list
        End Function


        ''' <summary>
        ''' Inserts one item over its own connection, with no transaction. The new Id is not
        ''' returned, and a failure is only logged, so the caller cannot tell that it failed.
        ''' </summary>
        Public Shared Sub AddOption(copt As Data.CustomOption, opt As Data.OptionItem)
            Try
                Using sda As New SQLDataAccess
                    sda.cmd.CommandText = "[Catalog].[sp_AddOption]"
                    sda.cmd.CommandType = CommandType.StoredProcedure
                    sda.cmd.Parameters.AddWithValue("@CustomOptionsId", copt.Id)
                    sda.cmd.Parameters.AddWithValue("@Title", opt.Title)
                    sda.cmd.Parameters.AddWithValue("@PriceBC", opt.PriceBC)
                    sda.cmd.Parameters.AddWithValue("@PriceType", opt.PriceType)
                    sda.cmd.Parameters.AddWithValue("@SortOrder", opt.SortOrder)
                    sda.cnOpen()
                    sda.cmd.ExecuteNonQuery()
                    sda.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, copt)
            End Try

        End Sub

        ''' <summary>
        ''' Stops at the first required option. An error is logged and rethrown, so a failure
        ''' does not look like a product with no required option.
        ''' </summary>
        Public Shared Function DoesProductHaveRequiredCustomOptions(productId As String) As Boolean
            Try
                Using sda As New SQLDataAccess
                    sda.cmd.CommandType = CommandType.StoredProcedure
                    ' Reuses the full load procedure but reads only the IsRequired column of each
                    ' row.
                    sda.cmd.CommandText = "[Catalog].[sp_GetCustomOptionsByProductId]"
                    sda.cmd.Parameters.AddWithValue("@ProductId", productId)
                    sda.cnOpen()
                    Dim reader As SqlClient.SqlDataReader = sda.cmd.ExecuteReader()
                    While reader.Read()
                        ' The column comes back as Object, so the comparison with True depends on
                        ' Visual Basic converting the value at run time.
                        If reader("IsRequired") = True Then
                            ' The reader and connection are closed before the early Return, which
                            ' leaves the Using block straight away.
                            reader.Close()
                            sda.cnClose()
                            Return True
                        End If
                    End While
                    reader.Close()
                    sda.cnClose()
                End Using
            Catch ex As Exception
                Debug.LogError(ex, productId)
                Throw
            End Try

            ' Reached when no row is required, including products that have no custom options at
            ' all.
            Return False
        End Function
    End Class
End Namespace
