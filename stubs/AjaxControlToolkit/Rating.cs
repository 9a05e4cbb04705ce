// Stand-in for AjaxControlToolkit's Rating: a row of stars filled up to CurrentRating; unless ReadOnly, clicking a star posts its number back and raises Changed.
using System;
using System.Web.UI;

namespace AjaxControlToolkit
{
    public class Rating : Control, IPostBackEventHandler
    {
        public int CurrentRating { get; set; }
        public int MaxRating { get; set; } = 5;
        public bool ReadOnly { get; set; }

        public event EventHandler<RatingEventArgs> Changed;

        public void RaisePostBackEvent(string eventArgument)
        {
            Changed?.Invoke(this, new RatingEventArgs(eventArgument));
        }

        protected override void Render(HtmlTextWriter writer)
        {
            writer.Write("<span id=\"" + ClientID + "\" class=\"rating\">");
            for (int i = 1; i <= MaxRating; i++)
            {
                string star = i <= CurrentRating ? "&#9733;" : "&#9734;";
                if (ReadOnly)
                    writer.Write(star);
                else
                    writer.Write("<a href=\"javascript:" + Page.ClientScript.GetPostBackEventReference(this, i.ToString()) + "\" title=\"" + i + "\">" + star + "</a>");
            }
            writer.Write("</span>");
        }
    }

    public class RatingEventArgs : EventArgs
    {
        public RatingEventArgs(string value) { Value = value; }

        public string Value { get; }
    }
}
