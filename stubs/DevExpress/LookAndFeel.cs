// Stand-in for the DevExpress look-and-feel and skin switches (DevExpress WinForms, not served):
// only the members frmRegistry sets. They hold the chosen style for the application;
// plain WinForms controls draw with Application.VisualStyleState, which frmRegistry sets itself.
namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, Skin }

    public class UserLookAndFeel
    {
        private static readonly UserLookAndFeel _default = new UserLookAndFeel();

        public static UserLookAndFeel Default { get { return _default; } }

        public bool UseWindowsXPTheme { get; set; }
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
    }
}

namespace DevExpress.Skins
{
    public static class SkinManager
    {
        public static bool AllowFormSkins { get; private set; }
        public static bool AllowMdiFormSkins { get; private set; }

        /// <summary>
        /// In this stub these methods only set the flags. In DevExpress, EnableFormSkins also makes
        /// skinned forms draw their title bars and borders with the skin.
        /// </summary>
        public static void EnableFormSkins() { AllowFormSkins = true; }
        public static void DisableFormSkins() { AllowFormSkins = false; }
        public static void EnableMdiFormSkins() { AllowMdiFormSkins = true; }
        public static void DisableMdiFormSkins() { AllowMdiFormSkins = false; }
    }
}

namespace DevExpress.XtraBars
{
    public enum AnimationType { None, System }

    public class BarManagerProperties
    {
        public AnimationType MenuAnimationType { get; set; } = AnimationType.System;
        public bool SubmenuHasShadow { get; set; } = true;
        public bool AllowLinkLighting { get; set; } = true;
    }

    public class BarAndDockingController
    {
        private static readonly BarAndDockingController _default = new BarAndDockingController();
        private readonly BarManagerProperties _propertiesBar = new BarManagerProperties();

        public static BarAndDockingController Default { get { return _default; } }

        public BarManagerProperties PropertiesBar { get { return _propertiesBar; } }
    }
}
