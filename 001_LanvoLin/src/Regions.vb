Public Class Regions
    ''' <summary>
    ''' country is a CountryID, the value of the country lists.
    ''' </summary>
    Public Function GetRegionsCount(ByVal country As String) As Integer
        Return Core.RegionService.GetRegions(country).Count
    End Function
End Class
