/*
 * Copies user settings from the newest saved version folder into the current
 * ApplicationSettingsBase. GetConfigDirectories finds the company folder under local application
 * data and its subfolders named after the application. Upgrade ranks every version-named subfolder
 * across them and loads that folder's user.config. It then assigns each setting the current
 * settings also define. Values are only set in memory; nothing here calls Save.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace Garteno.Utilities
{
    public static class SettingsUpgrader
    {
        public static void Upgrade(this ApplicationSettingsBase currentSettings, string companyName, string applicationFileName)
        {
            Upgrade(currentSettings, companyName, applicationFileName, false);
        }

        public static void Upgrade(this ApplicationSettingsBase currentSettings, string companyName, string applicationFileName, bool ignoreLatest)
        {
            // When a new version of software is installed, the previous versions settings are saved in Company\ApplicationXX folder
            // Newest file has the highest version number.
            var configDirectories = GetConfigDirectories(applicationFileName, companyName);
            // Returns when the company folder is missing or holds no folder matching the
            // application name.
            if (configDirectories == null || configDirectories.Count() == 0)
            {
                // nowhere to copy from
                return;
            }

            var versionFolders = from directory in configDirectories
                                 from versionFolder in Directory.GetDirectories(directory)
                                 let b = new { directory, versionFolder }
            let version = new Version(Path.GetFileName(b.versionFolder))
                orderby version descending
                select b.versionFolder;


            // First throws if the matched folders contain no version subfolders at all.
            var oldSettingsFile = versionFolders.First();

            if (ignoreLatest)
            {
                // Latest .config file was the current file we are running with - go to the next one instead
                oldSettingsFile = versionFolders.Skip(1).FirstOrDefault();
                // Skip(1) yields null when only one version folder exists, so nothing is copied.
                if (string.IsNullOrEmpty(oldSettingsFile))
                {
                    return;
                }
            }

            var configFile = Path.Combine(oldSettingsFile, "user.config");
            var settings = XElement.Load(configFile);

            // Element looks only at the root's direct children, and each setting needs a name
            // attribute and a value child, or a NullReferenceException follows.
            var settingsList = from setting in settings.Element("userSettings").Descendants("setting")
                               select new { Name = setting.Attribute("name").Value, ValueNode = setting.Element("value") };

            foreach (var setting in settingsList)
            {
                var newSetting = currentSettings.Properties[setting.Name];

                // Settings that the current version no longer defines are dropped.
                if (newSetting == null)
                    continue;

                // Only bool, int, string and StringCollection are copied; properties of other
                // types keep their current values.
                if (newSetting.PropertyType == typeof(bool))
                {
                    // Parse throws on malformed text; bool.Parse accepts True or False in any
                    // letter case.
                    currentSettings[setting.Name] = bool.Parse(setting.ValueNode.Value);
                }
                else if (newSetting.PropertyType == typeof(int))
                {
                    currentSettings[setting.Name] = int.Parse(setting.ValueNode.Value);
                }
                else if (newSetting.PropertyType == typeof(string))
                {
                    currentSettings[setting.Name] = setting.ValueNode.Value;
                }
                else if (newSetting.PropertyType == typeof(StringCollection))
                {
                    var stringCollection = new StringCollection();
                    // Gathers every string element under value, so
                    // <string>a</string><string>b</string> becomes a collection holding a and b.
                    stringCollection.AddRange(setting.ValueNode.Descendants("string").Select(n => n.Value).ToArray());

                    currentSettings[setting.Name] = stringCollection;
                }
            }
        }

        static string[] GetConfigDirectories(string appFileName, string companyName)
        {
            var folder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);
            var gartenoSettingsFolder = Path.Combine(folder, companyName);

            if (!Directory.Exists(gartenoSettingsFolder))
            {
                return null;
            }

            // The trailing wildcard matches every folder starting with the application name; for
            // example, Tool matches both Tool and Tool2.
            var configDirectories = Directory.GetDirectories(gartenoSettingsFolder, appFileName + "*");
            return configDirectories;
        }
    }
}
