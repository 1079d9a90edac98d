namespace Garteno.FirmwareImageParser
{
	/// <summary>
	/// Common identity for any component, whether loaded from a file or made by the user.
	/// </summary>
	public interface IComponent
	{
		/// <summary>
		/// The Q code of the component
		/// </summary>
		string QCode { get; }

		/// <summary>
		/// The version
		/// </summary>
		string Version { get; }

		/// <summary>
		/// Unique identifier
		/// </summary>
		string Id { get; }

		/// <summary>
		/// Did this component come from a file or was it created by the user (used to determine whether to serialize to the disk)
		/// </summary>
		bool CameFromFile { get; set; }
	}
}
