/// <summary>
/// Keeps visitors off this processing page unless the session holds a SubmitPaymentForm entry,
/// redirecting them to Default.aspx on load when it is missing. IRequiresSessionState gives the
/// page read-write access to that session.
/// </summary>
public class _process : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    public _process()
    {
        this.Load += new System.EventHandler(this.Page_Load);
    }

    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            return ((System.Web.Profile.DefaultProfile)(this.Context.Profile));
        }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return ((ASP.global_asax)(this.Context.ApplicationInstance));
        }
    }

    protected void Page_Load(object sender, System.EventArgs e)
    {
        if (Session["SubmitPaymentForm"] == null) {
            Page.Response.Redirect("~/Default.aspx");
        }
    }
}
