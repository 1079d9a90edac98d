/*
 * Declares three two-member enums for sub-audible filter, polarity and phase choices, each
 * numbered 0 or 1, so the first member is the default.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcvsa_subAudibleFilterEnable_t
    {
        CPCVSA_SUBAUD_FILTER_ENABLED_CTCSS_DCS,
        CPCVSA_SUBAUD_FILTER_ENABLED_ALL,
    }
    
    public enum cpcvsa_subAudiblePolarity_t
    {
        CPCVSA_NORMAL_POLARITY,
        CPCVSA_INVERTED_POLARITY,
    }
    
    public enum cpcvsa_subAudibleRTBPhase_t
    {
        CPCVSA_PHASESHIFT_180,
        CPCVSA_PHASESHIFT_120,
    }
}
