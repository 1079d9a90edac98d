/*
 * Holds one imported column: its field Uiid, its header text, its values, and a combo helper that
 * is built on first request. The values are copied into an array when the object is constructed,
 * so the source sequence is read only once.
 */
#region Imports
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
#endregion

namespace XpaCore.CommonTier.ImportHelpers
{
    public class ColumnImportHelper : IColumnImportHelper
    {
        private IComboImportHelper _comboImportHelper;
        private Func<IComboImportHelper> _getComboImportHelper;

        public ColumnImportHelper(string uiid, string columnHeader, IEnumerable<string> values, Func<IComboImportHelper> getComboHelper, bool ignoreBlanks)
        {
            Uiid = uiid;
            Header = columnHeader;
            Values = values.ToArray();
            _getComboImportHelper = getComboHelper;
            IgnoreBlankValues = ignoreBlanks;
        }

        public string Uiid { get; private set; }
        public string Header { get; private set; }
        public string[] Values { get; private set; }

        public IComboImportHelper ComboHelper
        {
            get 
            {
                // The factory runs on first access only. If it returns null, it is called again on
                // the next access.
                if (_comboImportHelper == null)
                {
                    _comboImportHelper = _getComboImportHelper();
                }
                return _comboImportHelper; 
            }
        }

        public bool IgnoreBlankValues { get; private set; }
    }
}
