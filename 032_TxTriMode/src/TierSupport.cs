namespace TxTriMode
{
	/// <summary>
	/// Provides a property that gets the Local Tier Support
	/// object to the classes within this library.
	/// </summary>
	internal static class TierSupport
	{
		private static clsLocalTierSupport _obj;
		public static clsLocalTierSupport gobjLocalTier
		{
			// Created lazily on first use; not thread-safe, so two threads could each create an
			// instance.
			get { return _obj ?? (_obj = new clsLocalTierSupport()); }
		}

		/// <summary>
		/// Used by the localprovider to ensure a fresh set of validation
		/// objects when the local codeplug database is reopened.
		/// </summary>
		public static void ResetLocalTierSupport()
		{
		    // The next access to gobjLocalTier creates a new instance.
		    _obj = null;
		}
	}
}
