Namespace Controls
    ''' <summary>
    ''' GridView bound from code that edits rows itself: Edit and Cancel switch the row, Update
    ''' ends the edit and leaves the row's values in UpdatedRow (by column name, any case; Nothing
    ''' in a request without an update). With EditURL set, Edit goes to that address instead, {0}
    ''' being the row's key. ChangeHeaderImageUrl(id, url) shows the header image with that ID at
    ''' url and hides the other header images; (Nothing, Nothing) hides them all.
    ''' </summary>
    Public Class SelnoviaGridView
        Inherits System.Web.UI.WebControls.GridView

        Private _updatedRow As System.Collections.Specialized.OrderedDictionary

        Public ReadOnly Property UpdatedRow As System.Collections.Specialized.OrderedDictionary
            Get
                Return _updatedRow
            End Get
        End Property

        Public Property EditURL As String
            Get
                Return CStr(ViewState("EditURL"))
            End Get
            Set(ByVal value As String)
                ViewState("EditURL") = value
            End Set
        End Property

        Public Sub ChangeHeaderImageUrl(ByVal imageId As String, ByVal url As String)
            ViewState("HeaderImageId") = imageId
            ViewState("HeaderImageUrl") = url
        End Sub

        Protected Overrides Sub OnRowCreated(ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs)
            If e.Row.RowType = System.Web.UI.WebControls.DataControlRowType.Header Then
                For Each cell As System.Web.UI.WebControls.TableCell In e.Row.Cells
                    For Each img In cell.Controls.OfType(Of System.Web.UI.WebControls.Image)()
                        img.Visible = img.ID IsNot Nothing AndAlso img.ID = CStr(ViewState("HeaderImageId"))
                        If img.Visible Then img.ImageUrl = CStr(ViewState("HeaderImageUrl"))
                    Next
                Next
            End If
            MyBase.OnRowCreated(e)
        End Sub

        Protected Overrides Sub OnRowEditing(ByVal e As System.Web.UI.WebControls.GridViewEditEventArgs)
            If Not String.IsNullOrEmpty(EditURL) Then Page.Response.Redirect(String.Format(EditURL, DataKeys(e.NewEditIndex).Value))
            EditIndex = e.NewEditIndex
        End Sub

        Protected Overrides Sub OnRowCancelingEdit(ByVal e As System.Web.UI.WebControls.GridViewCancelEditEventArgs)
            EditIndex = -1
        End Sub

        Protected Overrides Sub OnRowUpdating(ByVal e As System.Web.UI.WebControls.GridViewUpdateEventArgs)
            _updatedRow = New System.Collections.Specialized.OrderedDictionary(StringComparer.OrdinalIgnoreCase)
            ExtractRowValues(_updatedRow, Rows(e.RowIndex), True, True)
            If DataKeyNames.Length > 0 Then
                For Each key As DictionaryEntry In DataKeys(e.RowIndex).Values
                    _updatedRow(key.Key) = key.Value
                Next
            End If
            EditIndex = -1
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs)
            ' Without a data source control the framework may leave Values empty.
            If e.Values.Count = 0 Then ExtractRowValues(e.Values, Rows(e.RowIndex), True, True)
            MyBase.OnRowDeleting(e)
        End Sub
    End Class
End Namespace
