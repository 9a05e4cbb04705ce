Namespace Controls
    ''' <summary>
    ''' The shop's push button: a Button drawn with the CSS classes "RoundedButton Gray" or
    ''' "RoundedButton Orange" (by ButtonType) in front of its own CssClass.
    ''' </summary>
    Public Class SelnoviaButton
        Inherits System.Web.UI.WebControls.Button

        Public Property ButtonType As RoundedButtonType
            Get
                Return If(ViewState("ButtonType"), RoundedButtonType.Gray)
            End Get
            Set(ByVal value As RoundedButtonType)
                ViewState("ButtonType") = value
            End Set
        End Property

        Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
            ' View state is already saved here, so the combined class is not kept.
            Dim ownClass As String = CssClass
            CssClass = String.Format("RoundedButton {0} {1}", ButtonType, ownClass).Trim()
            MyBase.Render(writer)
            CssClass = ownClass
        End Sub
    End Class
End Namespace
