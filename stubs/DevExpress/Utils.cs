// Stand-in for DevExpress.Utils tool tips (DevExpress WinForms, not served): only the members that
// frmRegistry's designer calls, shown through a System.Windows.Forms.ToolTip.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }

    public enum ToolTipIconType { None, Information }

    public class ToolTipItem
    {
        public string Text { get; set; }
    }

    public class SuperToolTip
    {
        private readonly List<ToolTipItem> _items = new List<ToolTipItem>();

        public List<ToolTipItem> Items { get { return _items; } }
    }

    /// <summary>Gives controls a tool tip with an optional title and icon.</summary>
    public class ToolTipController : Component
    {
        private readonly System.Windows.Forms.ToolTip _toolTip;
        private readonly Dictionary<Control, string> _titles = new Dictionary<Control, string>();
        private readonly Dictionary<Control, ToolTipIconType> _icons = new Dictionary<Control, ToolTipIconType>();

        public ToolTipController(IContainer container)
        {
            if (container != null) container.Add(this);
            _toolTip = new System.Windows.Forms.ToolTip();
            // One WinForms ToolTip has one title and icon, so they are set per control as it pops up.
            _toolTip.Popup += (s, e) =>
            {
                string title;
                ToolTipIconType icon;
                _toolTip.ToolTipTitle = e.AssociatedControl != null && _titles.TryGetValue(e.AssociatedControl, out title) ? title : "";
                _toolTip.ToolTipIcon = e.AssociatedControl != null && _icons.TryGetValue(e.AssociatedControl, out icon) && icon == ToolTipIconType.Information ? ToolTipIcon.Info : ToolTipIcon.None;
            };
        }

        public void SetToolTip(Control control, string text) { _toolTip.SetToolTip(control, text); }

        public void SetTitle(Control control, string title) { _titles[control] = title; }

        public void SetToolTipIconType(Control control, ToolTipIconType type) { _icons[control] = type; }

        /// <summary>A super tip shows its items' texts, one after another.</summary>
        public void SetSuperTip(Control control, SuperToolTip superTip)
        {
            var texts = new List<string>();
            foreach (ToolTipItem item in superTip.Items) texts.Add(item.Text);
            _toolTip.SetToolTip(control, string.Join(System.Environment.NewLine, texts));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}
