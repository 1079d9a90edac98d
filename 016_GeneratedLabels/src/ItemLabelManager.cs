/*
 * Supplies item labels from the ItemLabels resources, with case-sensitive key matching.
 */
namespace GeneratedLabels
{
	public class ItemLabelManager : LabelManager<ItemLabelManager>
	{
		protected override string BaseName {
			get { return @"GeneratedLabels.Properties.ItemLabels"; }
		}
	}
}
