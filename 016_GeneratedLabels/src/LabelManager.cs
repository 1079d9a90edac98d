/*
 * Looks up label text in a resource table, trying keys tagged with packages derived from a tier
 * name before plain keys. Subclasses supply the base name and case rule. Static fields belong to
 * each closed generic type, so every subclass has its own singleton, ResourceManager and package
 * cache.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Text;
using System.Text.RegularExpressions;

namespace GeneratedLabels
{
    public abstract class LabelManager<T> where T : new()
    {
		/// <summary>
		/// Holds the package list computed for each tier name, so the regex checks run once per
		/// name.
		/// </summary>
		private static Dictionary<string, IEnumerable<string>> _packageNames = new Dictionary<string, IEnumerable<string>>();

		private static global::System.Resources.ResourceManager _resourceMan;

        private static T _instance;

		protected abstract String BaseName {
			get;
		}

		protected virtual bool IgnoreCase {
			get {
				return false;
			}
		}

		public static T Instance
        {
            get {
                if (_instance == null)
                {
                    _instance = default(T) != null ? default(T) : new T();
                }

                return _instance;                
            }
        }

		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public global::System.Resources.ResourceManager ResourceManager {
			get {
				if (object.ReferenceEquals(_resourceMan, null)) {
					// Resources always come from the assembly containing FieldLabelManager,
					// whatever T is. IgnoreCase is set here, before the first lookup.
					global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager(BaseName, global::System.Reflection.Assembly.GetAssembly(typeof(FieldLabelManager)));
					temp.IgnoreCase = IgnoreCase;	
					_resourceMan = temp;
				}
				return _resourceMan;
			}
		}

		private String GetLabelByUIIDAndPackage(String uiid, String packageName) {
			String result = string.Empty;
			// Uiid "Volume" with package "mobile" gives "Volume[package:mobile][abbreviated]"; if
			// that is missing, the same key without "[abbreviated]" is tried.
			result = ResourceManager.GetString(uiid + @"[package:" + packageName + @"][abbreviated]");
			if (string.IsNullOrEmpty(result)) {
				result = GetBaseLabelByUIIDAndPackage(uiid, packageName);
			}
			return result;
		}

		private String GetLabelByUIIDNoPackage(String uiid) {
			String result = string.Empty;
			result = ResourceManager.GetString(uiid + @"[abbreviated]");
			if (string.IsNullOrEmpty(result)) {
				result = GetBaseLabelByUIIDNoPackage(uiid);
			}
			return result;
		}

		private String GetBaseLabelByUIIDAndPackage(String uiid, String packageName) {
			return ResourceManager.GetString(uiid + @"[package:" + packageName + @"]");
		}

		private String GetBaseLabelByUIIDNoPackage(String uiid) {
			// GetString returns null for a missing key, which is why callers test with
			// IsNullOrEmpty.
			return ResourceManager.GetString(uiid);
		}

		private static IEnumerable<string> GetFieldPackageNames(String tierName) {
			IEnumerable<string> results;
			if (_packageNames.TryGetValue(tierName, out results)) {
				return results;
			}
			List<string> packages = new List<string>();
			// The second character picks mobile or portable; a name shorter than two characters
			// throws here.
			if (tierName[1] == 'M') {
				packages.Add(@"mobile");
			}
			else if (tierName[1] == 'P') {
				packages.Add(@"portable");
			}

			// Patterns are unanchored and checked in this order: "TM9481" gives mobile, tri_mode,
			// APCO_PHASE2, APCO, DMR, while "TP9400" gives portable, APCO_PHASE2, APCO.
			if (Regex.IsMatch(tierName, @"T[MP]948\d")) {
				packages.Add(@"tri_mode");
                packages.Add(@"APCO_PHASE2");
                packages.Add(@"APCO");
                packages.Add(@"DMR");
			}
			else if (Regex.IsMatch(tierName, @"T[MP]94\d\d")) {
                packages.Add(@"APCO_PHASE2");
                packages.Add(@"APCO");
			}
			else if (Regex.IsMatch(tierName, @"T[MP]90\d\d")) {
                packages.Add(@"APCO");
			}
            else if (Regex.IsMatch(tierName, @"T[MP]93\d\d"))
            {
                packages.Add(@"DMR");
                packages.Add(@"DMR_conventional");
            }

			
			// Unmatched names are cached too, with whatever list was built.
			_packageNames.Add(tierName, packages);
			return packages;
		}

        public String GetLabelByUIID(String uiid, String tierName) {
			// Earlier packages win; each tries abbreviated then full text before the unpackaged
			// keys, and null comes back if nothing matches.
			foreach (string package in GetFieldPackageNames(tierName)) {
				String result = GetLabelByUIIDAndPackage(uiid, package);
				if (!string.IsNullOrEmpty(result)) {
					return result;
				}
			}
			return GetLabelByUIIDNoPackage(uiid);
		}

		/// <summary>
		/// Same search as GetLabelByUIID, but abbreviated keys are never consulted.
		/// </summary>
		public String GetNavLabelByUIID(String uiid, String tierName) {
			foreach (string package in GetFieldPackageNames(tierName)) {
				String result = GetBaseLabelByUIIDAndPackage(uiid, package);
				if (!string.IsNullOrEmpty(result)) {
					return result;
				}
			}
			return GetBaseLabelByUIIDNoPackage(uiid);			
		}

		protected LabelManager()
        {
        }
    }
}
