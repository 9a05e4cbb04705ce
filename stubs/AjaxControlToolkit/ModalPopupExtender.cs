// Stand-in for AjaxControlToolkit's ModalPopupExtender: shows its popup panel over a backdrop when the target is clicked or Show() is called; the cancel control hides it.
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public class ModalPopupExtender : Control
    {
        private bool? _show;

        public string TargetControlID { get; set; }
        public string PopupControlID { get; set; }
        public string CancelControlID { get; set; }
        public string BackgroundCssClass { get; set; }

        public void Show() { _show = true; }

        public void Hide() { _show = false; }

        private string Id(string id)
        {
            Control c = string.IsNullOrEmpty(id) ? null : NamingContainer.FindControl(id);
            return c == null ? "" : c.ClientID;
        }

        protected override void OnPreRender(System.EventArgs e)
        {
            base.OnPreRender(e);
            ScriptManager sm = ScriptManager.GetCurrent(Page);
            if (sm != null && sm.IsInAsyncPostBack)
            {
                if (_show != null)
                    ScriptManager.RegisterStartupScript(Page, GetType(), ClientID, "window['mpe_" + ClientID + "'](" + (_show.Value ? "true" : "false") + ");", true);
            }
            else if (NamingContainer.FindControl(PopupControlID) is WebControl p)
            {
                if (_show == true) p.Style.Remove("display"); else p.Style["display"] = "none";
            }
        }

        protected override void Render(HtmlTextWriter writer)
        {
            writer.Write("<script type=\"text/javascript\">(function(){var p=document.getElementById('" + Id(PopupControlID) + "'),t='" + Id(TargetControlID) + "',c='" + Id(CancelControlID) +
                "',b=document.createElement('div');if(!p)return;b.className='" + BackgroundCssClass + "';b.style.cssText='position:fixed;left:0;top:0;right:0;bottom:0;z-index:10000';document.body.appendChild(b);" +
                "p.style.position='fixed';p.style.zIndex=10001;p.style.left='50%';p.style.top='20%';p.style.transform='translateX(-50%)';" +
                "function s(v){p.style.display=b.style.display=v?'':'none';}window['mpe_" + ClientID + "']=s;s(p.style.display!='none');" +
                "document.addEventListener('click',function(e){for(var x=e.target;x&&!(x.id&&(x.id==t||x.id==c));x=x.parentNode);if(!x)return;s(x.id==t);if(x.id==t)e.preventDefault();},true);})();</script>");
        }
    }
}
