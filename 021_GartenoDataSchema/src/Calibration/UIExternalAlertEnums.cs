namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// uiexdb - inc/uiextdb.h
    /// </summary>
    public enum uiexdb_externalAlertId_t : int
    {
        /// <summary>
        /// Implicit numbering gives the alert IDs 0 and 1, not 1 and 2.
        /// </summary>
        UIEXAL_EXTERNAL_ALERT_ID_1,
        UIEXAL_EXTERNAL_ALERT_ID_2
    }

    /// <summary>
    /// uiexdb - inc/uiextdb.h
    /// </summary>
    public enum uiexdb_externalAlertPriority_t : int
    {
        // Values put here are stored in the data block so they  
        // must not be changed.  Also these values are used for indexing based computations
        UIEXDB_EXT_ALERT_NONE        = 0,
        UIEXDB_EXT_ALERT_PRIORITY_1  = 1,
        UIEXDB_EXT_ALERT_PRIORITY_2  = 2,
        UIEXDB_EXT_ALERT_PRIORITY_3  = 3,
        UIEXDB_EXT_ALERT_PRIORITY_4  = 4,
        UIEXDB_EXT_ALERT_PRIORITY_5  = 5,
        /// <summary>
        /// Equals PRIORITY_5, since there are five priorities after NONE. A table indexed by
        /// priority value needs six slots.
        /// </summary>
        UIEXDB_NUM_EXT_ALERT_PRIORITYS = 5,
    }
}
