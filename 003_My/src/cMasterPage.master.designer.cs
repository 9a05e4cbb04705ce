public partial class MasterPage
{

    /// <summary>
    /// ContentPlaceHolderHeader control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.ContentPlaceHolder _ContentPlaceHolderHeader;

    protected virtual global::System.Web.UI.WebControls.ContentPlaceHolder ContentPlaceHolderHeader
    {
        get
        {
            return _ContentPlaceHolderHeader;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            _ContentPlaceHolderHeader = value;
        }
    }

    /// <summary>
    /// Head2 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlHead _Head2;

    protected virtual global::System.Web.UI.HtmlControls.HtmlHead Head2
    {
        get
        {
            return this._Head2;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._Head2 = value;
        }
    }

    /// <summary>
    /// LiveinternetCounter1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_LiveinternetCounter_WebUserControl _LiveinternetCounter1;

    protected virtual global::UserControls_LiveinternetCounter_WebUserControl LiveinternetCounter1
    {
        get
        {
            return this._LiveinternetCounter1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._LiveinternetCounter1 = value;
        }
    }

    /// <summary>
    /// ScriptManager1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.ScriptManager _ScriptManager1;

    protected virtual global::System.Web.UI.ScriptManager ScriptManager1
    {
        get
        {
            return this._ScriptManager1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._ScriptManager1 = value;
        }
    }

    /// <summary>
    /// lblWrongPassword control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label _lblWrongPassword;

    protected virtual global::System.Web.UI.WebControls.Label lblWrongPassword
    {
        get
        {
            return this._lblWrongPassword;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lblWrongPassword = value;
        }
    }

    /// <summary>
    /// lblvLogin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label _lblvLogin;

    protected virtual global::System.Web.UI.WebControls.Label lblvLogin
    {
        get
        {
            return this._lblvLogin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lblvLogin = value;
        }
    }

    /// <summary>
    /// txtLogin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.TextBox _txtLogin;

    protected virtual global::System.Web.UI.WebControls.TextBox txtLogin
    {
        get
        {
            return this._txtLogin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._txtLogin = value;
        }
    }

    /// <summary>
    /// lblRequeriedLogin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label _lblRequeriedLogin;

    protected virtual global::System.Web.UI.WebControls.Label lblRequeriedLogin
    {
        get
        {
            return this._lblRequeriedLogin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lblRequeriedLogin = value;
        }
    }

    /// <summary>
    /// lblvPassword control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label _lblvPassword;

    protected virtual global::System.Web.UI.WebControls.Label lblvPassword
    {
        get
        {
            return this._lblvPassword;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lblvPassword = value;
        }
    }

    /// <summary>
    /// txtPassword control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.TextBox _txtPassword;

    protected virtual global::System.Web.UI.WebControls.TextBox txtPassword
    {
        get
        {
            return this._txtPassword;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._txtPassword = value;
        }
    }

    /// <summary>
    /// lblRequeriedPassword control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label _lblRequeriedPassword;

    protected virtual global::System.Web.UI.WebControls.Label lblRequeriedPassword
    {
        get
        {
            return this._lblRequeriedPassword;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lblRequeriedPassword = value;
        }
    }

    /// <summary>
    /// btnLogin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::LanvoLin.Controls.SelnoviaButton _btnLogin;

    protected virtual global::LanvoLin.Controls.SelnoviaButton btnLogin
    {
        get
        {
            return this._btnLogin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._btnLogin = value;
        }
    }

    /// <summary>
    /// btnCancelLogin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::LanvoLin.Controls.SelnoviaButton _btnCancelLogin;

    protected virtual global::LanvoLin.Controls.SelnoviaButton btnCancelLogin
    {
        get
        {
            return this._btnCancelLogin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._btnCancelLogin = value;
        }
    }

    /// <summary>
    /// aRegistration control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlAnchor _aRegistration;

    protected virtual global::System.Web.UI.HtmlControls.HtmlAnchor aRegistration
    {
        get
        {
            return this._aRegistration;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._aRegistration = value;
        }
    }

    /// <summary>
    /// afogotpassword control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlAnchor _afogotpassword;

    protected virtual global::System.Web.UI.HtmlControls.HtmlAnchor afogotpassword
    {
        get
        {
            return this._afogotpassword;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._afogotpassword = value;
        }
    }

    /// <summary>
    /// loginUpdatePanel control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.UpdatePanel _loginUpdatePanel;

    protected virtual global::System.Web.UI.UpdatePanel loginUpdatePanel
    {
        get
        {
            return this._loginUpdatePanel;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._loginUpdatePanel = value;
        }
    }

    /// <summary>
    /// modalPopup control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Panel _modalPopup;

    protected virtual global::System.Web.UI.WebControls.Panel modalPopup
    {
        get
        {
            return this._modalPopup;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._modalPopup = value;
        }
    }

    /// <summary>
    /// lbPopup control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.LinkButton _lbPopup;

    protected virtual global::System.Web.UI.WebControls.LinkButton lbPopup
    {
        get
        {
            return this._lbPopup;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lbPopup = value;
        }
    }

    /// <summary>
    /// ModalPopupExtender1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::AjaxControlToolkit.ModalPopupExtender _ModalPopupExtender1;

    protected virtual global::AjaxControlToolkit.ModalPopupExtender ModalPopupExtender1
    {
        get
        {
            return this._ModalPopupExtender1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._ModalPopupExtender1 = value;
        }
    }

    /// <summary>
    /// TrialPopupControl control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_TrialPopupExtender _TrialPopupControl;

    protected virtual global::UserControls_TrialPopupExtender TrialPopupControl
    {
        get
        {
            return this._TrialPopupControl;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._TrialPopupControl = value;
        }
    }

    /// <summary>
    /// Logo control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_LogoImage _Logo;

    protected virtual global::UserControls_LogoImage Logo
    {
        get
        {
            return this._Logo;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._Logo = value;
        }
    }

    /// <summary>
    /// cboCurrency control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.DropDownList _cboCurrency;

    protected virtual global::System.Web.UI.WebControls.DropDownList cboCurrency
    {
        get
        {
            return this._cboCurrency;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            System.EventHandler __cboCurrencyEvHandler = new System.EventHandler(this.cboCurrency_SelectedIndexChanged);
            if ((this._cboCurrency != null))
            {
                this._cboCurrency.SelectedIndexChanged -= __cboCurrencyEvHandler;
            }
            this._cboCurrency = value;
            if ((this._cboCurrency != null))
            {
                this._cboCurrency.SelectedIndexChanged += __cboCurrencyEvHandler;
            }
        }
    }

    /// <summary>
    /// lbLoginAsAdmin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.LinkButton _lbLoginAsAdmin;

    protected virtual global::System.Web.UI.WebControls.LinkButton lbLoginAsAdmin
    {
        get
        {
            return this._lbLoginAsAdmin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            System.EventHandler __lbLoginAsAdminEvHandler = new System.EventHandler(this.lbLoginAsAdmin_Click);
            if ((this._lbLoginAsAdmin != null))
            {
                this._lbLoginAsAdmin.Click -= __lbLoginAsAdminEvHandler;
            }
            this._lbLoginAsAdmin = value;
            if ((this._lbLoginAsAdmin != null))
            {
                this._lbLoginAsAdmin.Click += __lbLoginAsAdminEvHandler;
            }
        }
    }

    /// <summary>
    /// rLoginAsAdmin control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlTableRow _rLoginAsAdmin;

    protected virtual global::System.Web.UI.HtmlControls.HtmlTableRow rLoginAsAdmin
    {
        get
        {
            return this._rLoginAsAdmin;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._rLoginAsAdmin = value;
        }
    }

    /// <summary>
    /// PanelCurrency control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlTable _PanelCurrency;

    protected virtual global::System.Web.UI.HtmlControls.HtmlTable PanelCurrency
    {
        get
        {
            return this._PanelCurrency;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._PanelCurrency = value;
        }
    }

    /// <summary>
    /// cboThemes control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.DropDownList _cboThemes;

    protected virtual global::System.Web.UI.WebControls.DropDownList cboThemes
    {
        get
        {
            return this._cboThemes;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            System.EventHandler __cboThemesEvHandler = new System.EventHandler(this.cboThemes_SelectedIndexChanged);
            if ((this._cboThemes != null))
            {
                this._cboThemes.SelectedIndexChanged -= __cboThemesEvHandler;
            }
            this._cboThemes = value;
            if ((this._cboThemes != null))
            {
                this._cboThemes.SelectedIndexChanged += __cboThemesEvHandler;
            }
        }
    }

    /// <summary>
    /// topPanel2 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlTable _topPanel2;

    protected virtual global::System.Web.UI.HtmlControls.HtmlTable topPanel2
    {
        get
        {
            return this._topPanel2;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._topPanel2 = value;
        }
    }

    /// <summary>
    /// MainPageTabNavigation1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_MainPageTabNavigation _MainPageTabNavigation1;

    protected virtual global::UserControls_MainPageTabNavigation MainPageTabNavigation1
    {
        get
        {
            return this._MainPageTabNavigation1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._MainPageTabNavigation1 = value;
        }
    }

    /// <summary>
    /// MainPageMainMenu1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_MainPageMainMenu _MainPageMainMenu1;

    protected virtual global::UserControls_MainPageMainMenu MainPageMainMenu1
    {
        get
        {
            return this._MainPageMainMenu1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._MainPageMainMenu1 = value;
        }
    }

    /// <summary>
    /// ddlCategory control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.DropDownList _ddlCategory;

    protected virtual global::System.Web.UI.WebControls.DropDownList ddlCategory
    {
        get
        {
            return this._ddlCategory;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._ddlCategory = value;
        }
    }

    /// <summary>
    /// txtSearch control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.TextBox _txtSearch;

    protected virtual global::System.Web.UI.WebControls.TextBox txtSearch
    {
        get
        {
            return this._txtSearch;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._txtSearch = value;
        }
    }

    /// <summary>
    /// bntGoSearch control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::LanvoLin.Controls.SelnoviaButton _bntGoSearch;

    protected virtual global::LanvoLin.Controls.SelnoviaButton bntGoSearch
    {
        get
        {
            return this._bntGoSearch;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            System.EventHandler __bntGoSearchEvHandler = new System.EventHandler(this.bntGoSearch_Click);
            if ((this._bntGoSearch != null))
            {
                ((System.Web.UI.WebControls.Button)(this._bntGoSearch)).Click -= __bntGoSearchEvHandler;
            }
            this._bntGoSearch = value;
            if ((this._bntGoSearch != null))
            {
                ((System.Web.UI.WebControls.Button)(this._bntGoSearch)).Click += __bntGoSearchEvHandler;
            }
        }
    }

    /// <summary>
    /// CatalogView1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_CatalogView _CatalogView1;

    protected virtual global::UserControls_CatalogView CatalogView1
    {
        get
        {
            return this._CatalogView1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._CatalogView1 = value;
        }
    }

    /// <summary>
    /// BestSellersBlock1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_BestSellers _BestSellersBlock1;

    protected virtual global::UserControls_BestSellers BestSellersBlock1
    {
        get
        {
            return this._BestSellersBlock1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._BestSellersBlock1 = value;
        }
    }

    /// <summary>
    /// RecentlyViewsBlock1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_RecentlyViews _RecentlyViewsBlock1;

    protected virtual global::UserControls_RecentlyViews RecentlyViewsBlock1
    {
        get
        {
            return this._RecentlyViewsBlock1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._RecentlyViewsBlock1 = value;
        }
    }

    /// <summary>
    /// version control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_VersionLabel _version;

    protected virtual global::UserControls_VersionLabel version
    {
        get
        {
            return this._version;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._version = value;
        }
    }

    /// <summary>
    /// imgCategoryImage control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Image _imgCategoryImage;

    protected virtual global::System.Web.UI.WebControls.Image imgCategoryImage
    {
        get
        {
            return this._imgCategoryImage;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._imgCategoryImage = value;
        }
    }

    /// <summary>
    /// cphMain control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.ContentPlaceHolder _cphMain;

    protected virtual global::System.Web.UI.WebControls.ContentPlaceHolder cphMain
    {
        get
        {
            return this._cphMain;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._cphMain = value;
        }
    }

    /// <summary>
    /// lblMessage control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label _lblMessage;

    protected virtual global::System.Web.UI.WebControls.Label lblMessage
    {
        get
        {
            return this._lblMessage;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._lblMessage = value;
        }
    }

    /// <summary>
    /// shoppingCart control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_ShoppingCart _shoppingCart;

    protected virtual global::UserControls_ShoppingCart shoppingCart
    {
        get
        {
            return this._shoppingCart;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._shoppingCart = value;
        }
    }

    /// <summary>
    /// news control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_News _news;

    protected virtual global::UserControls_News news
    {
        get
        {
            return this._news;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._news = value;
        }
    }

    /// <summary>
    /// newsSubscription control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_NewsSubscription _newsSubscription;

    protected virtual global::UserControls_NewsSubscription newsSubscription
    {
        get
        {
            return this._newsSubscription;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._newsSubscription = value;
        }
    }

    /// <summary>
    /// Voting control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_Voting _Voting;

    protected virtual global::UserControls_Voting Voting
    {
        get
        {
            return this._Voting;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._Voting = value;
        }
    }

    /// <summary>
    /// ddlCategory2 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.DropDownList _ddlCategory2;

    protected virtual global::System.Web.UI.WebControls.DropDownList ddlCategory2
    {
        get
        {
            return this._ddlCategory2;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._ddlCategory2 = value;
        }
    }

    /// <summary>
    /// txtSearchBottom control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.TextBox _txtSearchBottom;

    protected virtual global::System.Web.UI.WebControls.TextBox txtSearchBottom
    {
        get
        {
            return this._txtSearchBottom;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._txtSearchBottom = value;
        }
    }

    /// <summary>
    /// bntGoSearchBottom control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::LanvoLin.Controls.SelnoviaButton _bntGoSearchBottom;

    protected virtual global::LanvoLin.Controls.SelnoviaButton bntGoSearchBottom
    {
        get
        {
            return this._bntGoSearchBottom;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            System.EventHandler __bntGoSearchBottomEvHandler = new System.EventHandler(this.selnoviaSearchButtom_Click);
            if ((this._bntGoSearchBottom != null))
            {
                ((System.Web.UI.WebControls.Button)(this._bntGoSearchBottom)).Click -= __bntGoSearchBottomEvHandler;
            }
            this._bntGoSearchBottom = value;
            if ((this._bntGoSearchBottom != null))
            {
                ((System.Web.UI.WebControls.Button)(this._bntGoSearchBottom)).Click += __bntGoSearchBottomEvHandler;
            }
        }
    }

    /// <summary>
    /// MainPageBottomMenu1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::UserControls_MainPageBottomMenu _MainPageBottomMenu1;

    protected virtual global::UserControls_MainPageBottomMenu MainPageBottomMenu1
    {
        get
        {
            return this._MainPageBottomMenu1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._MainPageBottomMenu1 = value;
        }
    }

    /// <summary>
    /// form1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.HtmlControls.HtmlForm _form1;

    protected virtual global::System.Web.UI.HtmlControls.HtmlForm form1
    {
        get
        {
            return this._form1;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._form1 = value;
        }
    }

    /// <summary>
    /// ContentPlaceHolderBottom control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.ContentPlaceHolder _ContentPlaceHolderBottom;

    protected virtual global::System.Web.UI.WebControls.ContentPlaceHolder ContentPlaceHolderBottom
    {
        get
        {
            return this._ContentPlaceHolderBottom;
        }
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Web.PageDesigner", "17.10.0.0")]
        set
        {
            this._ContentPlaceHolderBottom = value;
        }
    }
}
