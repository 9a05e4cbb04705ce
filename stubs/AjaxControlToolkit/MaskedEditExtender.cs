// Stand-in for AjaxControlToolkit's MaskedEditExtender: the target text box takes no more characters than the Mask has.
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public class MaskedEditExtender : Control
    {
        public string TargetControlID { get; set; }
        public string Mask { get; set; }
        public string MaskType { get; set; }

        protected override void OnPreRender(System.EventArgs e)
        {
            base.OnPreRender(e);
            ((TextBox)NamingContainer.FindControl(TargetControlID)).MaxLength = Mask.Length;
        }
    }
}
