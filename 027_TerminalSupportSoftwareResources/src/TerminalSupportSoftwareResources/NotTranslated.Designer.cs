namespace TerminalSupportSoftwareResources {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class NotTranslated {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal NotTranslated() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("TerminalSupportSoftwareResources.NotTranslated", typeof(NotTranslated).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string cal_InvalidBand {
            get {
                return ResourceManager.GetString("cal_InvalidBand", resourceCulture);
            }
        }
        
        public static string cal_InvalidData {
            get {
                return ResourceManager.GetString("cal_InvalidData", resourceCulture);
            }
        }
        
        public static string cal_InvalidModel {
            get {
                return ResourceManager.GetString("cal_InvalidModel", resourceCulture);
            }
        }
        
        public static string cal_InvalidParameterData {
            get {
                return ResourceManager.GetString("cal_InvalidParameterData", resourceCulture);
            }
        }
        
        public static string cal_InvalidParametersFileFormat {
            get {
                return ResourceManager.GetString("cal_InvalidParametersFileFormat", resourceCulture);
            }
        }
        
        public static string cal_InvalidRadioOption {
            get {
                return ResourceManager.GetString("cal_InvalidRadioOption", resourceCulture);
            }
        }
        
        public static string cal_InvalidValue {
            get {
                return ResourceManager.GetString("cal_InvalidValue", resourceCulture);
            }
        }
        
        public static string cal_InvalidValuesFromConnectedRadio {
            get {
                return ResourceManager.GetString("cal_InvalidValuesFromConnectedRadio", resourceCulture);
            }
        }
        
        public static string cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints {
            get {
                return ResourceManager.GetString("cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints", resourceCulture);
            }
        }
        
        public static string cal_ToneSetIdNotHandled {
            get {
                return ResourceManager.GetString("cal_ToneSetIdNotHandled", resourceCulture);
            }
        }
        
        public static string cal_UnknownSlider {
            get {
                return ResourceManager.GetString("cal_UnknownSlider", resourceCulture);
            }
        }
        
        public static string cal_UnknownSlider_Tk0_InitialisationNotSet {
            get {
                return ResourceManager.GetString("cal_UnknownSlider_Tk0_InitialisationNotSet", resourceCulture);
            }
        }
        
        public static string cal_ValueNotSet {
            get {
                return ResourceManager.GetString("cal_ValueNotSet", resourceCulture);
            }
        }
        
        public static string DeivceSelectionCountMustEqualDeviceCount {
            get {
                return ResourceManager.GetString("DeivceSelectionCountMustEqualDeviceCount", resourceCulture);
            }
        }
        
        public static string DuplicateUiid {
            get {
                return ResourceManager.GetString("DuplicateUiid", resourceCulture);
            }
        }
        
        public static string Exception_CannotDetermineModel {
            get {
                return ResourceManager.GetString("Exception_CannotDetermineModel", resourceCulture);
            }
        }
        
        public static string Exception_DoNotKnowWhetherProgOrCalTier {
            get {
                return ResourceManager.GetString("Exception_DoNotKnowWhetherProgOrCalTier", resourceCulture);
            }
        }
        
        public static string Exception_InsertNoneCreatesDuplicate {
            get {
                return ResourceManager.GetString("Exception_InsertNoneCreatesDuplicate", resourceCulture);
            }
        }
        
        public static string Exception_MethodOnlySupportedForLong {
            get {
                return ResourceManager.GetString("Exception_MethodOnlySupportedForLong", resourceCulture);
            }
        }
        
        public static string Exception_NoFormCategoryTranslation {
            get {
                return ResourceManager.GetString("Exception_NoFormCategoryTranslation", resourceCulture);
            }
        }
        
        public static string Exception_NoFormTranslation {
            get {
                return ResourceManager.GetString("Exception_NoFormTranslation", resourceCulture);
            }
        }
        
        public static string Exception_OneImportAtATime {
            get {
                return ResourceManager.GetString("Exception_OneImportAtATime", resourceCulture);
            }
        }
        
        public static string Exception_UnrecognizedFieldType {
            get {
                return ResourceManager.GetString("Exception_UnrecognizedFieldType", resourceCulture);
            }
        }
        
        public static string Exception_ValueNotRecognised {
            get {
                return ResourceManager.GetString("Exception_ValueNotRecognised", resourceCulture);
            }
        }
        
        public static System.Drawing.Bitmap Green {
            get {
                object obj = ResourceManager.GetObject("Green", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string ImportableItemDoesntHaveUniqueLabels {
            get {
                return ResourceManager.GetString("ImportableItemDoesntHaveUniqueLabels", resourceCulture);
            }
        }
        
        public static string Info_Alpha {
            get {
                return ResourceManager.GetString("Info_Alpha", resourceCulture);
            }
        }
        
        public static string Info_Beta {
            get {
                return ResourceManager.GetString("Info_Beta", resourceCulture);
            }
        }
        
        public static string InvalidAssignmentType {
            get {
                return ResourceManager.GetString("InvalidAssignmentType", resourceCulture);
            }
        }
        
        public static string InvalidValue_ForArgument_ {
            get {
                return ResourceManager.GetString("InvalidValue_ForArgument_", resourceCulture);
            }
        }
        
        public static System.Drawing.Bitmap Red {
            get {
                object obj = ResourceManager.GetObject("Red", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string ReportFormatDoesNotSupportSendOverUdpIp {
            get {
                return ResourceManager.GetString("ReportFormatDoesNotSupportSendOverUdpIp", resourceCulture);
            }
        }
        
        public static string Speaker {
            get {
                return ResourceManager.GetString("Speaker", resourceCulture);
            }
        }
        
        public static System.Drawing.Bitmap SplashScreen9100 {
            get {
                object obj = ResourceManager.GetObject("SplashScreen9100", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static System.Drawing.Bitmap SplashScreen9300 {
            get {
                object obj = ResourceManager.GetObject("SplashScreen9300", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static System.Drawing.Bitmap SplashScreen9400 {
            get {
                object obj = ResourceManager.GetObject("SplashScreen9400", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static System.Drawing.Bitmap SplashScreen9480 {
            get {
                object obj = ResourceManager.GetObject("SplashScreen9480", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static System.Drawing.Bitmap SplashScreenAll {
            get {
                object obj = ResourceManager.GetObject("SplashScreenAll", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static System.Drawing.Bitmap SplashScreenCalibration {
            get {
                object obj = ResourceManager.GetObject("SplashScreenCalibration", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string SpreadsheetColumnCannotBeBlankOrADuplicate {
            get {
                return ResourceManager.GetString("SpreadsheetColumnCannotBeBlankOrADuplicate", resourceCulture);
            }
        }
        
        public static System.Drawing.Bitmap Unknown {
            get {
                object obj = ResourceManager.GetObject("Unknown", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string Exception_UnsupportedVariantType {
            get {
                return ResourceManager.GetString("Exception_UnsupportedVariantType", resourceCulture);
            }
        }
    }
}
