/*
 * Gives a form the shared application icon and, when the screen DPI factor is above 1, scales the
 * whole form by it.
 */
namespace UI
{
    using System.Windows.Forms;
    using UI.Properties;
    using XpaCore;
    using System.Drawing;

    public static class FormExtensions
    {
        public static void CommonInitialiseForm(this Form form)
        {
            form.Icon = Resources.GartenoIcon;

            float scaleBy = CommonGlobals.ScreenDpiFactor;
            // Factors of 1 or below leave the form at its designed size, so forms are only ever
            // enlarged.
            if (scaleBy > 1.0)
                form.Scale(new SizeF(scaleBy, scaleBy));
        }
    }
}
