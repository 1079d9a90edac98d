namespace Garteno.DataSchema
{
    /// <summary>
    /// Values are implicit, from CHANNELS at 0 to PHONE_CALL at 15. Adding or moving a member
    /// shifts every later value.
    /// </summary>
    public enum uichwm_convQuickAccessMenu_t
    {
        UICHWM_CONV_QUICK_ACCESS_MENU_CHANNELS,       // Set to 'Channels' (default).
        UICHWM_CONV_QUICK_ACCESS_MENU_ZONES,          // Set to 'Zones'.
        UICHWM_CONV_QUICK_ACCESS_MENU_PRESETS_LOCAL,  // Set to 'Local Presets'.
        UICHWM_CONV_QUICK_ACCESS_MENU_PRESETS_GLOBAL, // Set to 'Global Presets'.
        UICHWM_CONV_QUICK_ACCESS_MENU_CALL_QUEUE,     // Set to 'Call Queue'.
        UICHWM_CONV_QUICK_ACCESS_MENU_DISABLED,     // Set to 'Disabled'.
        //! Show the channel scroll menu (replaces the channel sub-menu).
        UICHWM_CONV_QUICK_ACCESS_MENU_CHANNEL_SCROLL_MENU,
        //! Show the channel scroll menu number entry dialog (replaces the channel sub-menu).
        UICHWM_CONV_QUICK_ACCESS_MENU_CHANNEL_SCROLL_NUMERIC,
        //! Show the zone number entry dialog.
        UICHWM_CONV_QUICK_ACCESS_MENU_ZONE_SCROLL,
        //! APCO menu accessible through 3-way navigation switch (if fitted).
        UICHWM_APCO_QUICK_ACCESS_MENU_TALKGROUP,
        UICHWM_APCO_QUICK_ACCESS_MENU_STATUS_UPDATE,
        UICHWM_APCO_QUICK_ACCESS_MENU_MESSAGE_UPDATE,
        UICHWM_APCO_QUICK_ACCESS_MENU_INDIVIDUAL_CALL,
        //!< Jump directly to APCO menu.
        UICHWM_APCO_QUICK_ACCESS_MENU_MAIN_MENU,
        //! If recent call is allowed but Conv only mode, set this as default quick access.
        UICHWM_CONV_QUICK_ACCESS_MENU_RECENT_CALL,
        UICHWM_APCO_QUICK_ACCESS_MENU_PHONE_CALL,
    }

    /// <summary>
    /// This list uses a different order from the quick-access list. ZONES is 0 here but 1 there, so
    /// values cannot be cast from one list to the other.
    /// </summary>
    public enum uichwm_convLskAccessMenu_t
    {
        UICHWM_CONV_LSK_ACCESS_MENU_ZONES,             //!< Set to 'Zones'.
        UICHWM_CONV_LSK_ACCESS_MENU_CALL_QUEUE,        //!< Set to 'Call Queue'.
        UICHWM_CONV_LSK_ACCESS_MENU_PRESETS_GLOBAL,    //!< Set to 'Global Presets'.
        UICHWM_CONV_LSK_ACCESS_MENU_CHANNELS,          //!< Set to 'Channels'.
        UICHWM_CONV_LSK_ACCESS_MENU_PRESETS_LOCAL,     //!< Set to 'Local Presets'.
        UICHWM_CONV_LSK_ACCESS_MENU_DISABLED,       //!< Set to 'Disabled'.
        /// <summary>
        /// Pinned to 7, so no member takes 6. The members after it follow on: STATUS_UPDATE is 8,
        /// and so on up to TERMINAL_REPEATER at 19.
        /// </summary>
        UICHWM_APCO_LSK_ACCESS_MENU_TALKGROUP = 7     /*!< Talk Group menu */,
        UICHWM_APCO_LSK_ACCESS_MENU_STATUS_UPDATE     /*!< Status Update menu */,
        UICHWM_APCO_LSK_ACCESS_MENU_MESSAGE_UPDATE    /*!< Message Update menu */,
        UICHWM_APCO_LSK_ACCESS_MENU_INDIVIDUAL_CALL   /*!< Individual Call menu */,
        /// <summary>
        /// Carries the CONV prefix but lies among the APCO entries, with value 11.
        /// </summary>
        UICHWM_CONV_LSK_ACCESS_RECENT_CALL,
        //! Dynamic regroup screen
        UICHWM_CONV_LSK_ACCESS_DYN_REGROUPING,
        UICHWM_APCO_LSK_ACCESS_MENU_LONEWORKER,
        UICHWM_CONV_LSK_ACCESS_SITE_LOCK  /*!< Site Lock screen */,
        UICHWM_CONV_LSK_ACCESS_EDIT_GROUPS  /*!< Talkgroup edit */,
        UICHWM_APCO_LSK_ACCESS_MENU_PHONE_CALL /*!< Phone call UiChAPCO_PhoneCallMainDialog */,
        UICHWM_APCO_LSK_ACCESS_MENU_HUNT_FORCE /*!< Hunt Force */,
        UICHWM_CONV_LSK_ACCESS_LOCK_UNLOCK_KEYPAD,
        UICHWM_APCO_LSK_TERMINAL_REPEATER /*!< Terminal Repeater */
    }

    /// <summary>
    /// Screens take their values by position, from RADIO_ID at 0 up to
    /// POSITION_WITH_DECIMAL_MINUTES at 10. Inserting or reordering members changes every later
    /// value.
    /// </summary>
    public enum uichwm_gpsScroll_t
    {
        GPS_SCROLL_RADIO_ID = 0,    // !< Radio ID.
        GPS_SCROLL_UTM_COORDS,      // !< UTM coordinates.
        GPS_SCROLL_POSITION,        // !< Word "Position" only.
        GPS_SCROLL_DECIMAL_POSITION, // !< Decimal position.
        GPS_SCROLL_COURSE_SPEED,    // !< Course and Speed.
        GPS_SCROLL_ALTITUDE,        // !< Altitude.
        GPS_SCROLL_MGA,             // !< MGA coordinates.
        GPS_SCROLL_MGRS,            // !< MGRS coordinates.
        GPS_SCROLL_TIME,            // !< Time.
        GPS_SCROLL_MGA_EXPANDED,    // !< Expanded MGA coordinates.
        GPS_SCROLL_POSITION_WITH_DECIMAL_MINUTES,
        /// <summary>
        /// Explicitly 12, so no member takes 11, and this value lies above
        /// NUMBER_OF_GPS_SCROLL_WIN.
        /// </summary>
        GPS_SCROLL_LOCAL_TIME = 12,
        /// <summary>
        /// Equals 11, the count of the implicitly numbered screens 0 to 10. LOCAL_TIME is not
        /// within that count.
        /// </summary>
        NUMBER_OF_GPS_SCROLL_WIN = 11
    }
}
