namespace Types
{
    /// <summary>
    /// Values below zero cover timeout, cancel and similar results, and eOK is 0. Positive members
    /// run in implicit sequence, so inserting one shifts every later value.
    /// </summary>
    public enum eRadioResult
    {
        eRADIO_KILLED = -5,
        eINVALID_RESPONSE = -4,
        eRADIO_STUNNED = -3,
        eUSER_CANCEL = -2,
        eTIMEOUT = -1,
        eOK = 0,
        /// <summary>
        /// Implicit values run from 1 here up to eINVALID_DEVICE at 22.
        /// </summary>
        eUNKNOWN_COMMAND,   // "CMD" pkt
        eINVALID_DATA_CHECKSUM, // "DATA" pkts (all seq numbers)
        eDATA_OUT_OF_SEQUENCE, // "DATA received with invalid sequence number (not handled properly by host)"
        eUNKNOWN_ITEM,              // "Returned by GetData"
        eITEM_SIZE_MISMATCH, // "GetData"
        eITEM_SIZE_OVERFLOW,// "GetData: Requested size bigger than RPI buffer"
        eREAD_ONLY_ITEM,// "SetData"
        ePACKET_OVERFLOW,// "Packet data bigger than 4086"
        eDATABASE_FULL,// "FinishRPI"
        eDATABASE_WRITE_FAILURE,// "FinishRPI (Error while committing data)"
        eINVALID_DATABASE,// "FinishRPI (load def file failed)";
        eSELECTION_OUT_OF_RANGE,// "Return from radio management call when selection out of range"
        eDATABASE_READ_FAILURE, // Returned by FinishRPI
        eINVALID_PARTITION,// "GetData"
        eINSUFFICIENT_DATA, // "Return when not enough data passed into management decode call"
        eCOMMAND_BEING_PROCESSED, // "Used in non radio code to indicate operation already in process"
        eILLEGAL_FEATURE, // "?MGCAP1?"
        eINVALID_CALIBRATION_DATABASE, // "FinishRPI (cal database corrupt)";
        eINVALID_MAIN_DATABASE, // "FinishRPI (main database corrupt)";
        eUNLICENSED_FEATURE, // "?OPTCAP1?"
        eINVALID_PARTITION_VERSION, // "?BADPARTVERSION?",
        eINVALID_DEVICE, //  "?ISD?",
        /// <summary>
        /// The explicit 24 leaves 23 unused. The members that follow run from 25 to 30.
        /// </summary>
        eCHECKSUM_MISMATCH = 24, // bak in vb6 not checked "?CSUM?"
        eAUTHORISATION_REJECTED, // "?AUTHENTICATIONFAILED?",
        eVA_SLOT_INVALID, // "?INVALIDVASLOT?",
        eVA_SLOT_NOT_EMPTY, // "?VASLOTNOTEMPTY?",
        eVA_SLOT_EMPTY, // "?VASLOTEMPTY?",
        eVA_FILE_TOO_BIG, // "?VAFILETOOBIG?",
        eVA_STORAGE_ERROR, // "?VASTORAGEERROR?"
        /// <summary>
        /// The explicit 33 leaves 31 and 32 unused. eRADIO_INHIBITED_ERROR is 34.
        /// </summary>
        eINVALID_SCHEMA_NAME_ERROR = 33, // "?INVALIDSCHEMANAME?"
        eRADIO_INHIBITED_ERROR, // "?RADIOINHIBITED?"
        /// <summary>
        /// Restarts at 1, so the CCTM codes 1 to 5 share values with eUNKNOWN_COMMAND through
        /// eITEM_SIZE_OVERFLOW. Casting those numbers back can give either name.
        /// </summary>
        eCCTM_INVALID_COMMAND_CODE_RECEIVED = 1,
        eCCTM_VALID_COMMAND_CODE_INVALID_PARAMETERS,
        eCCTM_VALID_COMMAND_CODE_CAN_NOT_PROCESS,
        eCCTM_TEST_MODE_INITIALISATION_ERROR,
        eCCTM_RADIO_HAS_NOT_RESPONDED, // Internal error covered number is returned
        // target is sending back errors
        ePROCESSOR_ERROR_BASE = 1000, // all the "?XXXXXXX?" replies are based from this number
        /// <summary>
        /// 1005 is ePROCESSOR_ERROR_BASE (1000) plus 5.
        /// </summary>
        eINCORRECT_PROCESSOR_CONFIG = 1005, // see TB_EE_DATABASE_NUMBER_NOT_SET_AS_REQUIRED
         //used in version 3 programmers
        eCORRUPT_ESN = 1031,// see TB_FLSH_SET_ESN_PROHIBITED
        /// <summary>
        /// eCORRUPT_ESN is the base plus 31, and this is the base plus 32.
        /// </summary>
        eCORRUPT_DATABASE = 1032, // see TB_MAIN_DB_WRITE_CORRUPT
        // ASP is sending back errors
        eUNKNOWN_ERROR = 9999, // unknown for some reason, not documented, vb code doesn't send this

