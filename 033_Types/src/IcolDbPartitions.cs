using System.Collections;

namespace Types
{
    /// <summary>
    /// The partitions of a provider, keyed by device type and partition number. The int indexer
    /// counts from 1.
    /// </summary>
    public interface IcolDbPartitions : IEnumerable
    {
        IdbPartition Add(int lngDeviceType, int lngPartitionNumber, string partitionName);

        int Count { get; }

        IdbPartition CurrentPartition { get; set; }

        IdbPartition DefaultPartition { get; }

        bool Exists(int lngDevice, int lngPartition);

        void StartSetup();

        void FinishedSetup();

        IdbPartition this[int lngPartition] { get; }

        IdbPartition this[int lngDevice, int lngPartition] { get; }

        void Remove(string key);

        void Remove(int index);
    }
}
