namespace Types
{
    /// <summary>
    /// One voice annunciation slot: its number and the bytes it holds.
    /// </summary>
    public interface ISlotData
    {
        int Number { get; }

        byte[] Data { get; }
    }
}
