Imports System.Web.UI.WebControls
Imports System.Web.UI

Namespace Controls
Public Class CommandTreeView
    Inherits System.Web.UI.WebControls.TreeView

    Public Event TreeNodeCommand As CommandEventHandler

    Private Sub OnTreeNodeCommand(cmd As String)
        RaiseEvent TreeNodeCommand(Me, New CommandEventArgs(cmd, Nothing))
    End Sub

    Protected Overrides Sub RaisePostBackEvent(eventArgument As String)
        ' An argument starting with "c$" is a custom command: the prefix is stripped and the rest
        ' becomes the CommandName of TreeNodeCommand, so "c$open" raises "open". Any other
        ' argument gets the normal TreeView handling.
        If eventArgument.Substring(0, 2).Equals("c$") Then
            OnTreeNodeCommand(eventArgument.Substring(2, eventArgument.Length - 2))

        Else
            MyBase.RaisePostBackEvent(eventArgument)
        End If
    End Sub
End Class
End Namespace