        // The same codes under the names the data provider's radio protocol uses (006): {Cnn}
        // replies give the code nn, {Xnn} replies 1000 + nn.
        ERROR_CMD_OK = eOK,
        strBINARYOK = eOK,
        ERROR_RPI_TIMEOUT = eTIMEOUT,
        ERROR_USER_CANCELLED = eUSER_CANCEL,
        ERROR_CALL_CONTROL_BUSY = eRADIO_STUNNED,
        ERROR_RPI_INTERNAL_ERROR = eINVALID_RESPONSE,
        ERROR_CMD_LOCKED = eRADIO_KILLED,
        ERROR_CMD_INVALID_PARAMETER = eUNKNOWN_COMMAND,
        ERROR_CHECKSUM_INVALID = eINVALID_DATA_CHECKSUM,
        ERROR_CMD_OUTOFSEQUENCE = eDATA_OUT_OF_SEQUENCE,
        ERROR_ITEM_UNKNOWN = eUNKNOWN_ITEM,
        ERROR_DATA_OVERFLOW = eITEM_SIZE_MISMATCH,
        ERROR_WRITE_PROTECTED = eITEM_SIZE_OVERFLOW,
        ERROR_ITEM_READ_ONLY = eREAD_ONLY_ITEM,
        ERROR_PACKET_OVERFLOW = ePACKET_OVERFLOW,
        ERROR_DATABASE_FULL = eDATABASE_FULL,
        ERROR_CANNOT_SAVE = eDATABASE_WRITE_FAILURE,
        ERROR_INVALID_DATABASE = eINVALID_DATABASE,
        ERROR_SELECTION_OUT_OF_RANGE = eSELECTION_OUT_OF_RANGE,
        ERROR_CANNOT_LOAD = eDATABASE_READ_FAILURE,
        ERROR_PARTITION_UNKNOWN = eINVALID_PARTITION,
        ERROR_NO_DATA = eINSUFFICIENT_DATA,
        ERROR_CMD_BUSY = eCOMMAND_BEING_PROCESSED,
        ERROR_II_UNDEFINED = eILLEGAL_FEATURE,
        ERROR_CAL_DB_CHECKSUM = eINVALID_CALIBRATION_DATABASE,
        ERROR_TXRX_DB_CHECKSUM = eINVALID_MAIN_DATABASE,
        ERROR_FEATURE_CANNOT_BE_ENABLED = eUNLICENSED_FEATURE,
        ERROR_OLD_PARTITION = eINVALID_PARTITION_VERSION,
        ERROR_INVALID_DEVICE = eINVALID_DEVICE,
        ERROR_CHECKSUM_MISMATCH = eCHECKSUM_MISMATCH,
        ERROR_AUTH_REJECTED = eAUTHORISATION_REJECTED,
        ERROR_EP_INVALID_SLOT = eVA_SLOT_INVALID,
        ERROR_EP_SLOT_ALREADY_USED = eVA_SLOT_NOT_EMPTY,
        ERROR_EP_SLOT_EMPTY = eVA_SLOT_EMPTY,
        ERROR_EP_FILE_IS_TOO_BIG = eVA_FILE_TOO_BIG,
        ERROR_EP_DATA_STORAGE = eVA_STORAGE_ERROR,
        ERROR_INVALID_SCHEMA_NAME = eINVALID_SCHEMA_NAME_ERROR,
        ERROR_CCTM_READ_WRITE_PROTECTED = eRADIO_INHIBITED_ERROR,
        ERROR_RPI_INVALID_CONFIG_DATA = eINCORRECT_PROCESSOR_CONFIG,
        ERROR_RPI_INVALID_DEVICE_ID = eCORRUPT_ESN,
        ERROR_TOTAL_CHECKSUM = eCORRUPT_DATABASE,
        ERROR_UNKNOWN = eUNKNOWN_ERROR
    }
}
