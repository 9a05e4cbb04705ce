''' <summary>
''' The shop language, kept as the enum name in the SQL setting Language (Russian when unset).
''' </summary>
Public Class Culture

    Public Enum ListLanguage
        Russian = 0
        English = 1
    End Enum

    Private Shared ReadOnly _cultureNames() As String = {"ru-RU", "en-US"}

    Public Shared Property Language As ListLanguage
        Get
            Dim res As ListLanguage
            If [Enum].TryParse(Settings.Language, True, res) AndAlso [Enum].IsDefined(GetType(ListLanguage), res) Then Return res
            Return ListLanguage.Russian
        End Get
        Set(ByVal value As ListLanguage)
            Settings.Language = value.ToString()
        End Set
    End Property

    ''' <summary>
    ''' Sets the culture and UI culture of the current thread; pages call it from InitializeCulture.
    ''' </summary>
    Public Shared Sub InitializeCulture()
        Dim info As New Globalization.CultureInfo(_cultureNames(Language))
        Threading.Thread.CurrentThread.CurrentCulture = info
        Threading.Thread.CurrentThread.CurrentUICulture = info
    End Sub

    ''' <summary>
    ''' Formats with the SQL setting AdminDateFormat; an empty format gives the general date format.
    ''' </summary>
    Public Shared Function ConvertDate(ByVal d As Date) As String
        Return d.ToString(Settings.AdminDateFormat)
    End Function

End Class
