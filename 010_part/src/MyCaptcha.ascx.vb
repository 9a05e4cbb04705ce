''' <summary>
''' The captcha the pages validate: an image of a random code kept in the session, one code per
''' control on the page. Validate checks an entry against it; TryNew draws a new code.
''' </summary>
Public Class MyCaptcha
    Inherits System.Web.UI.UserControl

    Protected WithEvents imgCode As Image

    Private ReadOnly Property Key As String
        Get
            Return "Captcha_" & UniqueID
        End Get
    End Property

    Public Function Validate(ByVal text As String) As Boolean
        Return Session(Key) IsNot Nothing AndAlso String.Equals(CStr(Session(Key)), If(text, "").Trim())
    End Function

    Public Sub TryNew()
        Dim bytes(3) As Byte
        Using rng As New Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Session(Key) = (BitConverter.ToUInt32(bytes, 0) Mod 900000UI + 100000UI).ToString()
    End Sub

    Private Sub Page_PreRender(ByVal sender As Object, ByVal e As EventArgs) Handles Me.PreRender
        If Session(Key) Is Nothing Then TryNew()
        imgCode.ImageUrl = "~/Captcha.ashx?key=" & Server.UrlEncode(Key) & "&t=" & Date.Now.Ticks
    End Sub
End Class

''' <summary>Draws the session's code of a captcha as a PNG with some noise.</summary>
Public Class CaptchaImage
    Implements IHttpHandler, SessionState.IReadOnlySessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim code As String = If(CStr(context.Session(context.Request("key"))), "")
        Dim random As New Random()
        Using bmp As New Drawing.Bitmap(130, 40), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp), font As New Drawing.Font(Drawing.FontFamily.GenericSansSerif, 20, Drawing.FontStyle.Bold)
            g.Clear(Drawing.Color.WhiteSmoke)
            For i = 1 To 12
                g.DrawLine(Drawing.Pens.Silver, random.Next(130), random.Next(40), random.Next(130), random.Next(40))
            Next
            g.DrawString(code, font, Drawing.Brushes.DarkSlateBlue, 8, 5)
            context.Response.ContentType = "image/png"
            context.Response.Cache.SetCacheability(HttpCacheability.NoCache)
            Using ms As New IO.MemoryStream()
                bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
                ms.WriteTo(context.Response.OutputStream)
            End Using
        End Using
    End Sub
End Class
