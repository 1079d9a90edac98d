/*
 * Gives typed access to per-user settings kept by ApplicationSettingsBase. Each property reads and
 * writes the base indexer under its own name and casts the stored object back to the property's
 * type. Defaults come from the DefaultSettingValue attributes when nothing has been stored yet.
 * Changes reach disk only when the settings are saved; RecentUsedFilePath does this through
 * CommonGlobals.SaveWithRetry after each change to the recent list.
 */
namespace UI.Properties {
    
    
    /// <summary>
    /// The main window's settings, kept per user between runs: the folders last used for data
    /// files, feature licence files and custom voice annunciations, the help file, the general
    /// dialogs choice, the start-up position and the recent files.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0")]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {
        
        /// <summary>
        /// Synchronized wraps the single instance so that indexer reads and writes from different
        /// threads are serialised. Every caller shares this one object, so a change made through it
        /// is seen everywhere in the program.
        /// </summary>
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));
        
        /// <summary>
        /// Callers go through Default rather than creating their own Settings objects, so they all
        /// read and write the same values.
        /// </summary>
        public static Settings Default {
            get {
                return defaultInstance;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string DataDirectory {
            get {
                return ((string)(this["DataDirectory"]));
            }
            set {
                this["DataDirectory"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SfeDirectory {
            get {
                return ((string)(this["SfeDirectory"]));
            }
            set {
                this["SfeDirectory"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string CustomVASearchDir {
            get {
                return ((string)(this["CustomVASearchDir"]));
            }
            set {
                this["CustomVASearchDir"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string Helpfile {
            get {
                return ((string)(this["Helpfile"]));
            }
            set {
                this["Helpfile"] = value;
            }
        }
        
        /// <summary>
        /// The default text "False" is converted to the bool false, so the property reads false
        /// until the user changes it.
        /// </summary>
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("False")]
        public bool GeneralDialogs {
            get {
                return ((bool)(this["GeneralDialogs"]));
            }
            set {
                this["GeneralDialogs"] = value;
            }
        }
        
        /// <summary>
        /// Reads 0 until another position has been stored and saved.
        /// </summary>
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("0")]
        public int StartupPosition {
            get {
                return ((int)(this["StartupPosition"]));
            }
            set {
                this["StartupPosition"] = value;
            }
        }
        
        /// <summary>
        /// This property has no default value. RecentUsedFilePath therefore expects null until its
        /// first add creates the collection. That class keeps the paths newest first and trims the
        /// list to at most ten.
        /// </summary>
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public global::System.Collections.Specialized.StringCollection RecentFilePaths {
            get {
                // Assigning a new collection replaces the stored one. Editing the returned
                // collection in place also changes the stored value, which is then kept by the
                // next save.
                return ((global::System.Collections.Specialized.StringCollection)(this["RecentFilePaths"]));
            }
            set {
                this["RecentFilePaths"] = value;
            }
        }
    }
}
