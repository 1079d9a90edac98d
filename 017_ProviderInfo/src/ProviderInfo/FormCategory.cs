/*
 * Stores a form category name and a raw tooltip key, and looks up the localized tooltip text from
 * the resource manager each time the tooltip is read.
 */
using System;
using System.Text;
using System.Resources;

namespace ProviderInfo
{
    class FormCategory
    {
        public string Category { get; set; }
        public string ToolTip 
        { 
            // Setting "Bus Stop/Shelter" makes this getter look up
            // "FormCategory_Bus_Stop_Shelter".
            get 
            {
                //'again the resource file converts all non-alphanumeric to underscores so need to replicate that first
                string tooltip = TerminalSupportSoftwareResources.Properties.Resources.ResourceManager.GetString("FormCategory_" + _tooltip.Replace(" ","_").Replace("/","_")); 
                // GetString gives null for a missing key, so an untranslated category throws here
                // instead of showing an empty tooltip.
                if (string.IsNullOrEmpty(tooltip))
                    throw new InvalidOperationException(string.Format(TerminalSupportSoftwareResources.NotTranslated.Exception_NoFormCategoryTranslation, _tooltip));
                return  tooltip;
            } 
            set { 
                _tooltip = value; 
            } 
        }
        private string _tooltip = string.Empty;
    }
}
