Namespace Core
    ''' <summary>
    ''' Settings from three stores: rows of [Settings].[Settings], web.config appSettings, and the
    ''' cached ~/settings.xml.
    ''' </summary>
    Public Class SettingProvider

        ''' <summary>
        ''' Nothing when the row is missing or NULL. Database errors reach the caller.
        ''' </summary>
        Public Shared Function GetSqlSettingValue(ByVal name As String) As String
            Using sda As New SQLDataAccess()
                With sda.cmd
                    .CommandText = "SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = @Name"
                    .Parameters.AddWithValue("@Name", name)
                    sda.cnOpen()
                    Dim res As Object = .ExecuteScalar()
                    If res Is Nothing OrElse res Is DBNull.Value Then Return Nothing
                    Return res.ToString()
                End With
            End Using
        End Function

        ''' <summary>
        ''' Updates the row, or adds it when the name is not stored yet.
        ''' </summary>
        Public Shared Sub SetSqlSettingValue(ByVal name As String, ByVal value As String)
            Using sda As New SQLDataAccess()
                With sda.cmd
                    .CommandText = "SELECT COUNT(*) FROM [Settings].[Settings] WHERE [Name] = @Name"
                    .Parameters.AddWithValue("@Name", name)
                    sda.cnOpen()
                    Dim exists As Boolean = CInt(.ExecuteScalar()) > 0
                    .Parameters.AddWithValue("@Value", value)
                    If Not exists Then
                        .CommandText = "INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (@Name, @Value)"
                    Else
                        .CommandText = "UPDATE [Settings].[Settings] SET [Value] = @Value WHERE [Name] = @Name"
                    End If
                    .ExecuteNonQuery()
                End With
            End Using
        End Sub

        ''' <summary>
        ''' Nothing when the key is not in appSettings.
        ''' </summary>
        Public Shared Function GetConfigSettingValue(ByVal name As String) As String
            Return System.Configuration.ConfigurationManager.AppSettings(name)
        End Function

        ''' <summary>
        ''' Loads ~/settings.xml once into the cache (an empty collection when the file is missing);
        ''' the entry is dropped when the file changes.
        ''' </summary>
        Public Shared Function GetXMLSettingsFromCache() As Data.XMLSettingCollection
            Dim name As String = Cache.CacheNames.GetXmlSettingsCacheObjectName()
            Dim res As Data.XMLSettingCollection = TryCast(Cache.GetFromCache(name), Data.XMLSettingCollection)
            If res Is Nothing Then
                Dim file As String = FilePath.Settings.GetXMLSettingsAbsoluteFilePath()
                If IO.File.Exists(file) Then
                    Using reader As New IO.StreamReader(file)
                        res = DirectCast(New Xml.Serialization.XmlSerializer(GetType(Data.XMLSettingCollection)).Deserialize(reader), Data.XMLSettingCollection)
                    End Using
                Else
                    res = New Data.XMLSettingCollection()
                End If
                Cache.InsertXml(name, res)
            End If
            Return res
        End Function

        Public Shared Sub SaveXmlData(ByVal xmlData As Data.XMLSettingCollection)
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(Data.XMLSettingCollection))
            Using writer As New IO.StreamWriter(FilePath.Settings.GetXMLSettingsAbsoluteFilePath())
                serializer.Serialize(writer, xmlData)
            End Using
        End Sub

    End Class
End Namespace
