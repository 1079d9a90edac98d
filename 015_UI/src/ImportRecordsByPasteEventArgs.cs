/*
 * Carries three sequences to the handlers of a paste-import event: identifiers, column names to
 * treat as disabled, and integer record indexes. The properties are read-only and return exactly
 * what the constructor was given.
 */
using System;
using System.Collections.Generic;

namespace UI
{
    public class ImportRecordsByPasteEventArgs : EventArgs
    {
        private IEnumerable<string> _uiidList;
        private IEnumerable<string> _disabledColumns;
        private IEnumerable<int> _selectedRecords;

        /// <summary>
        /// No argument is checked or copied, so null is accepted and later changes to a caller's
        /// collection show through the properties.
        /// </summary>
        public ImportRecordsByPasteEventArgs(IEnumerable<string> uiidList, IEnumerable<String> disabledColumns, IEnumerable<int> selectedRecords)
        {
            _uiidList = uiidList;
            _disabledColumns = disabledColumns;
            _selectedRecords = selectedRecords;
        }

        public IEnumerable<String> UIIDList
        {
            get { return _uiidList; }
        }

        public IEnumerable<String> DisabledColumns
        {
            get { return _disabledColumns; }
        }

        public IEnumerable<int> SelectedRecords
        {
            get { return _selectedRecords; }
        }
    }
}
