using System;
using System.Collections.Generic;
using System.Globalization;
using System.Security;
using Transformer;


namespace UI
{

    /// <summary>
    /// Common Global Variables
    /// </summary>
    internal static class modProjectGlobals
    {
        /// <summary>
        /// Global indicator of whether the fields have been initialised yet.
        /// </summary>
        public static bool blnInitialisingFields = false;

        /// <summary>
        /// Global Enabler Collection Object
        /// </summary>
        public static IDictionary<string, Ienabler> colEnabler;

        /// <summary>
        /// Local reference to transformer interface object
        /// </summary>
        public static Itransformer TransformerInterface;

        internal static frmMain frmMain;

        public static int GetCurrentCodePage()
        {
            // This uses the installed operating system UI culture, not the thread's current
            // culture, so changing CurrentCulture at run time does not affect the result. A
            // Western European install gives 1252.
            return CultureInfo.InstalledUICulture.TextInfo.ANSICodePage;
        }
        
        /// <summary>
        /// What the name of the last enabler file required was.
        /// </summary>
        public static string strCurrentEnabler = string.Empty;
        public static string gLanguage = string.Empty;     
    }
}
