Namespace Configuration
    ''' <summary>
    ''' Per-module storage of the product feeds: settings in [Settings].[ExportFeedSettings]
    ''' (ModuleName, SettingName, SettingValue) and the selections in
    ''' [Settings].[ExportFeedSelectedProducts] and [Settings].[ExportFeedSelectedCategories].
    ''' Errors are logged; a setting that cannot be read is Nothing.
    ''' </summary>
    Public Class ExportFeed

        Public Shared Sub SetProductSelectionState(ByVal productId As String, ByVal moduleName As String, ByVal state As Boolean)
            Store("ExportFeedSelectedProducts", "ProductId", moduleName, productId, Nothing, state)
        End Sub

        Public Shared Sub SetCategorySelectionState(ByVal categoryId As String, ByVal moduleName As String, ByVal state As Boolean)
            Store("ExportFeedSelectedCategories", "CategoryId", moduleName, categoryId, Nothing, state)
        End Sub

        Public Shared Sub RefreshModuleSetting(ByVal moduleName As String, ByVal key As String, ByVal value As String)
            Store("ExportFeedSettings", "SettingName", moduleName, key, value, True)
        End Sub

        Public Shared Function GetModuleSetting(ByVal moduleName As String, ByVal key As String) As String
            Try
                Using db As New Core.SQLDataAccess()
                    db.cmd.CommandText = "SELECT [SettingValue] FROM [Settings].[ExportFeedSettings] WHERE [ModuleName] = @ModuleName AND [SettingName] = @Key"
                    db.cmd.Parameters.AddWithValue("@ModuleName", moduleName)
                    db.cmd.Parameters.AddWithValue("@Key", key)
                    db.cnOpen()
                    Dim value As Object = db.cmd.ExecuteScalar()
                    If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
                    Return value.ToString()
                End Using
            Catch ex As Exception
                Core.Debug.LogError(ex, moduleName, key)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Removes the row of (moduleName, key) and, when insert is set, writes it again, with
        ''' SettingValue when value is given.
        ''' </summary>
        Private Shared Sub Store(ByVal table As String, ByVal keyColumn As String, ByVal moduleName As String, ByVal key As String, ByVal value As String, ByVal insert As Boolean)
            Try
                Using db As New Core.SQLDataAccess()
                    With db.cmd
                        .CommandText = String.Format("DELETE FROM [Settings].[{0}] WHERE [ModuleName] = @ModuleName AND [{1}] = @Key", table, keyColumn)
                        .Parameters.AddWithValue("@ModuleName", moduleName)
                        .Parameters.AddWithValue("@Key", key)
                        db.cnOpen()
                        .ExecuteNonQuery()
                        If insert Then
                            If value Is Nothing Then
                                .CommandText = String.Format("INSERT INTO [Settings].[{0}] ([ModuleName], [{1}]) VALUES (@ModuleName, @Key)", table, keyColumn)
                            Else
                                .CommandText = String.Format("INSERT INTO [Settings].[{0}] ([ModuleName], [{1}], [SettingValue]) VALUES (@ModuleName, @Key, @Value)", table, keyColumn)
                                .Parameters.AddWithValue("@Value", value)
                            End If
                            .ExecuteNonQuery()
                        End If
                    End With
                End Using
            Catch ex As Exception
                Core.Debug.LogError(ex, table, moduleName, key)
            End Try
        End Sub

    End Class
End Namespace
