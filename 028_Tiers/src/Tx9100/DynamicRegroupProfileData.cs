namespace Tiers.Tx9100
{
    /// <summary>
    /// Dynamic Regroup Profile Data
    /// </summary>
    public class DynamicRegroupProfileData
    {
        /// <summary>
        /// The record number
        /// </summary>
        private int _recordNumber;

        /// <summary>
        /// The system id
        /// </summary>
        private int _systemId;

        /// <summary>
        /// The wacn
        /// </summary>
        private int _wacn;

        /// <summary>
        /// The regroup enabled
        /// </summary>
        private bool _regroupEnabled;

        /// <summary>
        /// The channel record
        /// </summary>
        private int _channelRecord;

        /// <summary>
        /// Initializes a new instance of the <see cref="DynamicRegroupProfileData"/> class.
        /// </summary>
        /// <param name="recordNumber">The record number.</param>
        /// <param name="systemId">The system id.</param>
        /// <param name="wacn">The wacn.</param>
        /// <param name="regroupEnabled">if set to <c>true</c> [regroup enabled].</param>
        /// <param name="channelRecord">The channel record.</param>
        public DynamicRegroupProfileData(int recordNumber, int systemId, int wacn, bool regroupEnabled, int channelRecord)
        {
            // Holds the values of one profile as read. They are fixed at construction and the
            // class has no setters.
            _recordNumber = recordNumber;
            _systemId = systemId;
            _wacn = wacn;
            _regroupEnabled = regroupEnabled;
            _channelRecord = channelRecord;
        }

        /// <summary>
        /// Gets the record number.
        /// </summary>
        /// <value>
        /// The record number.
        /// </value>
        public int RecordNumber
        {
            // The record number of the profile this data was read from.
            get { return _recordNumber; }
        }

        /// <summary>
        /// Gets the system id.
        /// </summary>
        /// <value>
        /// The system id.
        /// </value>
        public int SystemId
        {
            get { return _systemId; }
        }

        /// <summary>
        /// Gets the wacn.
        /// </summary>
        /// <value>
        /// The wacn.
        /// </value>
        public int Wacn
        {
            get { return _wacn; }
        }

        /// <summary>
        /// Gets a value indicating whether [regroup enabled].
        /// </summary>
        /// <value>
        ///   <c>true</c> if [regroup enabled]; otherwise, <c>false</c>.
        /// </value>
        public bool RegroupEnabled
        {
            get { return _regroupEnabled; }
        }

        /// <summary>
        /// Gets the channel record.
        /// </summary>
        /// <value>
        /// The channel record.
        /// </value>
        public int ChannelRecord
        {
            // The record number of the channel linked to this profile.
            get { return _channelRecord; }
        }
    }
}
