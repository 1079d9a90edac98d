/*
 * Supplies field labels from the FieldLabels resources, matching keys without regard to case.
 */
namespace GeneratedLabels
{
	public class FieldLabelManager : LabelManager<FieldLabelManager>
	{
		protected override string BaseName {
			get { return @"GeneratedLabels.Properties.FieldLabels"; }
		}

		protected override bool IgnoreCase {
			get { return true; }
		}
	}
}
