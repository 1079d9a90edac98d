/*
 * Event argument types that pass a request identifier to handlers and carry an answer back through
 * a settable property: a grid id with nested enabled flags, a UI id with its field label, or a
 * bare string. The raiser builds the args, fires the event, then reads the property that a handler
 * filled in.
 */
using System;
using System.Collections.Generic;

namespace UI
{
    public class GetCellEnabledDisabledEventArgs : EventArgs
    {
        private String _gridId;
        /// <summary>
        /// Null until a handler assigns it, so the raiser must check before indexing.
        /// </summary>
        private List<List<bool>> _enabledStates;

        public GetCellEnabledDisabledEventArgs(String gridId)
        {
            _gridId = gridId;
        }

        public String GridId
        {
            get
            {
                return _gridId;
            }

        }
        public List<List<bool>> EnabledStates
        {
            get
            {
                return _enabledStates;
            }
            set
            {
                _enabledStates = value;
            }
        }

    }
    public class GetLabelEventArgs : EventArgs
    {
        private String _uiid;
        /// <summary>
        /// Null if no handler supplied a label.
        /// </summary>
        private String _fieldLabel;
        public GetLabelEventArgs(String uiid)
        {
            _uiid = uiid;
        }
       
        public String UIID
        {
            get
            {
                return _uiid;
            }

        }
        public String FieldLabel
        {
            get
            {
                return _fieldLabel;
            }
            set
            {
                _fieldLabel = value;
            }
        }
      
    }
    public class GetStringEventArgs : EventArgs
    {
        /// <summary>
        /// Null unless a handler sets it.
        /// </summary>
        private String _value;
        public string Value
        {
            get { return _value; }
            set { _value = value; }
        }
       
    }
}
