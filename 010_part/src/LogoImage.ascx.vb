Public Class UserControls_LogoImage
    Inherits System.Web.UI.UserControl

    Private _ImgSource As String = ""

    ''' <summary>
    ''' The logo URL as Settings.GetShortLogoPath gives it; an empty one (no logo file) hides the control.
    ''' </summary>
    Public Property ImgSource() As String
        Get
            Return _ImgSource
        End Get
        Set(ByVal value As String)
            _ImgSource = value
            Visible = Not String.IsNullOrEmpty(value)
        End Set
    End Property

End Class
