Option Strict On
Option Explicit On


Partial Public Class Admin_ExportFeed

    '''<summary>
    '''ModuleNameLiteral control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ModuleNameLiteral As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''SettingsLink control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SettingsLink As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''HistoryLink control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HistoryLink As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''PageSubheader control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PageSubheader As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''FormatSelect control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FormatSelect As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''DatafeedTitleTextBox control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DatafeedTitleTextBox As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''datafeedNameRow control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents datafeedNameRow As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''DatafeedDescriptionTextBox control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DatafeedDescriptionTextBox As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''datafeedDescRow control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents datafeedDescRow As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''FileNameDirectory control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FileNameDirectory As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''FileNameTextBox control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FileNameTextBox As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''FileNameExtLiteral control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FileNameExtLiteral As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''MainCurrencyLiteral control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainCurrencyLiteral As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''currencyWarning control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents currencyWarning As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CurrencyListBox control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CurrencyListBox As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''DescriptionSelectListBox control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DescriptionSelectListBox As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''recomendationLiteral control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents recomendationLiteral As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''SalesNotesTextBox control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SalesNotesTextBox As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''SalesNotes control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SalesNotes As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''DataExportedLiteral control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DataExportedLiteral As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''FileLink control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FileLink As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''filePathHolder control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents filePathHolder As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''FileLinkBlock control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FileLinkBlock As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''ModuleSelectList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ModuleSelectList As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''SelectButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SelectButton As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''DataLoadedLiteral control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DataLoadedLiteral As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''UpdateProgress1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''CatalogDataTree control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CatalogDataTree As Global.UserControls_CatalogDataTreeView

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''ExportButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ExportButton As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''SaveSelectionsAndExportButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SaveSelectionsAndExportButton As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''FileLinkProcessingUpdatePanel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FileLinkProcessingUpdatePanel As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''ExportFeedSetting control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ExportFeedSetting As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''HistoryDataGrid control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HistoryDataGrid As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''FilesNotFound control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FilesNotFound As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HistoryView control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HistoryView As Global.System.Web.UI.WebControls.View

    '''<summary>
    '''MultiView1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView
End Class
