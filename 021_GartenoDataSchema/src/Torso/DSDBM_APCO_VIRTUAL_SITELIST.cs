/*
 * Maps one table of the partition onto a typed table class and a row class. The table class looks
 * up each column handle by name once, when it is built, and the row class reads and writes a
 * single record through those handles. A row stores no values of its own: every property goes to
 * its Parent table and indexes the column with the row's RecordNumber. Integer and enum columns
 * use the long accessors, and text columns use the string accessors.
 */
using System;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_SITELIST : DataSchemaItem<DSDBM_APCO_VIRTUAL_SITELISTRow>
    {
        public readonly IdbField DSDBM_APCO_VIRTUAL_SITE_ID;
        public readonly IdbField DSDBM_APCO_VIRTUAL_SITE_ID_HEX;
        public readonly IdbField DSDBM_APCO_VIRTUAL_SITEID_LABEL;
        public readonly IdbField DSDBM_APCO_VIRTUAL_RFSS_ID_HEX;
        public readonly IdbField DSDBM_APCO_VIRTUAL_SITE_PREFERENCES;
        /// <summary>
        /// The numeric argument and the partition go to the base class. Each GetField name must
        /// match the column name exactly, because the row properties reach the data only through
        /// these readonly handles, and a readonly field can be set only here.
        /// </summary>
        public DSDBM_APCO_VIRTUAL_SITELIST(IdbPartition partition) : base(1313, partition)
        {
            DSDBM_APCO_VIRTUAL_SITE_ID = GetField("DSDBM_APCO_VIRTUAL_SITE_ID");
            DSDBM_APCO_VIRTUAL_SITE_ID_HEX = GetField("DSDBM_APCO_VIRTUAL_SITE_ID_HEX");
            DSDBM_APCO_VIRTUAL_SITEID_LABEL = GetField("DSDBM_APCO_VIRTUAL_SITEID_LABEL");
            DSDBM_APCO_VIRTUAL_RFSS_ID_HEX = GetField("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX");
            DSDBM_APCO_VIRTUAL_SITE_PREFERENCES = GetField("DSDBM_APCO_VIRTUAL_SITE_PREFERENCES");
        }
    }


    /// <summary>
    /// Each property is a pass-through to the column at this row's RecordNumber, so two row objects
    /// with the same parent and record number read and write the same stored values.
    /// </summary>
    public class DSDBM_APCO_VIRTUAL_SITELISTRow : Row<DSDBM_APCO_VIRTUAL_SITELIST>
    {
        public Int32 DSDBM_APCO_VIRTUAL_SITE_ID
        {
            get
            {
                return Parent.DSDBM_APCO_VIRTUAL_SITE_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_VIRTUAL_SITE_ID.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_VIRTUAL_SITE_ID_HEX
        {
            get
            {
                return Parent.DSDBM_APCO_VIRTUAL_SITE_ID_HEX.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_VIRTUAL_SITE_ID_HEX.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_VIRTUAL_SITEID_LABEL
        {
            get
            {
                return Parent.DSDBM_APCO_VIRTUAL_SITEID_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_VIRTUAL_SITEID_LABEL.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_VIRTUAL_RFSS_ID_HEX
        {
            get
            {
                return Parent.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public dsdbm_sitePreferences_t DSDBM_APCO_VIRTUAL_SITE_PREFERENCES
        {
            get
            {
                // The stored integer is cast straight to the enum, and C# does not check the cast,
                // so a number with no matching member comes back as an unnamed enum value instead
                // of failing.
                return (dsdbm_sitePreferences_t) Parent.DSDBM_APCO_VIRTUAL_SITE_PREFERENCES.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // The explicit Int32 cast is needed because C# does not convert an enum to an
                // integer implicitly; the column receives the enum's underlying number.
                Parent.DSDBM_APCO_VIRTUAL_SITE_PREFERENCES.set_ValueLongUnsafe(RecordNumber, (Int32)value);
            }
        }

    }
}
