// Stand-in for AjaxControlToolkit's PasswordStrength: while the visitor types into the target text box, a text beside it names how strong the password is.
using System.Web;
using System.Web.UI;

namespace AjaxControlToolkit
{
    public class PasswordStrength : Control
    {
        public string TargetControlID { get; set; }
        public string TextStrengthDescriptions { get; set; } = "Very Poor;Weak;Average;Strong;Excellent";

        protected override void Render(HtmlTextWriter writer)
        {
            writer.Write("<span id=\"" + ClientID + "\"></span><script type=\"text/javascript\">(function(){var t=document.getElementById('" + NamingContainer.FindControl(TargetControlID).ClientID +
                "'),s=document.getElementById('" + ClientID + "'),d='" + HttpUtility.JavaScriptStringEncode(TextStrengthDescriptions) + "'.split(';');" +
                "t.onkeyup=function(){var v=t.value,n=(v.length>=8)+/[a-z]/.test(v)+/[A-Z]/.test(v)+/\\d/.test(v)+/\\W/.test(v);s.innerHTML=v?d[Math.max(0,Math.min(n,d.length)-1)]:'';};})();</script>");
        }
    }
}
