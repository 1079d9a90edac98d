/*
 * Holds one response string read back from the port; the worker stores one per matched reply and
 * hands them out oldest first.
 */
namespace Garteno.XPASerial {
    class clsReturn {
        #region private variable declarations

        private string mstrValue;

        #endregion // private variable declarations

        #region public properties

        /// <summary>
        /// gets / sets the parameter value
        /// </summary>
        public string Value {
            get { return mstrValue; }
            set { mstrValue = value; }
        }

        #endregion // public properties
    }
}
