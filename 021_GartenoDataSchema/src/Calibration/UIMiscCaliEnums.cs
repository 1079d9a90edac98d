/*
 * Declares date formats (day-first 0, month-first 1) and matrix element kinds as integer enums.
 */
namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// uimdts - source/uiutils/uimdts.h
    /// </summary>
    public enum uimdts_dateFormat_t
    {
        UIMDTS_DATE_FORMAT_DDMMYYYY = 0, 
        UIMDTS_DATE_FORMAT_MMDDYYYY 
    }
    
    /// <summary>
    /// uimpdm - source\uical\uicpdm.h
    /// </summary>
    public enum uimpdm_matrixElementType_t
    {
        /// <summary>
        /// Listed out of numeric order, the seven kinds use each of 0 to 6 once.
        /// </summary>
        UIMPDM_MATRIX_ELEMENT_NOT_ASSIGNED = 0,
        UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL = 4,
        UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP = 6,
        UIMPDM_MATRIX_ELEMENT_DIAL_STRING = 2,
        UIMPDM_MATRIX_ELEMENT_GROUP = 5,
        UIMPDM_MATRIX_ELEMENT_INDIVIDUAL = 1,
        UIMPDM_MATRIX_ELEMENT_NETWORK = 3
    }
}
