/*
 * Declares three baud-rate choices numbered 0 to 2.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpspda_ffskBaudRate_t
    {
        CPSPDA_FFSK_1200_BAUD,
        CPSPDA_FFSK_1200_BAUD_A75,
        CPSPDA_FFSK_2400_BAUD,
    }
}
