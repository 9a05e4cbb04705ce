Namespace Controls
    ''' <summary>
    ''' Tree node with a button after its text that posts "c$" plus the node's Value back to
    ''' TreeView, which a CommandTreeView raises as TreeNodeCommand. A TreeNode does not expose its
    ''' tree, so the code that makes the node sets it; without it no button is drawn.
    ''' </summary>
    Public Class ButtonTreeNode
        Inherits System.Web.UI.WebControls.TreeNode

        Public Property TreeView As System.Web.UI.WebControls.TreeView

        Protected Overrides Sub RenderPostText(ByVal writer As System.Web.UI.HtmlTextWriter)
            If TreeView Is Nothing Then Return
            writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Type, "button")
            writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Value, "...")
            writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Onclick, TreeView.Page.ClientScript.GetPostBackEventReference(TreeView, "c$" & Value))
            writer.RenderBeginTag(System.Web.UI.HtmlTextWriterTag.Input)
            writer.RenderEndTag()
        End Sub
    End Class
End Namespace
