// Stand-in for AjaxControlToolkit's CascadingDropDownNameValue: one name/value entry of a cascading list.
namespace AjaxControlToolkit
{
    public class CascadingDropDownNameValue
    {
        public string name;
        public string value;
        public bool isDefaultValue;

        public CascadingDropDownNameValue() { }

        public CascadingDropDownNameValue(string name, string value)
        {
            this.name = name;
            this.value = value;
        }
    }
}
