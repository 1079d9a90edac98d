/*
 * Declares priority channel and transmit channel selection options, each numbered from 0 with the
 * first member as default.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcvgr_priorityChannelOption_t
    {
        CPCVGR_NO_PRIORITY_CHANNEL,
        CPCVGR_FIXED_CHANNEL,
        CPCVGR_PRIMARY_CHANNEL,
        CPCVGR_OPERATOR_SELECTABLE_CHANNEL,
    }
    
    public enum cpcvgr_txChannelSelectOption_t
    {
        CPCVGR_CAPTURED_CHANNEL,
        CPCVGR_DEFAULT_TX_CHANNEL,
    }
}
