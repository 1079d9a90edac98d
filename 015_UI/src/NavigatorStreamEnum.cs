namespace UI
{
    /// <summary>
    /// Navigator streams of the screens' fields: a field follows the page navigator that has its
    /// stream number; fields of the default stream follow none.
    /// </summary>
    public static class NavigatorStreamEnum
    {
        public const int StreamDefault = 0;
        public const int PRIMARY_STREAM = 1;
        public const int SECONDARY_STREAM = 2;
        public const int StreamTreeSelection = 1;
    }
}
