/*
 * Declares preset patch numbers 0 to 3, followed by a count member equal to 4.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcadt_dtmfPatchType_t
    {
        CPCADT_DTMF_PRESET_PATCH_1,
        CPCADT_DTMF_PRESET_PATCH_2,
        CPCADT_DTMF_PRESET_PATCH_3,
        CPCADT_DTMF_PRESET_PATCH_4,
        CPCADT_DTMF_NUMBER_OF_PRESET_PATCHES,
    }
}
