namespace Garteno.DataSchema.Torso
{
   /// <summary>
   /// Schema for the radio electronic serial number table, number 99. It has four integer fields
   /// per record.
   /// </summary>
   public class DSDBM_MPT_ESN : Garteno.Types.DataSchemaItem< DSDBM_MPT_ESNRow >
   {
      public readonly Garteno.Types.IdbField DSDBM_MPT_ESN_MANUFACTURERS_CODE;
      public readonly Garteno.Types.IdbField DSDBM_MPT_ESN_MODEL_NUMBER;
      public readonly Garteno.Types.IdbField DSDBM_MPT_ESN_SERIAL_NUMBER;
      public readonly Garteno.Types.IdbField DSDBM_MPT_ESN_CHECKBITS;
      public DSDBM_MPT_ESN( Garteno.Types.IdbPartition partition )
         : base( 99, partition )
      {
         // These names must match the stored field names exactly, as with every GetField lookup.
         DSDBM_MPT_ESN_MANUFACTURERS_CODE = GetField( "DSDBM_MPT_ESN_MANUFACTURERS_CODE" );
         DSDBM_MPT_ESN_MODEL_NUMBER = GetField( "DSDBM_MPT_ESN_MODEL_NUMBER" );
         DSDBM_MPT_ESN_SERIAL_NUMBER = GetField( "DSDBM_MPT_ESN_SERIAL_NUMBER" );
         DSDBM_MPT_ESN_CHECKBITS = GetField( "DSDBM_MPT_ESN_CHECKBITS" );
      }
   }
   /// <summary>
   /// Row view over one ESN record, addressed by RecordNumber. The check bits are stored and
   /// returned like the other fields, and nothing here computes them or checks them against the
   /// other three fields.
   /// </summary>
   public class DSDBM_MPT_ESNRow : Garteno.Types.Row< DSDBM_MPT_ESN >
   {
      public int DSDBM_MPT_ESN_MANUFACTURERS_CODE {
         get { return Parent.DSDBM_MPT_ESN_MANUFACTURERS_CODE.ValueLongUnsafe[ RecordNumber ] ; }
         set { Parent.DSDBM_MPT_ESN_MANUFACTURERS_CODE.ValueLongUnsafe[ RecordNumber ] = value; }
      }
      public int DSDBM_MPT_ESN_MODEL_NUMBER {
         get { return Parent.DSDBM_MPT_ESN_MODEL_NUMBER.ValueLongUnsafe[ RecordNumber ] ; }
         set { Parent.DSDBM_MPT_ESN_MODEL_NUMBER.ValueLongUnsafe[ RecordNumber ] = value; }
      }
      public int DSDBM_MPT_ESN_SERIAL_NUMBER {
         get { return Parent.DSDBM_MPT_ESN_SERIAL_NUMBER.ValueLongUnsafe[ RecordNumber ] ; }
         set { Parent.DSDBM_MPT_ESN_SERIAL_NUMBER.ValueLongUnsafe[ RecordNumber ] = value; }
      }
      public int DSDBM_MPT_ESN_CHECKBITS {
         get { return Parent.DSDBM_MPT_ESN_CHECKBITS.ValueLongUnsafe[ RecordNumber ] ; }
         set { Parent.DSDBM_MPT_ESN_CHECKBITS.ValueLongUnsafe[ RecordNumber ] = value; }
      }
   }
}
