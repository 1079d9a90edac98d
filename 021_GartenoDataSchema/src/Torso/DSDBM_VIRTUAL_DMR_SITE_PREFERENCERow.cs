/*
 * Gives typed access to one record of the site preference table. All four properties are Int32
 * values read and written through Parent's fields at this row's RecordNumber, with no enum casts
 * and no checks.
 */
using System;

using ComVectorLib1;

// DSDBM_VIRTUAL_DMR_SITE_PREFERENCE

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_SITE_PREFERENCERow : Row<DSDBM_VIRTUAL_DMR_SITE_PREFERENCE>
	{
		public System.Int32 DSDBM_DMR_SITE_PREFERENCE_NIC_UID
		{
			get
			{
				return Parent.DSDBM_DMR_SITE_PREFERENCE_NIC_UID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_SITE_PREFERENCE_NIC_UID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		/// <summary>
		/// The row does not tie this length to DSDBM_DMR_SITE_PREF_VALUE or check it against
		/// anything. Keeping the two consistent is up to the caller.
		/// </summary>
		public System.Int32 DSDBM_DMR_SITE_PREF_FIELD_LENGTH
		{
			get
			{
				return Parent.DSDBM_DMR_SITE_PREF_FIELD_LENGTH.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_SITE_PREF_FIELD_LENGTH.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public System.Int32 DSDBM_DMR_SITE_PREF_PRIORITY
		{
			get
			{
				return Parent.DSDBM_DMR_SITE_PREF_PRIORITY.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_SITE_PREF_PRIORITY.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public System.Int32 DSDBM_DMR_SITE_PREF_VALUE
		{
			get
			{
				return Parent.DSDBM_DMR_SITE_PREF_VALUE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_SITE_PREF_VALUE.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
	} // class DSDBM_VIRTUAL_DMR_SITE_PREFERENCERow
} // namespace
