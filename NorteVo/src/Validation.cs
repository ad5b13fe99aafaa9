using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace NorteVo
{
    /// <summary>
    /// Checks of values entered in forms.
    /// </summary>
    public static class Validation
    {
        private static readonly Regex EmailPattern = new Regex(@"^[^@\s]+@[^@\s]+\.[^@\s]+$");

        public static bool IsEmailAddress(string pText)
        {
            return pText != null && EmailPattern.IsMatch(pText.Trim());
        }

        /// <summary>
        /// Returns an ErrorProvider that carries an error on the control when its text is blank.
        /// </summary>
        public static ErrorProvider ValidateControlIsNotBlank(Control pControl)
        {
            var provider = new ErrorProvider();
            provider.SetError(pControl, string.IsNullOrWhiteSpace(pControl.Text) ? "This field is required" : "");
            return provider;
        }
    }
}
