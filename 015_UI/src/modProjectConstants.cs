/*
 * Collects shared values for the UI: state colours, string tags naming register field kinds, a
 * recent-list size, section names, code page numbers, and extensions for parameter and calibration
 * files. Every member is static, so it is read without an instance.
 */
using System.Drawing;
using System.Windows.Forms;


namespace UI
{
    /// <summary>
    /// Project Constants
    /// </summary>
    internal static class modProjectConstants
    {
        
        /// <summary>
        /// Color cannot be const, so these are static readonly and take the current system colours
        /// when the class is first used.
        /// </summary>
        public static readonly Color cNORMALCOLOUR = SystemColors.MenuText;
        public static readonly Color cLOWLIGHTCOLOUR = SystemColors.GrayText;
        public static readonly Color cNOACCESSCOLOUR = SystemColors.ButtonShadow;

        public const string cOPENCONTROLREFERENCE = "currentlyOpenUsrctl";

        //Register field types
        public const string cTEXT_FIELD = "fldTextField";
        /// <summary>
        /// Unlike the other field tags, this value has no fld prefix, so any comparison must use
        /// the full string.
        /// </summary>
        public const string cENCRYPTION_KEY_FIELD = "EncryptionKeyField";
        public const string cCOMBO_FIELD = "fldComboField";

        public const string cIDTRACKER_FIELD = "fldIdTrackerField";
        public const string cIDTRACKER_FIELD_Legacy = "fldIdTrackerFieldLegacy";
        public const string cCHECKBOX_FIELD = "fldCheckboxField";
        public const string cGRID_FIELD = "fldGridField";
        public const string cFRAME_FIELD = "fldFrame";
        public const string cNAVIGATOR_FIELD = "fldPageNavigator";
        /// <summary>
        /// Distinct from cFRAME_FIELD: this is the bare word Frame, not fldFrame.
        /// </summary>
        public const string cFRAME = "Frame";
        public const string cSLIDER_FIELD = "fldSliderField";
        public const string cTRIGGER_FIELD = "fldTrigger";
        public const string cTREE_FIELD = "fldTreeField";
        public const string cCALINSTRUCTIONS_FIELD = "fldCalInstructions";
        public const string cDMRMATRIX_FIELD = "fldDmrMatrix";

        /// <summary>
        /// Declared short, so the value widens to int without a cast wherever a count is needed.
        /// </summary>
        public const short cMOSTRECENTLYUSEDCOUNT = 10;
        
        public const string cMAIN = "Main";
        public const string cSUB = "Sub";
        public const string cPRINT = "Print";

        /// <summary>
        /// These are in the same form as the TextInfo.ANSICodePage value that
        /// modProjectGlobals.GetCurrentCodePage returns, so the two can be compared directly.
        /// </summary>
        public const short gcCODEPAGE_ANSI_WESTERN_EUROPE = 1252;
        public const short gcCODEPAGE_CHINESE_PRC = 936;
        public const short gcCODEPAGE_CYRILLIC = 1251;

        /// <summary>
        /// Every extension includes its leading dot, the same form Path.GetExtension returns, so
        /// compare the whole string.
        /// </summary>
        public const string cT9K_EXTENSION = ".m8p";
        public const string cTM82_EXTENSION = ".m82p";
        public const string cTM93_EXTENSION = ".m93p";
        public const string cTM93_LEGACY_EXTENSION = ".m83p";
        public const string cAPCO_M_EXTENSION = ".m91p";
        public const string cAPCO_P_EXTENSION = ".p91p";
        public const string cTP93_EXTENSION = ".p93p";
        public const string cTP93_LEGACY_EXTENSION = ".p83p";
        public const string cTM94_EXTENSION = ".m94p";
        public const string cTP94_EXTENSION = ".p94p";
        public const string cTM9480_EXTENSION = ".m9480p";
        public const string cTP9480_EXTENSION = ".p9480p";

        /// <summary>
        /// The calibration extensions below end in c where the parameter ones above end in p, apart
        /// from the .dat entry.
        /// </summary>
        public const string cTM83_CAL_EXTENSION = ".m83c";
        public const string cTP83_CAL_EXTENSION = ".p83c";
        public const string cAPCO_M_CAL_EXTENSION = ".m91c";
        public const string cAPCO_P_CAL_EXTENSION = ".p91c";
        public const string cTMAC_CAL_EXTENSION = ".tmac";
        public const string cTMBC_CAL_EXTENSION = ".tmbc";
        public const string cTPDC_CAL_EXTENSION = ".tpdc";
        public const string cTPAC_CAL_EXTENSION = ".tpac";
        public const string cDAT_EXTENSION = ".dat";
    }
}
