Namespace Controls
    ''' <summary>
    ''' Pager: Prev, up to DisplayedPages page numbers around CurrentPageIndex (counted from 1) and
    ''' Next. Nothing is drawn for fewer than two pages. When the page handles SelectedPageChanged
    ''' the links post back, set CurrentPageIndex and raise it; otherwise they reload the page with
    ''' the query parameter Page set.
    ''' </summary>
    Public Class PageNumberer
        Inherits System.Web.UI.WebControls.WebControl
        Implements System.Web.UI.IPostBackEventHandler

        Public Event SelectedPageChanged As EventHandler

        Public Property CurrentPageIndex As Integer
            Get
                Return If(ViewState("CurrentPageIndex"), 1)
            End Get
            Set(ByVal value As Integer)
                ViewState("CurrentPageIndex") = value
            End Set
        End Property

        Public Property PageCount As Integer
            Get
                Return If(ViewState("PageCount"), 0)
            End Get
            Set(ByVal value As Integer)
                ViewState("PageCount") = value
            End Set
        End Property

        Public Property DisplayedPages As Integer
            Get
                Return If(ViewState("DisplayedPages"), 10)
            End Get
            Set(ByVal value As Integer)
                ViewState("DisplayedPages") = value
            End Set
        End Property

        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
            CurrentPageIndex = Integer.Parse(eventArgument)
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As System.Web.UI.HtmlTextWriter)
            If PageCount < 2 Then Return
            Dim first As Integer = Math.Max(1, Math.Min(CurrentPageIndex - DisplayedPages \ 2, PageCount - DisplayedPages + 1))
            If CurrentPageIndex > 1 Then RenderLink(writer, CurrentPageIndex - 1, Resources.Resource.Client_UserControls_PageNumberer_Prev)
            For i As Integer = first To Math.Min(PageCount, first + DisplayedPages - 1)
                If i = CurrentPageIndex Then
                    writer.Write("<b>{0}</b> ", i)
                Else
                    RenderLink(writer, i, i.ToString())
                End If
            Next
            If CurrentPageIndex < PageCount Then RenderLink(writer, CurrentPageIndex + 1, Resources.Resource.Client_UserControls_PageNumberer_Next)
        End Sub

        Private Sub RenderLink(ByVal writer As System.Web.UI.HtmlTextWriter, ByVal pageIndex As Integer, ByVal text As String)
            If SelectedPageChangedEvent IsNot Nothing Then
                writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, pageIndex.ToString()))
            Else
                writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Href, Page.Request.Url.AbsolutePath & Helpers.Helper.ChangeQueryParam(Page.Request.Url.Query, "Page", pageIndex.ToString()))
            End If
            writer.RenderBeginTag(System.Web.UI.HtmlTextWriterTag.A)
            writer.WriteEncodedText(text)
            writer.RenderEndTag()
            writer.Write(" ")
        End Sub
    End Class
End Namespace
