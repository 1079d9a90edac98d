namespace Types
{
    /// <summary>
    /// The partitions of a provider. RadioAssemblyPartition is null when the provider has none.
    /// Covariant, so an IProviderReader&lt;IdbPartition&gt; serves where an
    /// IProviderReader&lt;IPartitionReader&gt; is asked for.
    /// </summary>
    public interface IProviderReader<out T>
    {
        T TorsoPartition { get; }

        T HeadPartition { get; }

        T RadioAssemblyPartition { get; }

        T CalibrationPartition { get; }
    }
}
