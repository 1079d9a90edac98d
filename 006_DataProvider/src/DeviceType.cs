namespace DataProvider
{
	/// <summary>
	/// The kind of device a partition belongs to, as a radio's device list and the partitions of a
	/// schema number them.
	/// </summary>
	public enum DeviceType
	{
		Body = 0,
		Head = 1
	}
}
