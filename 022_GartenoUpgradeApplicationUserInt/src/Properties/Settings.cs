/*
 * Keeps the upgrade window's settings in one shared instance. Each property reads or writes a
 * named entry of the base class's store, which returns the default from its attribute until a
 * value has been saved. The user-scoped entries can be changed and saved for each user, while
 * Advanced is application-scoped and only read here.
 */
namespace Garteno.UpgradeApplication.UserInterface.Properties {
    
    
    /// <summary>
    /// The window's settings: the user's choices, kept between runs, and Advanced, which the
    /// application's configuration sets ("unprotected" shows the Unprotected check box).
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0")]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {
        
        /// <summary>
        /// Synchronized wraps the instance so its store can be used from more than one thread; the
        /// cast is needed because it returns the base settings type.
        /// </summary>
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));
        
        /// <summary>
        /// Code that goes through Default shares this one instance, so a value changed there is
        /// seen by every other such reader in the process.
        /// </summary>
        public static Settings Default {
            get {
                return defaultInstance;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("COM1")]
        public string ComPort {
            get {
                // The indexer key must match the property name, as the base class finds each
                // setting by that name; renaming one without the other breaks the lookup.
                return ((string)(this["ComPort"]));
            }
            set {
                this["ComPort"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Auto")]
        public string BaudRate {
            // Kept as a string so that it can hold the word Auto, its default, as well as a
            // number.
            get {
                return ((string)(this["BaudRate"]));
            }
            set {
                this["BaudRate"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("False")]
        public bool ForceReplace {
            get {
                // The stored value is unboxed to bool; the default text False is converted to
                // false by the settings system.
                return ((bool)(this["ForceReplace"]));
            }
            set {
                this["ForceReplace"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("False")]
        public bool AdvancedComponentView {
            get {
                return ((bool)(this["AdvancedComponentView"]));
            }
            set {
                this["AdvancedComponentView"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LastUsedDirectory {
            get {
                return ((string)(this["LastUsedDirectory"]));
            }
            set {
                this["LastUsedDirectory"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string IsoLanguage {
            // Until the user saves one, the value is the empty string, and Program passes it to
            // the main window as it is.
            get {
                return ((string)(this["IsoLanguage"]));
            }
            set {
                this["IsoLanguage"] = value;
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string Advanced {
            // There is no setter: the value comes from the application's configuration, or is the
            // empty default when none is given.
            get {
                return ((string)(this["Advanced"]));
            }
        }
    }
}
