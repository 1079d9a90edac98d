/*
 * Exposes each partition of a provider as a reader that fetches fields and items through two
 * shared delegates, with each reader binding the delegates to its own partition. It also acts as a
 * partition reader itself by passing field and item requests to the torso partition.
 */
using System;

namespace Types
{
    public class ProviderReader : IProviderReader<IPartitionReader>, IPartitionReader
	{
		private IPartitionReader _torsoPartition;
		private IPartitionReader _headPartition;
		private IPartitionReader _radioAssemblyPartition;
        private IPartitionReader _calibrationPartition;

		public ProviderReader(Iprovider provider, Func<string, IdbPartition, IdbField> readField, Func<int, IdbPartition, IdbItem> readItem)
		{
			// The lambdas read provider.TorsoPartition at each call rather than at construction,
			// so they follow whatever partition the provider holds at that moment.
			_torsoPartition =
				new PartitionReader(
					(string fieldId) => { return readField(fieldId, provider.TorsoPartition); },
					(int itemId) => { return readItem(itemId, provider.TorsoPartition); }
					);

			_headPartition =
				new PartitionReader(
					(string fieldId) => { return readField(fieldId, provider.HeadPartition); },
					(int itemId) => { return readItem(itemId, provider.HeadPartition); }
					);

            _calibrationPartition =
                new PartitionReader(
					(string fieldId) => { return readField(fieldId, provider.CalibrationPartition); },
					(int itemId) => { return readItem(itemId, provider.CalibrationPartition); }
                    );

            // The radio assembly reader exists only when the provider had that partition at
            // construction; otherwise the property returns null and callers must check for it.
            if (provider.RadioAssemblyPartition == null)
            {
                _radioAssemblyPartition = null;
            }
            else
            {
                _radioAssemblyPartition =
					new PartitionReader(
						(string fieldId) => { return readField(fieldId, provider.RadioAssemblyPartition); },
						(int itemId) => { return readItem(itemId, provider.RadioAssemblyPartition); }
						);
            }
		}
		
		public IPartitionReader TorsoPartition
		{
			get
            {
				return _torsoPartition;
            }
		}

		public IPartitionReader HeadPartition
		{
			get
            {
				return _headPartition;
            }
		}

		public IPartitionReader RadioAssemblyPartition
		{
			get
            {
				return _radioAssemblyPartition;
            }
		}

		public IPartitionReader CalibrationPartition
		{
		    get
		    {
		        return _calibrationPartition;
		    }
		}

		/// <summary>
		/// Unqualified field and item requests go to the torso partition.
		/// </summary>
		public IdbField get_Field(string fieldId)
		{
			return this.TorsoPartition.get_Field(fieldId);
		}

		public IcolDbItems Items
		{
			get { return TorsoPartition.Items; }
		}
	}
}
