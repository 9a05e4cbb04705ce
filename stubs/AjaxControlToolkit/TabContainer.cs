// Stand-in for AjaxControlToolkit's TabContainer: a row of tab headers over its TabPanels, one shown at a time; the tab open in the browser is posted back and stays open.
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Web.UI;

namespace AjaxControlToolkit
{
    [ParseChildren(false)]
    public class TabContainer : Control, IPostBackDataHandler
    {
        private int _active;

        internal List<TabPanel> Panels => Controls.OfType<TabPanel>().ToList();

        internal TabPanel ActiveTab
        {
            get
            {
                var shown = Panels.Where(p => p.Visible).ToList();
                var tab = Panels.ElementAtOrDefault(_active);
                return shown.Contains(tab) ? tab : shown.FirstOrDefault();
            }
            set { _active = Panels.IndexOf(value); }
        }

        public bool LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            int.TryParse(postCollection[postDataKey], out _active);
            return false;
        }

        public void RaisePostDataChangedEvent() { }

        protected override void OnPreRender(System.EventArgs e)
        {
            base.OnPreRender(e);
            ScriptManager.RegisterClientScriptBlock(Page, typeof(TabContainer), "tabs",
                "function ajaxTab(a){var c=a.parentNode.parentNode,k=a.getAttribute('data-tab');c.firstChild.value=k;" +
                "for(var n=c.firstChild;n;n=n.nextSibling)if(n.nodeType==1&&n.hasAttribute('data-tab'))n.style.display=n.getAttribute('data-tab')==k?'':'none';" +
                "for(n=a.parentNode.firstChild;n;n=n.nextSibling)n.className=n==a?'tabHead active':'tabHead';return false;}", true);
        }

        protected override void Render(HtmlTextWriter writer)
        {
            var active = ActiveTab;
            writer.Write("<div id=\"" + ClientID + "\" class=\"tabs\"><input type=\"hidden\" name=\"" + UniqueID + "\" value=\"" + Panels.IndexOf(active) + "\" /><div class=\"tabHeads\">");
            foreach (var p in Panels.Where(p => p.Visible))
                writer.Write("<a href=\"#\" class=\"tabHead" + (p == active ? " active" : "") + "\" data-tab=\"" + Panels.IndexOf(p) + "\" onclick=\"return ajaxTab(this)\">" + p.HeaderText + "</a>");
            writer.Write("</div>");
            foreach (var p in Panels)
                p.RenderControl(writer);
            writer.Write("</div>");
        }
    }
}
