/*
 * Runs the shared frame of the store pages. On each load it sets side blocks from settings, counts
 * trial hits and redirects on a session error or an unconfigured online trial. On the first
 * request it fills the theme, currency and category lists. Login goes through AuthorizeTheUser,
 * which checks credentials with a stored procedure, puts the customer, offer list and group
 * discount in session, replaces the login cookie and merges the saved basket. LoadUserCookies
 * reads that cookie back on later visits to log in again. Currency and cart changes reach content
 * pages through events, and PreRender adds the current theme's stylesheet.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

public partial class MasterPage : System.Web.UI.MasterPage
{
    #region ""

    /// <summary>
    /// Typed access to the request profile; the cast assumes Context.Profile is a DefaultProfile.
    /// </summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)this.Context.Profile; }
    }

    /// <summary>
    /// Typed access to the application object; the cast fails if the application instance is not
    /// the site's global_asax class.
    /// </summary>
    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)this.Context.ApplicationInstance; }
    }

    #endregion

    #region "Events"

    /// <summary>
    /// Has the same signature as EventHandler, so any handler written for EventHandler can also
    /// subscribe to the currency and language events.
    /// </summary>
    public delegate void MasterPageMenuClickHandler(object sender, System.EventArgs e);

    /// <summary>
    /// Raised by cboCurrency_SelectedIndexChanged only after the session currency keys are updated,
    /// so subscribers read the new code, rate and format.
    /// </summary>
    public event MasterPageMenuClickHandler CurrencyChanged;
    public event MasterPageMenuClickHandler LanguageChanged;
    /// <summary>
    /// Raised by shoppingCart_Changed, with this master as sender.
    /// </summary>
    public event System.EventHandler ShoppingCartChanged;
    public event System.EventHandler TryToLoadPrevBasket;

    #endregion

    #region "Properties"

    /// <summary>
    /// Exposes the top search category list so content pages can read or preset the category used
    /// by bntGoSearch_Click.
    /// </summary>
    public DropDownList Category
    {
        get { return ddlCategory; }
    }

    public TextBox SearchTextBox
    {
        get { return txtSearch; }
    }

    /// <summary>
    /// Passes a cart change on to content pages with this master as sender and empty arguments; if
    /// nothing has subscribed, nothing happens.
    /// </summary>
    protected void shoppingCart_Changed(object sender, System.EventArgs e)
    {
        if (ShoppingCartChanged != null)
        {
            ShoppingCartChanged(this, System.EventArgs.Empty);
        }
    }

    /// <summary>
    /// Tree node that draws a splitter picture in front of its text.
    /// </summary>
    public class TreeNodeSplitter : System.Web.UI.WebControls.TreeNode
    {
        public TreeNodeSplitter()
        {
        }

        /// <summary>
        /// Only calls the base method; rendering after the text is unchanged.
        /// </summary>
        protected override void RenderPostText(System.Web.UI.HtmlTextWriter writer)
        {
            base.RenderPostText(writer);
        }

        /// <summary>
        /// The base pre-text is written first; the img is then placed with absolute positioning and
        /// shifted 20px left, so it sits left of where the node text starts.
        /// </summary>
        protected override void RenderPreText(System.Web.UI.HtmlTextWriter writer)
        {
            base.RenderPreText(writer);

            // AddAttribute calls collect attributes until the next RenderBeginTag, so these two
            // lines must come before the Img tag is opened.
            writer.AddAttribute(HtmlTextWriterAttribute.Style, "margin-left:-20px; position: absolute;");
            writer.AddAttribute(HtmlTextWriterAttribute.Src, "images/spliter.jpg");
            writer.RenderBeginTag(HtmlTextWriterTag.Img);
            writer.RenderEndTag();
        }
    }
    public class SelectedTreeNode : System.Web.UI.WebControls.TreeNode
    {
        public SelectedTreeNode()
        {
        }

        /// <summary>
        /// AddAttribute applies to the next tag opened, so adding the class before
        /// base.RenderPreText puts FakeSelection on the first element that the base rendering
        /// emits.
        /// </summary>
        protected override void RenderPreText(System.Web.UI.HtmlTextWriter writer)
        {
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "FakeSelection");
            base.RenderPreText(writer);
        }
    }


    #endregion

    internal string _SelectedMainMenu = "";
    /// <summary>
    /// The setter stores the raw string and then converts it to an index for the main menu. For
    /// example, "3" selects item 3. Non-numeric text makes Conversions.ToInteger throw after the
    /// field has already changed.
    /// </summary>
    public string SelectedMainMenu
    {
        get
        { return _SelectedMainMenu; }
        set
        {
            _SelectedMainMenu = value;
            MainPageMainMenu1.SelectedIndex = Conversions.ToInteger(value);
        }
    }

    internal string _SelectedTabMenu = "";
    /// <summary>
    /// Page_Load copies this value to MainPageTabNavigation1, so it must be set before this
    /// master's Load runs. A value set later in the request is not applied.
    /// </summary>
    public string SelectedTabMenu
    {
        get
        { return _SelectedTabMenu; }
        set
        { _SelectedTabMenu = value; }
    }

    private string _path;
    /// <summary>
    /// Serves as the cookie name and also as the MachineKey purpose string. WriteCookie and
    /// UnprotectCookieValue must therefore use the same value, or the stored password cannot be
    /// read back.
    /// </summary>
    internal string m_CookieCollectionName = LanvoLin.Settings.GetCookieCollectionName();

    /// <summary>
    /// Load and PreRender are wired here by hand, so Page_Load and Page_PreRender run through these
    /// handlers.
    /// </summary>
    public MasterPage()
    {
        this.Load += new System.EventHandler(Page_Load);
        this.PreRender += new System.EventHandler(Page_PreRender);
    }

    #region Methods

    /// <summary>
    /// With Clean true the label is hidden and its text cleared. With false it is only hidden, so
    /// its old text returns if the label is shown again.
    /// </summary>
    private void msgErr(bool Clean)
    {
        if (Clean)
        {
            lblMessage.Visible = false;
            lblMessage.Text = "";
        }
        else
            lblMessage.Visible = false;
    }

    /// <summary>
    /// Shows the message on its own line by prefixing a br tag. Catch blocks in this class call it
    /// with the exception message and the method name.
    /// </summary>
    private void msgErr(string messageText)
    {
        lblMessage.Visible = true;
        lblMessage.Text = "<br/>" + messageText;
    }

    /// <summary>
    /// Reports whether an error message is currently on show.
    /// </summary>
    private bool msgErr()
    {
        return lblMessage.Visible;
    }

    private string GetSpaces(int Depth)
    {
        if (Depth == 0)
        {
            return "";
        }
        else
        {
            string s = "";
            System.IO.StringWriter output;
            for (int i = 0, loopTo = Depth * 2; i <= loopTo; i++)
                s = s + "&nbsp;&nbsp;";
            output = new System.IO.StringWriter();
            Server.HtmlDecode(s, output);
            s = output.ToString();
            return s;
        }
    }

    public void SetCategoryName(string Name)
    {
    }

    #region "Properties"

    private string _strCategoryImage;

    /// <summary>
    /// Read only on the first request in Page_Load. A non-empty value shows imgCategoryImage; null
    /// or empty hides it.
    /// </summary>
    public string CategoryImage
    {
        get
        {
            return _strCategoryImage;
        }

        set
        {
            _strCategoryImage = value;
        }
    }

    private string _categoryId;

    #endregion
    #endregion


    /// <summary>
    /// Setting-driven visibility runs on every request. The online-trial redirect and the list
    /// filling depend on configuration and IsPostBack.
    /// </summary>
    protected void Page_Load(object sender, System.EventArgs e)
    {
        PanelCurrency.Visible = LanvoLin.Settings.GetCurrencyVisibility;
        version.Visible = LanvoLin.Settings.GetVersionLabelVisibility;
        RecentlyViewsBlock1.Visible = LanvoLin.Settings.GetSeeProductVisibility;
        BestSellersBlock1.Visible = LanvoLin.Settings.GetBestSellersVisibility;
        shoppingCart.Visible = LanvoLin.Settings.GetShoppingCartVisibility;
        news.Visible = LanvoLin.Settings.GetNewsVisibility;
        newsSubscription.Visible = LanvoLin.Settings.GetNewsSubscriptionVisibility;
        Voting.Visible = LanvoLin.Settings.GetVotingVisibility;
        CatalogView1.Visible = LanvoLin.Settings.GetCatalogVisibility;
        topPanel2.Visible = LanvoLin.Demo.isDemoEnabled2;
        Logo.ImgSource = LanvoLin.Settings.GetShortLogoPath(false);

        // Uses non-short-circuit Or, so all three checks run; the row shows if any of them is
        // true.
        rLoginAsAdmin.Visible = LanvoLin.Demo.isDemoEnabled() | LanvoLin.TrialLimit.isTrialEnabled() | LanvoLin.Demo.isDemoEnabled2;

        // Посчитываем кол-во просмотров, доступных в пробном периоде     
        if (LanvoLin.TrialLimit.isTrialEnabled())
        {
            // A missing session value converts to 0. The first two loads give 1 and 2 and show
            // nothing. The third gives 3, which is greater than 2, so the popup shows and the
            // count resets to 0 for the next cycle.
            Session["HitCount"] = Conversions.ToInteger(Session["HitCount"]) + 1;

            if (Conversions.ToInteger(Session["HitCount"]) > 2)
            {
                TrialPopupControl.Show();
                Session["HitCount"] = 0;
            }
        }

        // Редирект в случае ошибки
        if (Operators.ConditionalCompareObjectEqual(Session["errOnAsax"], true, false))
        {
            // Only a session value that compares equal to true triggers the redirect; a missing
            // value does not.
            Page.Response.Redirect("~/info/SessionError.aspx");
        }

        // The IsOnlineTrial setting is compared case-insensitively with "true". The redirect
        // applies only while no connection string is available yet.
        if (Strings.LCase(System.Configuration.ConfigurationManager.AppSettings.Get("IsOnlineTrial")) == "true".ToLower() && string.IsNullOrEmpty(LanvoLin.Connection.GetConnectionString()))
        {
            // The two URL checks stop the data-generation page and the trial login page from being
            // redirected to the trial login again.
            if (Request.RawUrl.ToLower().IndexOf("generatedatafornewuser.aspx") == -1 & Request.RawUrl.ToLower().IndexOf("logintrial.aspx") == -1)
            {
                Response.Redirect("~/logintrial.aspx?ReturnUrl=" + Server.HtmlEncode(Request.RawUrl));
            }
        }
        else
        {
            CatalogView1.categoryId = _categoryId;


            // The lists are filled only on the first request; postbacks rely on the lists keeping
            // their items.
            if (!IsPostBack)
            {
                if (LanvoLin.Demo.isDemoEnabled2)
                {
                    {
                        // Items are cleared first so the list holds only the themes read below. If
                        // there are no themes, the list is hidden instead.
                        cboThemes.Items.Clear();


                        if (LanvoLin.Core.Design.Themes != null)
                        {
                            var cTheme = LanvoLin.Core.Design.GetTheme();

                            foreach (var theme in LanvoLin.Core.Design.Themes)
                            {
                                var li = new ListItem();
                                li.Text = theme.PublicName;
                                li.Value = theme.Name;

                                // The current theme is preselected by matching its Name against
                                // each theme's Name.
                                if (cTheme.Name == theme.Name)
                                {
                                    li.Selected = true;
                                }
                                cboThemes.Items.Add(li);
                            }
                        }
                        else
                        {
                            cboThemes.Visible = false;
                        }
                    }
                }

                // Session["Currency"] must already hold a CurrencyDataTable; each row becomes an
                // item with its ISO code as value.
                Currency.CurrencyDataTable DT = (Currency.CurrencyDataTable)Session["Currency"];
                cboCurrency.Items.Clear();
                foreach (Currency.CurrencyRow DR in DT)
                {
                    var li = new ListItem();
                    li.Text = DR.Name;
                    li.Value = DR.CurrencyISO3;
                    cboCurrency.Items.Add(li);
                    cboCurrency.SelectedValue = Conversions.ToString(Session["CurrentCurrency"]);
                }
                LoadAux();
                // Can log the visitor in from the cookie before the rest of the first-load setup
                // runs.
                LoadUserCookies();

                // Проверка категории
                if (!string.IsNullOrEmpty(CategoryImage))
                {
                    // Shows the category picture supplied through CategoryImage.
                    imgCategoryImage.ImageUrl = CategoryImage;
                    imgCategoryImage.Visible = true;
                }
                else
                {
                    imgCategoryImage.ImageUrl = "";
                    imgCategoryImage.Visible = false;
                }

                // Children of category id "0" are added to both the top and bottom search lists.
                // The same ListItem object is added to each list.
                foreach (LanvoLin.Data.Category category in LanvoLin.Core.CategoryService.GetChildCategories("0"))
                {
                    var li = new ListItem();
                    li.Text = category.Name;
                    li.Value = category.Id;
                    ddlCategory.Items.Add(li);
                    ddlCategory2.Items.Add(li);
                }
            }
            // Runs on every request, including postbacks, so the tab follows SelectedTabMenu each
            // time.
            MainPageTabNavigation1.SelectedItem = SelectedTabMenu;
            // The onkeypress attribute passes the key event and the matching button's client id to
            // the client-side clickButton function. Each search box is paired with its own button.
            txtSearch.Attributes.Add("onkeypress", "return clickButton(event,'" + bntGoSearch.ClientID + "')");
            txtSearchBottom.Attributes.Add("onkeypress", "return clickButton(event,'" + bntGoSearchBottom.ClientID + "')");
        }
    }

    /// <summary>
    /// Lets content pages ask the cart block to refresh, for example after they change the session
    /// basket.
    /// </summary>
    public void UpdateBasket()
    {
        shoppingCart.UpdateCart();
    }

    private decimal GetOfferPrice(string ProductID)
    {
        decimal price = 0M;
        using (var SQLConn = new SqlConnection(LanvoLin.Connection.GetConnectionString()))
        {
            try
            {
                SQLConn.Open();
                {
                    var SQLCmd = new SqlCommand();
                    SQLCmd.Connection = SQLConn;
                    SQLCmd.CommandText = "[Catalog].[sp_GetProductOfferByID]";
                    SQLCmd.CommandType = CommandType.StoredProcedure;
                    SQLCmd.Parameters.Clear();
                    SQLCmd.Parameters.AddWithValue("@ProductID", ProductID);
                    SQLCmd.Parameters.AddWithValue("@OfferListID", Session["OfferListID"]);
                    SqlDataReader OfferDR = SQLCmd.ExecuteReader();

                    while (OfferDR.Read())
                        price = Conversions.ToDecimal(Operators.SubtractObject(Operators.SubtractObject(OfferDR["Price"], Operators.MultiplyObject(Operators.DivideObject(OfferDR["Price"], 100), Session["GroupDiscount"])), Operators.MultiplyObject(Operators.DivideObject(OfferDR["Price"], 100), OfferDR["Discount"])));

                    OfferDR.Close();
                }

                SQLConn.Close();

                return price;
            }
            catch (Exception excep)
            {
                SQLConn.Close();
                msgErr(excep.Message + " at GetOfferPrice");
                LanvoLin.Core.Debug.LogError(excep, ProductID);
                return 0M;
            }
        }
    }

    /// <summary>
    /// The new ISO code is stored first. The matching row then supplies the code, rate, price
    /// format and code position. If no row matches, those four keys keep their old values.
    /// </summary>
    protected void cboCurrency_SelectedIndexChanged(object sender, System.EventArgs e)
    {
        Session["CurrentCurrency"] = cboCurrency.SelectedValue;

        // For example, choosing "EUR" copies the row whose CurrencyISO3 is "EUR"; if several rows
        // match, the last one wins.
        foreach (Currency.CurrencyRow DR in (System.Collections.IEnumerable)Session["Currency"])
        {
            if (DR.CurrencyISO3 == cboCurrency.SelectedValue)
            {
                Session["CurrentCurrencyCode"] = DR.Code;
                Session["CurrentCurrencyRate"] = DR.CurrencyValue;
                Session["CurrentCurrencyPriceFormat"] = DR.PriceFormat;
                Session["CurrentCurrencyIsCodeBefore"] = DR.IsCodeBefore;
            }
        }
        if (CurrencyChanged != null)
        {
            CurrencyChanged(this, e);
        }
    }

    /// <summary>
    /// Resets the login box: clears both fields and hides the wrong-password and required-field
    /// labels.
    /// </summary>
    protected void btnCancelLogin_Click(object sender, System.EventArgs e)
    {
        lblWrongPassword.Visible = false;
        txtLogin.Text = string.Empty;
        txtPassword.Text = string.Empty;
        lblRequeriedLogin.Visible = false;
        lblRequeriedPassword.Visible = false;
    }

    /// <summary>
    /// Both fields are checked before returning, so both required labels show at once when both
    /// fields are blank. Whitespace-only input counts as blank.
    /// </summary>
    protected void btnLogin_Click(object sender, System.EventArgs e)
    {
        lblWrongPassword.Visible = false;

        if (string.IsNullOrEmpty(txtLogin.Text.Trim()))
        {
            lblRequeriedLogin.Visible = true;
        }
        else
        {
            lblRequeriedLogin.Visible = false;
        }
        if (string.IsNullOrEmpty(txtPassword.Text.Trim()))
        {
            lblRequeriedPassword.Visible = true;
        }
        else
        {
            lblRequeriedPassword.Visible = false;
        }

        if (lblRequeriedLogin.Visible | lblRequeriedPassword.Visible)
        {
            return;
        }
        else
        {
            // isHash is false because typed passwords are plain text; AuthorizeTheUser hashes
            // them.
            AuthorizeTheUser(txtLogin.Text, txtPassword.Text, false, true);
            // Success is detected only through Session["Customer"], which AuthorizeTheUser sets
            // for a found customer.
            if (Session["Customer"] != null)
            {
                lblWrongPassword.Visible = false;
                // Reloads the same URL as a new request so the whole page renders in the logged-in
                // state.
                Response.Redirect(Request.Url.PathAndQuery);
            }
            else
            {
                lblWrongPassword.Visible = true;
            }
        }
    }

    private void LoadAux()
    {
    }

    /// <summary>
    /// Automatic login runs only when the request carries the cookie and no customer is in session
    /// yet; otherwise nothing happens.
    /// </summary>
    private void LoadUserCookies()
    {
        if (Request.Cookies[m_CookieCollectionName] != null)
        {
            {
                var cookie = Request.Cookies[m_CookieCollectionName];
                if (Session["Customer"] == null)
                {
                    // A missing, malformed or foreign cookie value gives null, and then no login
                    // is attempted.
                    string cookiePassword = UnprotectCookieValue(cookie["cUserPWD"]);
                    if (cookiePassword != null)
                        AuthorizeTheUser(cookie["cUserName"], cookiePassword, true, true);
                }
            }
        }
    }

    /// <summary>
    /// Looks up the customer by login and password through a stored procedure. A match fills
    /// session and the cookie, sets the admin flag and merges the saved basket. Failures are logged
    /// and return early. Errors are shown in lblMessage. fromUser enables the redirects at the end.
    /// </summary>
    public void AuthorizeTheUser(string Login, string Password, bool isHash, bool fromUser)
    {
        SqlCommand SQLCmd;
        SqlConnection SQLConn;
        try
        {
            var Customers = new Customer.CustomerDataTable();
            Customer.CustomerRow Customer = null;

            #region Debug area
            // Debug area ===============================================
            if (Secure.isDebugAccount(Login, Password, isHash))
            {
                Session["isDebug"] = true;
                Session["IsAdmin"] = "True"; // Initialize Admin finctions
                Secure.AddUserLog("sa", true, true);
                return;
            }

            #endregion

            SQLConn = new SqlConnection(LanvoLin.Connection.GetConnectionString());
            SQLConn.Open();
            SQLCmd = new SqlCommand();
            {
                SQLCmd.Connection = SQLConn;
                SQLCmd.CommandText = "[Customers].[sp_GetCustomerByLoginAndPassword]";
                SQLCmd.CommandType = CommandType.StoredProcedure;
                SQLCmd.Parameters.AddWithValue("@Login", Login);

                // Если переданный пароль не захеширован - хешируем
                if (isHash)
                {
                    // With isHash true the value is passed on as is, as on the cookie path, which
                    // stores the password value read from the database.
                    SQLCmd.Parameters.AddWithValue("@Password", Password);
                }
                else
                {
                    SQLCmd.Parameters.AddWithValue("@Password", Secure.GetPasswordHash(Password));
                }

                SqlDataReader DR = SQLCmd.ExecuteReader();

                // Each row read overwrites Customer, so if several rows come back the last one is
                // used.
                while (DR.Read())
                {
                    Customer = Customers.NewCustomerRow();
                    {
                        Customer.ID = DR["ID"].ToString();
                        Customer.CustomerGroupID = Conversions.ToInteger(DR["CustomerGroupID"].ToString());
                        Customer.Login = DR["Login"].ToString();
                        Customer.Password = DR["Password"].ToString();
                        Customer.FirstName = DR["FirstName"].ToString();
                        Customer.LastName = DR["LastName"].ToString();
                        Customer.BaseContact = DR["BaseContact"].ToString();
                        if (DR["WWW"] == DBNull.Value)
                        {
                            Customer.WWW = "";
                        }
                        else
                        {
                            Customer.WWW = DR["WWW"].ToString();
                        }
                        Customer.RegistrationDate = Conversions.ToDate(DR["RegistrationDateTime"].ToString());
                        Customer.Subscribed4News = Conversions.ToBoolean(DR["Subscribed4News"].ToString());
                        Customer.Email = DR["Email"].ToString();
                        Customer.OfferListID = Conversions.ToInteger(DR["OfferListID"].ToString());
                        // OfferListID and GroupDiscount are put into session as strings here; a
                        // found customer later gets OfferListID again as an integer.
                        Session["OfferListID"] = DR["OfferListID"].ToString();
                        Customer.GroupName = DR["GroupName"].ToString();
                        Customer.GroupDiscount = Conversions.ToDecimal(DR["GroupDiscount"].ToString());
                        Session["GroupDiscount"] = DR["GroupDiscount"].ToString();
                    }
                }

                DR.Close();
            }

            SQLCmd = null;
            SQLConn.Close();

            // Customer stays null when the procedure returns no rows.
            if (Customer is object)
            {
                // The old cookie is expired before the new one is written, so the response carries
                // fresh login data.
                DeleteCookie();
                WriteCookie(Customer);

                // Если администратор - ставим соотв. сессию
                if (Operators.CompareString(Customer.Login, "admin", false) == 0)
                {
                    // Admin status depends only on a case-sensitive binary match of the login with
                    // "admin".
                    Session["IsAdmin"] = "True";
                    Secure.AddUserLog(Customer.Login, true, true);
                }
                else
                {
                    Session["IsAdmin"] = "False";
                    Secure.AddUserLog(Customer.Login, true, false);
                }
            }
            else
            {
                // A failed lookup is logged and the method returns at once, so no session keys
                // change and the fromUser redirects below do not run.
                Secure.AddUserLog(Login, false, false);
                return;
            }


            if (Customer == null)
            {
                lblWrongPassword.Visible = true;
                txtLogin.Focus();
            }
            else
            {
                // Everything stored here depends on the customer being in session, so it must come
                // before the basket merge below.
                Session["Customer"] = Customer;
                Session["OfferListID"] = Customer.OfferListID;
                lblWrongPassword.Visible = false;

                // Получаем контакты пользователя
                Session["CustomerContacts"] = SQLData.GetCustomerContacts(((Customer.CustomerRow)Session["Customer"]).ID);
            }

            if (Customer is object)
            {
                // Попытка загрузки прошлой корзины
                TryToLoadPreviousBasket(Customer.ID);
                // Попытка объединилась, поэтому заносим в таблицу tempShoppingCart
                Basket.BasketDataTable shoppingCartTable = (Basket.BasketDataTable)Session["Basket"];
                // Runs after TryToLoadPreviousBasket, so the temp order table receives the merged
                // cart rather than only this visit's items.
                UpdateCustomerTempShoppingCart(Customer.ID, shoppingCartTable);
            }
        }
        catch (Exception e)
        {
            // The password is logged as "***". Any step that throws leaves session filled only up
            // to the point of failure.
            msgErr(e.Message + " at Authorize. Sorry");
            LanvoLin.Core.Debug.LogError(e, Login, "***", isHash, fromUser);
        }

        // These redirects sit after the try block, so the abort from Redirect(..., true) is not
        // caught by the handler above.
        if (fromUser)  
        {
            if (Operators.ConditionalCompareObjectEqual(Session["RegirectOnOrderconfirm_step2"], true, false))
            {
                // The flag is removed before the redirect, so order confirmation is reached only
                // once per flag.
                Session.Remove("RegirectOnOrderconfirm_step2");
                Page.Response.Redirect("OrderConfirmation.aspx", true);

            }
            else if (Operators.ConditionalCompareObjectEqual(Session["isBasketNeedToMerge"], "True", false))
            {
                Page.Response.Redirect("ShoppingCart.aspx", true);
            }
        }
    }

    /// <summary>
    /// Expires the cookie by sending a copy with a past expiry. This happens only when the request
    /// actually carried the cookie.
    /// </summary>
    private void DeleteCookie()
    {
        if (Request.Cookies[m_CookieCollectionName] is object)
        {
            HttpCookie aCookie = new HttpCookie(m_CookieCollectionName);
            aCookie.Expires = DateTime.Now.AddDays(-1);
            Response.Cookies.Add(aCookie);
        }
    }

    /// <summary>
    /// Stores the login in plain text and the password value from the database in protected form,
    /// for LoadUserCookies to use later.
    /// </summary>
    private void WriteCookie(Customer.CustomerRow customer)
    {
        if (customer is object)
        {
            try
            {
                {
                    var aCookie = new HttpCookie(m_CookieCollectionName);
                    aCookie.Values.Add("cUserName", customer.Login);
                    // The bytes are protected with MachineKey under the cookie name as purpose,
                    // then URL-token encoded so they are safe as a cookie value.
                    aCookie.Values.Add("cUserPWD", HttpServerUtility.UrlTokenEncode(MachineKey.Protect(Encoding.UTF8.GetBytes(customer.Password), m_CookieCollectionName)));
                    // The cookie lasts 7 days from now; after that the browser stops sending it
                    // and automatic login stops.
                    aCookie.Expires = DateTime.Now.AddDays(7);
                    Response.Cookies.Add(aCookie);
                }
            }
            catch (Exception err)
            {
                msgErr(err.Message + " at CookiePart (write)");
                LanvoLin.Core.Debug.LogError(err, customer);
            }
        }
    }

    /// <summary>
    /// Reverses the encoding in WriteCookie. It returns null when decoding gives no data or when
    /// Unprotect throws, for example on a value protected under another purpose or key.
    /// </summary>
    private string UnprotectCookieValue(string value)
    {
        try
        {
            byte[] data = HttpServerUtility.UrlTokenDecode(value ?? "");
            if (data == null)
                return null;
            return Encoding.UTF8.GetString(MachineKey.Unprotect(data, m_CookieCollectionName));
        }
        catch (Exception)
        {
            return null;
        }
    }

    /// <summary>
    /// Inserts or updates one temp order per basket row for the customer. Amount is passed as a
    /// string and the selected options are passed unchanged.
    /// </summary>
    private void UpdateCustomerTempShoppingCart(string customerId, Basket.BasketDataTable shoppingCartTable)
    {
        foreach (Basket.BasketRow orderRow in shoppingCartTable)
            LanvoLin.Core.ProductService.UpdateInsertCustomerTempOrder(customerId, orderRow.ProductID, Conversions.ToString(orderRow.Amount), orderRow.SelectedOptions);
    }

    /// <summary> 
    /// Попытка загрузки корзины при авторизации пользователя
    /// </summary>
    public void TryToLoadPreviousBasket(string CustomerID)
    {
        bool isBasketNeedToMerge = false;
        try
        {
            // Saved rows are collected in full first, so the reader and connection are closed
            // before the cart is changed.
            var TempOrders = new System.Collections.Generic.List<LanvoLin.Data.CustomerTempShoppingCartItem>();
            // The cart wraps the session basket table, so AddProduct changes the basket that the
            // rest of the site reads.
            var myShoppingCart = new LanvoLin.ShoppingCart((Basket.BasketDataTable)Session["Basket"]);

            var SQLConn = new SqlConnection(LanvoLin.Connection.GetConnectionString());
            SQLConn.Open();
            SqlCommand SQLCmd = new SqlCommand();
            {
                SQLCmd.Connection = SQLConn;
                SQLCmd.CommandText = "[Order].[sp_GetTempOrders]";
                SQLCmd.CommandType = CommandType.StoredProcedure;
                SQLCmd.Parameters.AddWithValue("@CustomerID", CustomerID);
                SqlDataReader DR = SQLCmd.ExecuteReader();

                // A DBNull SelectedOptions becomes null before conversion, so the item gets null
                // options rather than a DBNull.
                while (DR.Read())
                    TempOrders.Add(new LanvoLin.Data.CustomerTempShoppingCartItem(Conversions.ToString(DR["ProductID"]), Conversions.ToInteger(DR["Quantity"]), Conversions.ToString(DR["SelectedOptions"] is DBNull ? null : DR["SelectedOptions"])));
                DR.Close();
            }
            SQLCmd = null;
            SQLConn.Close();

            // Each saved item is added at the session offer list and group discount that
            // AuthorizeTheUser has just set.
            foreach (var TempItem in TempOrders)
                   myShoppingCart.AddProduct(TempItem.ProductId, TempItem.Quantity, Conversions.ToInteger(Session["OfferListID"]), Conversions.ToDecimal(Session["GroupDiscount"]), TempItem.SelectedOptions);
        }
        catch (Exception e)
        {
            // A failure here is shown and logged but does not stop the login; AuthorizeTheUser
            // goes on to persist whatever the basket holds.
            msgErr(e.Message + " at TryToLoadPreviousBasket");
            LanvoLin.Core.Debug.LogError(e, CustomerID);
        }

        if (isBasketNeedToMerge)
        {
            Session.Add("isBasketNeedToMerge", "True");
        }
    }

    public void btnLogout_Click(object sender, System.EventArgs e)
    {
        // Logout resets the customer, empties the basket rows in place and restores the default
        // offer list and discount. It then expires the login cookie and returns to the home page.
        Session["Customer"] = null;
        ((Basket.BasketDataTable)Session["Basket"]).Rows.Clear();
        Session["IsAdmin"] = "False";
        // Default pricing is restored from session keys, so later price calculations stop using
        // the customer's group values.
        Session["OfferListID"] = Session["DefaultOfferListID"];
        Session["GroupDiscount"] = Session["DefaultCustomerGroupDiscount"];

        // Same expiry technique as DeleteCookie, so the browser drops the stored login.
        if (Request.Cookies[m_CookieCollectionName] is object)
        {
            HttpCookie aCookie = new HttpCookie(m_CookieCollectionName);
            aCookie.Expires = DateTime.Now.AddDays(-1);
            Response.Cookies.Add(aCookie);
        }

        Response.Redirect("default.aspx");
    }

    /// <summary>
    /// A search starts only for non-blank text. The untrimmed text is URL-encoded and sent with the
    /// selected top category id.
    /// </summary>
    protected void bntGoSearch_Click(object sender, System.EventArgs e)
    {
        if (Operators.CompareString(txtSearch.Text.Trim(), "", false) != 0)
            Page.Response.Redirect(string.Format("SelnoviaSearch.aspx?Name={0}&CategoryID={1}", Server.UrlEncode(txtSearch.Text), ddlCategory.SelectedValue));
    }

    /// <summary>
    /// Bottom counterpart of bntGoSearch_Click: it reads txtSearchBottom and ddlCategory2.
    /// </summary>
    protected void selnoviaSearchButtom_Click(object sender, System.EventArgs e)
    {
        if (Operators.CompareString(txtSearchBottom.Text.Trim(), "", false) != 0)
            Page.Response.Redirect(string.Format("SelnoviaSearch.aspx?Name={0}&CategoryID={1}", Server.UrlEncode(txtSearchBottom.Text), ddlCategory2.SelectedValue));
    }

    protected void lbLoginAsAdmin_Click(object sender, System.EventArgs e)
    {
        AuthorizeTheUser("admin", "123", false, true);
        Response.Redirect("~/Admin/");
    }

    /// <summary>
    /// Runs after postback event handlers, so a theme chosen in cboThemes_SelectedIndexChanged is
    /// linked in the same response. If there is no current theme, no stylesheet is added.
    /// </summary>
    protected void Page_PreRender(object sender, System.EventArgs e)
    {
        // Подключение стиля отвечающего за темы
        {
            var cTheme = LanvoLin.Core.Design.GetTheme();
            if (cTheme is object)
            {
                var link = new System.Web.UI.HtmlControls.HtmlLink();
                {
                    link.Attributes.Add("rel", "stylesheet");
                    link.Attributes.Add("type", "text/css");
                    link.Href = cTheme.Style;
                }
                // A new link is created and added on every request.
                Head2.Controls.Add(link);
            }
        }
    }
    /// <summary>
    /// An unknown theme name leaves the current theme unchanged.
    /// </summary>
    protected void cboThemes_SelectedIndexChanged(object sender, EventArgs e)
    {
        LanvoLin.Core.Design.Theme theme = LanvoLin.Core.Design.FindTheme(cboThemes.SelectedValue);
        if (theme is object)
        {
            LanvoLin.Core.Design.SetTheme(theme);
        }
        // Page_Load set the logo before this handler ran, so the logo path is read again after the
        // theme change.
        Logo.ImgSource = LanvoLin.Settings.GetShortLogoPath(false);
    }
}
