''' <summary>
''' Mono writes a multi-line TextBox's text on a new line behind its container's indentation, and browsers post
''' those tabs back as part of the text. Rendered without indentation, the box shows and posts exactly its text.
''' Global.asax hands every request's TextBoxes to it (Mono keys the browser's adapters by control type).
''' </summary>
Public Class TextBoxAdapter
    Inherits System.Web.UI.Adapters.ControlAdapter

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        Dim indent As Integer = writer.Indent
        writer.Indent = 0
        MyBase.Render(writer)
        writer.Indent = indent
    End Sub
End Class
