' Holds a page's title, meta keywords and meta description as filled in by
' CMSService.GetPageContent, each exposed as a plain get/set property over a private backing
' field.
Imports Microsoft.VisualBasic

Namespace Data
Public Class PageContent

    ''' <summary>
    ''' The backing fields start as empty strings, so a page that was not found yields "" rather
    ''' than Nothing.
    ''' </summary>
    Private _Title As String = ""
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Private _MetaKeywords As String = ""
    Public Property MetaKeywords() As String
        Get
            Return _MetaKeywords
        End Get
        Set(ByVal value As String)
            _MetaKeywords = value
        End Set
    End Property

    Private _MetaDescription As String = ""
    Public Property MetaDescription() As String
        Get
            Return _MetaDescription
        End Get
        Set(ByVal value As String)
            _MetaDescription = value
        End Set
    End Property
End Class
End Namespace
