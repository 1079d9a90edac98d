namespace XpaCore
{
    /// <summary>
    /// Navigator streams of the forms: the page navigator of the user-interface records and that of
    /// the data records, numbered as the forms number their first and second navigators.
    /// </summary>
    public static class BaseValues
    {
        public static class Position
        {
            public const int PositionStreamUI = 1;
            public const int PositionStreamData = 2;
        }
    }
}
