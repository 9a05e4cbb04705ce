// Stand-in for AjaxControlToolkit's TabPanel: one tab of a TabContainer, its header text and its content, shown while it is the active tab.
using System.Web.UI;

namespace AjaxControlToolkit
{
    [ParseChildren(false)]
    public class TabPanel : Control
    {
        public string HeaderText { get; set; }

        private TabContainer Container => (TabContainer)Parent;

        public bool Active
        {
            get { return Container.ActiveTab == this; }
            set { if (value) Container.ActiveTab = this; else if (Active) Container.ActiveTab = null; }
        }

        protected override void Render(HtmlTextWriter writer)
        {
            writer.Write("<div id=\"" + ClientID + "\" data-tab=\"" + Container.Panels.IndexOf(this) + "\"" + (Active ? "" : " style=\"display:none\"") + ">");
            base.Render(writer);
            writer.Write("</div>");
        }
    }
}
