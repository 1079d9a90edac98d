/*
 * Exposes a four-column table in a partition. The table class looks up each column once by name
 * when it is built. The paired row class reads and writes one record's values through those stored
 * column handles, using its own RecordNumber as the index into each column.
 */
namespace Garteno.DataSchema.Torso
{
   public class DSDBM_MPT_ESN : DataSchemaItem< DSDBM_MPT_ESNRow >
   {
      public readonly Types.IdbField DSDBM_MPT_ESN_MANUFACTURERS_CODE;
      public readonly Types.IdbField DSDBM_MPT_ESN_MODEL_NUMBER;
      public readonly Types.IdbField DSDBM_MPT_ESN_SERIAL_NUMBER;
      public readonly Types.IdbField DSDBM_MPT_ESN_CHECKBITS;
      /// <summary>
      /// The id 99 and the partition go to the base class. The lookups below then assign each
      /// readonly field exactly once, and it cannot be reassigned later.
      /// </summary>
      public DSDBM_MPT_ESN( Types.IdbPartition partition )
         : base( 99, partition )
      {
         // Each string must match the column name GetField expects, because renaming the field or
         // property does not rename the lookup.
         DSDBM_MPT_ESN_MANUFACTURERS_CODE = GetField( "DSDBM_MPT_ESN_MANUFACTURERS_CODE" );
         DSDBM_MPT_ESN_MODEL_NUMBER = GetField( "DSDBM_MPT_ESN_MODEL_NUMBER" );
         DSDBM_MPT_ESN_SERIAL_NUMBER = GetField( "DSDBM_MPT_ESN_SERIAL_NUMBER" );
         DSDBM_MPT_ESN_CHECKBITS = GetField( "DSDBM_MPT_ESN_CHECKBITS" );
      }
   }
   public class DSDBM_MPT_ESNRow : Row< DSDBM_MPT_ESN >
   {
      /// <summary>
      /// The row caches nothing: each get or set goes straight to the parent's field at
      /// RecordNumber, so rows sharing a RecordNumber see the same value.
      /// </summary>
      public int DSDBM_MPT_ESN_MANUFACTURERS_CODE {
         get { return Parent.DSDBM_MPT_ESN_MANUFACTURERS_CODE.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_MPT_ESN_MANUFACTURERS_CODE.set_ValueLongUnsafe(RecordNumber, value); }
      }
      public int DSDBM_MPT_ESN_MODEL_NUMBER {
         get { return Parent.DSDBM_MPT_ESN_MODEL_NUMBER.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_MPT_ESN_MODEL_NUMBER.set_ValueLongUnsafe(RecordNumber, value); }
      }
      public int DSDBM_MPT_ESN_SERIAL_NUMBER {
         get { return Parent.DSDBM_MPT_ESN_SERIAL_NUMBER.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_MPT_ESN_SERIAL_NUMBER.set_ValueLongUnsafe(RecordNumber, value); }
      }
      public int DSDBM_MPT_ESN_CHECKBITS {
         get { return Parent.DSDBM_MPT_ESN_CHECKBITS.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_MPT_ESN_CHECKBITS.set_ValueLongUnsafe(RecordNumber, value); }
      }
   }
}
