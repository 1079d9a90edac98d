/*
 * Declares sub-audible types, with none at 0 and an invalid marker at 3.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcmsa_subAudibleType_t
    {
        CPCMSA_NONE,
        CPCMSA_CTCSS,
        CPCMSA_DCS,
        CPCMSA_INVALID,
    }
}
