namespace Types
{
    /// <summary>
    /// Read access to one partition: a field by its ID and the items by number. get_Field keeps the
    /// get_ prefix of a parameterised property, so callers use it as a method.
    /// </summary>
    public interface IPartitionReader
    {
        IdbField get_Field(string fieldId);

        IcolDbItems Items { get; }
    }
}
