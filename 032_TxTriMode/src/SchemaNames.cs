namespace TxTriMode
{
    // Names of the schema that this tier's modules use. Values are those of the same item or field
    // elsewhere (the virtual function key item and its four raw actions per key, the active-high
    // state); names with no schema value are numbered from 30601, apart from every schema value.

    /// <summary>
    /// Values of the virtual function key item.
    /// </summary>
    internal static class DbValues
    {
        /// <summary>The item holds one record: every key's values are in record 1.</summary>
        public const int DEFAULT_PROFILE = 1;
        /// <summary>Raw actions per key: down, up, short press and long press.</summary>
        public const int FUNCTION_KEY_COMBOS = 4;
    }

    /// <summary>
    /// Active state of a digital input.
    /// </summary>
    internal enum dsdbm_DigitalIOInputActiveState_t
    {
        DSDBM_DIGITALIOINACTIVESTATE_E_HI = 1,
    }

    /// <summary>
    /// Function key actions that older layouts do not hold, checked before a downgrade.
    /// </summary>
    internal enum dsdbm_functionKeys_t
    {
        DSDBM_MKEY_2_KEY = 30601,
        DSDBM_MKEY_3_KEY = 30602,
        DSDBM_MKEY_4_KEY = 30603,
        DSDBM_THREE_FUNCTION_ONE_KEY = 30604,
        DSDBM_FOUR_BUTTON_KEYPAD_BACKLIGHT = 30605,
        DSDBM_FOUR_BUTTON_STATUS = 30606,
    }
}
