// Stand-in for DevExpress.XtraEditors (DevExpress WinForms, not served): only the members that
// frmRegistry and its designer call, done with the plain WinForms controls.
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    /// <summary>Multi-line text editor: a multi-line TextBox with a hover tool tip and a Properties object.</summary>
    public class MemoEdit : TextBox
    {
        private readonly Repository.RepositoryItemMemoEdit _properties;
        private System.Windows.Forms.ToolTip _toolTip;
        private string _toolTipText;

        public MemoEdit()
        {
            Multiline = true;
            ScrollBars = ScrollBars.Vertical;
            AcceptsReturn = true;
            _properties = new Repository.RepositoryItemMemoEdit(this);
        }

        /// <summary>Editor settings; BeginInit/EndInit suspend and resume the editor's layout.</summary>
        public Repository.RepositoryItemMemoEdit Properties { get { return _properties; } }

        /// <summary>Text shown when the mouse rests on the editor.</summary>
        public string ToolTip
        {
            get { return _toolTipText; }
            set
            {
                _toolTipText = value;
                if (_toolTip == null) _toolTip = new System.Windows.Forms.ToolTip();
                _toolTip.SetToolTip(this, value);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && _toolTip != null) _toolTip.Dispose();
            base.Dispose(disposing);
        }
    }

    public enum AnimationMode { Default, DisableAll }

    /// <summary>Application-wide editor settings.</summary>
    public static class WindowsFormsSettings
    {
        public static AnimationMode AnimationMode { get; set; }
        public static Utils.DefaultBoolean AllowHoverAnimation { get; set; }

        /// <summary>Puts the settings back to their defaults; app.config holds no DevExpress section to read.</summary>
        public static void LoadApplicationSettings()
        {
            AnimationMode = AnimationMode.Default;
            AllowHoverAnimation = Utils.DefaultBoolean.Default;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>The MemoEdit's Properties: its initialisation brackets its owner's layout.</summary>
    public class RepositoryItemMemoEdit : ISupportInitialize
    {
        private readonly Control _owner;

        public RepositoryItemMemoEdit(Control owner) { _owner = owner; }

        public void BeginInit() { _owner.SuspendLayout(); }

        public void EndInit() { _owner.ResumeLayout(false); }
    }
}
