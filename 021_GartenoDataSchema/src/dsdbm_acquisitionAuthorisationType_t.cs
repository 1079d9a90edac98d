/*
 * Declares three authorisation scopes, full at 0 as the default, then area and zone.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum dsdbm_acquisitionAuthorisationType_t
    {
        DSDBM_ACQUISITION_AUTHORISATION_FULL,
        DSDBM_ACQUISITION_AUTHORISATION_AREA,
        DSDBM_ACQUISITION_AUTHORISATION_ZONE,
    }
}
