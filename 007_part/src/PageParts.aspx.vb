' Admin page for static page blocks, where a grid lists the blocks and a DetailsView inserts or
' edits them. Each DetailsView event that changes data or cancels rebinds the grid so the list
' matches the stored blocks.
Imports System
Imports System.Web.UI.WebControls


Partial Public Class Admin_PageParts
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title joins the shop name and the localized section name, giving "Shop - Section".
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, Resources.Resource.Admin_PageParts_StaticBlocks)
    End Sub

#Region "Events"

    Protected Sub lbAddPagePart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbAddPagePart.Click
        ' The form must be made visible, switched to Insert mode and then bound, so it renders an
        ' empty entry form.
        dView.Visible = True
        dView.ChangeMode(DetailsViewMode.Insert)
        dView.DataBind()
    End Sub

    Protected Sub dView_ItemCommand(ByVal sender As Object, ByVal e As DetailsViewCommandEventArgs) Handles dView.ItemCommand
        ' Only Cancel is handled here; the grid's selection is cleared so that no row stays
        ' selected.
        If e.CommandName.Equals("Cancel") Then
            grid.SelectedIndex = -1
            grid.DataBind()
        End If
    End Sub

    Protected Sub dView_ItemInserted(ByVal sender As Object, ByVal e As DetailsViewInsertedEventArgs) Handles dView.ItemInserted
        ' After an insert, only a rebind is needed so the new block appears; the selection is left
        ' as it was.
        grid.DataBind()
    End Sub

    Protected Sub dView_ItemUpdated(ByVal sender As Object, ByVal e As DetailsViewUpdatedEventArgs) Handles dView.ItemUpdated
        ' After an update, the selection is cleared before rebinding so the grid shows the saved
        ' values with no row selected.
        grid.SelectedIndex = -1
        grid.DataBind()
    End Sub


#End Region

End Class
