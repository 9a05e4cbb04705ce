// Stand-in for AjaxControlToolkit's FilteredTextBoxExtender: lets only the characters of its FilterType be typed into the target text box.
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public enum FilterTypes { Numbers }

    public class FilteredTextBoxExtender : Control
    {
        public string TargetControlID { get; set; }
        public FilterTypes FilterType { get; set; }

        protected override void OnPreRender(System.EventArgs e)
        {
            base.OnPreRender(e);
            if (NamingContainer.FindControl(TargetControlID) is WebControl t)
                t.Attributes["onkeypress"] = "var k=event.which||event.keyCode;return k<32||(k>47&&k<58);";
        }
    }
}
