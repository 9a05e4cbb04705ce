// Stand-in for AjaxControlToolkit's CascadingDropDown: fills its target list from the static ServiceMethod of the class ServicePath names (given the parent list's value); a child list follows its parent.
using System;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public class CascadingDropDown : Control
    {
        private string _selected;

        public string TargetControlID { get; set; }
        public string ParentControlID { get; set; }
        public string ServicePath { get; set; }
        public string ServiceMethod { get; set; }

        public string SelectedValue
        {
            get { return _selected ?? List(TargetControlID).SelectedValue; }
            set { _selected = value; Select(); }
        }

        private DropDownList List(string id) { return (DropDownList)NamingContainer.FindControl(id); }

        private string ParentValue() { return ParentControlID == null ? null : List(ParentControlID).SelectedValue; }

        private void Select()
        {
            ListItem item = List(TargetControlID).Items.FindByValue(_selected);
            if (item == null) return;
            List(TargetControlID).ClearSelection();
            item.Selected = true;
        }

        private void Fill(string parent)
        {
            System.Reflection.MethodInfo m = Type.GetType(ServicePath, true).GetMethod(ServiceMethod);
            DropDownList list = List(TargetControlID);
            list.Items.Clear();
            foreach (CascadingDropDownNameValue v in (System.Collections.IEnumerable)m.Invoke(null, m.GetParameters().Length == 0 ? null : new object[] { parent }))
                list.Items.Add(new ListItem(v.name, v.value));
            ViewState["p"] = parent;
        }

        // The target comes before this control, so it already keeps its items in view state from here on.
        protected override void OnInit(EventArgs e)
        {
            base.OnInit(e);
            if (!Page.IsPostBack) Fill(ParentValue());
        }

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            string parent = ParentValue();
            if (parent != (string)ViewState["p"]) Fill(parent);
            ViewState["p"] = parent;
            if (_selected != null) Select();
        }
    }
}
