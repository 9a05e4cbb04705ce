''' <summary>
''' Node of the catalog pickers, whose children load on demand. Clicking an enabled node puts its
''' Value and Text into the form fields TreeView_SelectedValue and TreeView_SelectedNodeText
''' (added to the form when missing), which the picker's OK postback reads; clicking a disabled
''' node does nothing. Clone keeps the node's type, Bold and Enabled.
''' </summary>
Public Class AsyncTreeNode
    Inherits System.Web.UI.WebControls.TreeNode

    Private Const SelectScript As String = "var f=document.forms[0],a={{TreeView_SelectedValue:'{0}',TreeView_SelectedNodeText:'{1}'}};for(var k in a){{var e=f.elements[k];if(!e){{e=document.createElement('input');e.type='hidden';e.name=k;f.appendChild(e);}}e.value=a[k];}}"

    Public Property Bold As Boolean
    Public Property Enabled As Boolean = True

    Protected Overrides Sub RenderPreText(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim script As String = If(Enabled, String.Format(SelectScript, System.Web.HttpUtility.JavaScriptStringEncode(Value), System.Web.HttpUtility.JavaScriptStringEncode(Text)), "")
        writer.AddAttribute(System.Web.UI.HtmlTextWriterAttribute.Onclick, script & "return false;", True)
        writer.RenderBeginTag(System.Web.UI.HtmlTextWriterTag.Span)
        If Bold Then writer.RenderBeginTag(System.Web.UI.HtmlTextWriterTag.B)
    End Sub

    Protected Overrides Sub RenderPostText(ByVal writer As System.Web.UI.HtmlTextWriter)
        If Bold Then writer.RenderEndTag()
        writer.RenderEndTag()
    End Sub

    Protected Overrides Function Clone() As Object
        Dim node As AsyncTreeNode = Activator.CreateInstance(Me.GetType())
        node.Text = Text
        node.Value = Value
        node.NavigateUrl = NavigateUrl
        node.Expanded = Expanded
        node.PopulateOnDemand = PopulateOnDemand
        node.Bold = Bold
        node.Enabled = Enabled
        Return node
    End Function
End Class
