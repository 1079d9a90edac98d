namespace XpaCore
{
    /// <summary>
    /// Standards compliance of the older (FccCompliance) form of DSDBM_GLOBAL_STANDARDS_COMPLIANCE;
    /// values as in its newer form dsdbm_standardsCompliance_t (FCC, NON_FCC, AUSTRALIA).
    /// </summary>
    public enum dsdbm_apcoStandards_t
    {
        DSDBM_APCO_FCC = 0,
        DSDBM_NO_COMPLIANCE = 2,
        DSDBM_APCO_AUST = 3,
    }

    /// <summary>
    /// P25 trunking key types (DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE), under the names the tiers use.
    /// They are numbered in order, clear first.
    /// </summary>
    public enum dsdbm_trunkingKey_t
    {
        KeyClear = 0,
        cpapc_trunkingKeyTypeDefault = 0,
        dsdbm_trunkingKey_apco = 0,
        KeyEncrypted = 1,
        dsdbm_trunkingKey_epkPrimary_c = 1,
        DSDBM_TRUNKING_KEY_VALUE_TEA_KEYING = 2,
        dsdbm_trunkingKey_authPlugin = 3,
        AudioDecryption = 4,
        LINEAR_HOPPING_THREAD_KEY = 5,
        dsdbm_trunkingKey_assigned = 6,
    }

    /// <summary>
    /// Menu title strings (DSDBM_MENU_TITLE_STRINGS record numbers less one), under the names the
    /// tiers use, numbered in order.
    /// </summary>
    public enum uichwm_menuTitleStringId_t
    {
        UICHWM_MENU_TITLE_STRING_ZONE = 0,
        uichwm_ZONES_TITLE = 0,
        UICHWM_MENU_TITLE_STRING_WORKGROUP = 1,
        UICHWM_MENU_TITLE_STRING_ZONE_TYPE = 2,
        UICHWM_MENU_TITLE_STRING_HOME_ZONE_TYPE = 3,
        UICHWM_MENU_TITLE_STRING_REPEATER = 4,
        UICHWM_MENU_TITLE_STRING_REPEATER_ACCESS = 5,
        UICHWM_CUSTOM_MENU_CHANGE_ZONE_TITLE = 6,
        uichwm_CHANGE_TO_ZONE_TITLE = 6,
        UICHWM_CUSTOM_MENU_ZONES_SCAN_CHANNELS = 7,
    }
}
