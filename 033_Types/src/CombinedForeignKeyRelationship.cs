/*
 * Merges the items of several foreign-key relationships into one list, so that one
 * IForeignKeyRelationship can fill a combo from more than one source. GetItems queries each
 * relationship against the same provider, in the order they were added, and joins the results end
 * to end. Duplicate keys are kept.
 */
using System.Collections.Generic;

namespace Types
{
	public class CombinedForeignKeyRelationship : IForeignKeyRelationship
    {
        #region Fields (1) 

        private List<IForeignKeyRelationship> _relationships = new List<IForeignKeyRelationship>();

        #endregion Fields 

        #region Constructors (1) 

        public CombinedForeignKeyRelationship()
        { }

        #endregion Constructors 

        #region Methods (2) 

        // Public Methods (2) 

		public void AddRelationship(IForeignKeyRelationship relationship)
		{
			_relationships.Add(relationship);
		}

		public IEnumerable<KeyValuePair<int, string>> GetItems(Iprovider provider)
		{
			List<KeyValuePair<int, string>> result = new List<KeyValuePair<int, string>>();

			// AddRange enumerates each child's result at once, so a deferred query returned by a
			// child runs here against the provider as it stands now.
			foreach(IForeignKeyRelationship relationship in _relationships)
			{
				result.AddRange(relationship.GetItems(provider));
			}
			return result;
		} 

        #endregion Methods 
    }
}
