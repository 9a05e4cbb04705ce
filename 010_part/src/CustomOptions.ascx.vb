''' <summary>
''' The custom options of the product on the details page, one input each by its input type.
''' SelectedOptions holds the choice for each of CustomOptions in the same order, Nothing where none
''' is made; the choice of a text option carries the typed text as its title.
''' </summary>
Public Class UserControls_CustomOptions
    Inherits System.Web.UI.UserControl

    Protected WithEvents tblOptions As Table

    Private _options As LanvoLin.Data.CustomOption()
    Private ReadOnly _inputs As New List(Of WebControl)
    Private ReadOnly _titles As New List(Of TableCell)

    Public ReadOnly Property CustomOptions As LanvoLin.Data.CustomOption()
        Get
            Return _options
        End Get
    End Property

    Public ReadOnly Property SelectedOptions As LanvoLin.Data.OptionItem()
        Get
            Return Enumerable.Range(0, _options.Length).Select(AddressOf Selected).ToArray()
        End Get
    End Property

    Public ReadOnly Property IsValid As Boolean
        Get
            Return Enumerable.Range(0, _options.Length).All(Function(i) Not _options(i).IsRequired OrElse Selected(i) IsNot Nothing)
        End Get
    End Property

    ' Marks the required options that have no choice.
    Public Sub ShowValidation()
        For i = 0 To _options.Length - 1
            _titles(i).CssClass = If(_options(i).IsRequired AndAlso Selected(i) Is Nothing, "err", "")
        Next
    End Sub

    Private Function Selected(ByVal i As Integer) As LanvoLin.Data.OptionItem
        Dim opt As LanvoLin.Data.CustomOption = _options(i)
        If TypeOf _inputs(i) Is ListControl Then
            Return opt.Options.Find(Function(o) o.Id = CInt(CType(_inputs(i), ListControl).SelectedValue))
        ElseIf TypeOf _inputs(i) Is CheckBox Then
            Return If(CType(_inputs(i), CheckBox).Checked, opt.Options.FirstOrDefault(), Nothing)
        End If
        Dim text As String = CType(_inputs(i), TextBox).Text.Trim()
        If text = "" Then Return Nothing
        Dim price As LanvoLin.Data.OptionItem = If(opt.Options.FirstOrDefault(), New LanvoLin.Data.OptionItem())
        Return New LanvoLin.Data.OptionItem With {.Id = price.Id, .Title = text, .PriceBC = price.PriceBC, .PriceType = price.PriceType}
    End Function

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        _options = LanvoLin.Core.CustomOptionsService.GetCustomOptionsByProductId(Request("ProductID")).ToArray()
        Visible = _options.Length > 0
        For Each opt As LanvoLin.Data.CustomOption In _options
            Dim input As WebControl
            Select Case opt.InputType
                Case LanvoLin.Data.CustomOptionInputType.DropDownList, LanvoLin.Data.CustomOptionInputType.RadioButton
                    Dim list As ListControl = New RadioButtonList()
                    If opt.InputType = LanvoLin.Data.CustomOptionInputType.DropDownList Then list = New DropDownList()
                    list.Items.Add(New ListItem(Resources.Resource.Client_UserControls_CustomOptions_None, "-1"))
                    For Each item As LanvoLin.Data.OptionItem In opt.Options
                        list.Items.Add(New ListItem(item.Title, item.Id))
                    Next
                    list.SelectedIndex = 0
                    list.AutoPostBack = True
                    input = list
                Case LanvoLin.Data.CustomOptionInputType.CheckBox
                    input = New CheckBox With {.AutoPostBack = True}
                Case Else
                    input = New TextBox With {.AutoPostBack = True, .TextMode = If(opt.InputType = LanvoLin.Data.CustomOptionInputType.TextBox_MultiLine, TextBoxMode.MultiLine, TextBoxMode.SingleLine)}
            End Select
            input.ID = "opt" & _inputs.Count
            _inputs.Add(input)
            _titles.Add(New TableCell With {.Text = HttpUtility.HtmlEncode(opt.Title) & If(opt.IsRequired, " *", "") & ":"})
            Dim row As New TableRow()
            row.Cells.Add(_titles(_titles.Count - 1))
            row.Cells.Add(New TableCell())
            row.Cells(1).Controls.Add(input)
            tblOptions.Rows.Add(row)
        Next
    End Sub

    ' The option prices are written late, so they follow a currency chosen in this request.
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        For i = 0 To _options.Length - 1
            If TypeOf _inputs(i) Is ListControl Then
                For Each li As ListItem In CType(_inputs(i), ListControl).Items
                    Dim item As LanvoLin.Data.OptionItem = _options(i).Options.Find(Function(o) o.Id = CInt(li.Value))
                    If item IsNot Nothing Then li.Text = OptionText(item)
                Next
            ElseIf TypeOf _inputs(i) Is CheckBox AndAlso _options(i).Options.Count > 0 Then
                CType(_inputs(i), CheckBox).Text = OptionText(_options(i).Options(0))
            End If
        Next
    End Sub

    Private Function OptionText(ByVal item As LanvoLin.Data.OptionItem) As String
        If item.PriceBC = 0 Then Return item.Title
        Return String.Format("{0} (+{1})", item.Title, If(item.PriceType = LanvoLin.Data.OptionPriceType.Percent, item.PriceBC.ToString("0.##") & "%", Catalog.GetStringPrice(item.PriceBC, Session("CurrentCurrencyRate"), Session("CurrentCurrencyCode"))))
    End Function

End Class
