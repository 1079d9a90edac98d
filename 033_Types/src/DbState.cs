namespace Types
{
    /// <summary>
    /// The state of a provider's database: not set up, read from a schema or file, ready for
    /// editing, or holding uncommitted changes.
    /// </summary>
    public enum DbState
    {
        DbStateUndefined,
        DbStateRead,
        DbStateReady,
        DbStateModified
    }
}
