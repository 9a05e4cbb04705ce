''' <summary>
''' Demo modes, switched on by the appSettings IsDemoEnabled and IsDemoEnabled2 ("true" in any
''' case); off when the key is missing. The GetRandom* values fill the demo checkout form.
''' </summary>
Public Class Demo
    Private Shared ReadOnly _random As New Random()
    Private Shared ReadOnly _names() As String = {"Иван", "Сергей", "Алексей", "Дмитрий", "Андрей", "Михаил"}
    Private Shared ReadOnly _lastNames() As String = {"Иванов", "Петров", "Смирнов", "Кузнецов", "Попов", "Соколов"}
    Private Shared ReadOnly _cities() As String = {"Москва", "Санкт-Петербург", "Новосибирск", "Екатеринбург", "Казань", "Самара"}
    Private Shared ReadOnly _streets() As String = {"Ленина", "Мира", "Садовая", "Советская", "Лесная", "Гагарина"}

    Public Shared Function isDemoEnabled() As Boolean
        Return LCase(System.Configuration.ConfigurationManager.AppSettings.Get("IsDemoEnabled")) = "true"
    End Function

    Public Shared ReadOnly Property isDemoEnabled2 As Boolean
        Get
            Return LCase(System.Configuration.ConfigurationManager.AppSettings.Get("IsDemoEnabled2")) = "true"
        End Get
    End Property

    Private Shared Function Number(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        SyncLock _random
            Return _random.Next(minValue, maxValue)
        End SyncLock
    End Function

    Private Shared Function Pick(ByVal items() As String) As String
        Return items(Number(0, items.Length))
    End Function

    Public Shared Function GetRandomLogin() As String
        Return "demo" & Number(1000, 100000)
    End Function

    Public Shared Function GetRandomName() As String
        Return Pick(_names)
    End Function

    Public Shared Function GetRandomLastName() As String
        Return Pick(_lastNames)
    End Function

    Public Shared Function GetRandomEmail() As String
        Return GetRandomLogin() & "@example.com"
    End Function

    Public Shared Function GetRandomCity() As String
        Return Pick(_cities)
    End Function

    Public Shared Function GetRandomAdress() As String
        Return String.Format("ул. {0}, д. {1}", Pick(_streets), Number(1, 100))
    End Function

    Public Shared Function GetRandomPhone() As String
        Return String.Format("+7 (9{0:00}) {1:000}-{2:00}-{3:00}", Number(0, 100), Number(0, 1000), Number(0, 100), Number(0, 100))
    End Function
End Class
