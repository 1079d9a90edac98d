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
        eUNKNOWN_ERROR = 9999 // unknown for some reason, not documented, vb code doesn't send this
    }
}
