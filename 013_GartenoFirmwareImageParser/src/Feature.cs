namespace Garteno.FirmwareImageParser
{
	/// <summary>
	/// Represents a feature.
	/// </summary>
	public class Feature
	{
		/// <summary>
		/// Creates a new feature.
		/// </summary>
		/// <param name="code">The feature code.</param>
		/// <param name="description">The feature description.</param>
		/// <param name="id">The feature id.</param>
		public Feature(int code, string description, string id)
		{
			// Id may be null and set later, since its setter is public.
			Id = id;
			Code = code;
			Description = description;
		}

		/// <summary>
		/// Creates a new feature.
		/// </summary>
		/// <param name="code">The feature code.</param>
		/// <param name="description">The feature description.</param>
		public Feature(int code, string description) :this(code, description, null){}
		
		/// <summary>
		/// The code of the feature.
		/// </summary>
		public virtual int Code { get; private set; }

		/// <summary>
		/// The description of the feature.
		/// </summary>
		public virtual string Description { get; private set; }

		/// <summary>
		/// The id of the feature.
		/// </summary>
		public virtual string Id { get; set; } //this can be slapped on later after we identify the validation ID
	}
}
