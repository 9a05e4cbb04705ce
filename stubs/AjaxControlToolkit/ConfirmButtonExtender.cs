// Stand-in for AjaxControlToolkit's ConfirmButtonExtender: the target button first asks ConfirmText in the browser's confirm box and acts only when the visitor agrees.
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public class ConfirmButtonExtender : Control
    {
        public string TargetControlID { get; set; }
        public string ConfirmText { get; set; }

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            ((WebControl)NamingContainer.FindControl(TargetControlID)).Attributes["onclick"] = "if(!confirm('" + HttpUtility.JavaScriptStringEncode(ConfirmText) + "'))return false;";
        }
    }
}
