namespace XpaCore.CommonTier
{
    /// <summary>
    /// Item numbers that the address book names (values as the data schema and the fields read from
    /// them give; names no schema item holds are numbered from 20001).
    /// </summary>
    public static class Constants
    {
        public static class DsIndex
        {
            public const int CONVENTIONAL_CHANNEL_NETWORK = 5;
            public const int CONVENTIONAL_CHANNEL = 7;
            public const int CUSTOMER_DATA = 35;
            public const int ADDRESS_BOOK = 180;
            public const int ADDRESS_BOOK_MPT = 181;
            public const int ADDRESS_BOOK_MPT_ENTRY = 181;
            public const int ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF = 182;
            public const int ADDRESS_BOOK_ROLES = 183;
            public const int NETWORK = 200;
            public const int CODEPLUG_DB_STATUS = 1107;
            public const int ADDRESS_BOOK_CONVENTIONAL_ANALOG = 20001;
            public const int ADDRESS_BOOK_CONVENTIONAL_ANALOG_REF = 20002;
            public const int ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_ENTRY = 20003;
            public const int SYSTEM_DEFINITION = 20004;
        }
    }
}
