/*
 * Exposes a five-column table with the same pattern, using id 1401. The table class resolves its
 * columns by name. The row class reads and writes one record's columns, converting the entry type
 * between int storage and an enum. It handles the LAN address column as a numeric list rather than
 * a single number.
 */
namespace Garteno.DataSchema.Torso
{
   public class DSDBM_VIRTUAL_NAT_ENTRIES : DataSchemaItem< DSDBM_VIRTUAL_NAT_ENTRIESRow >
   {
      public readonly Types.IdbField DSDBM_NAT_LIST_MEMBER_SET_ID;
      public readonly Types.IdbField DSDBM_NAT_ENTRY_TYPE;
      public readonly Types.IdbField DSDBM_NAT_WAN_PORT;
      public readonly Types.IdbField DSDBM_NAT_LAN_PORT;
      public readonly Types.IdbField DSDBM_NAT_LAN_IP_ADDRESS;
      public DSDBM_VIRTUAL_NAT_ENTRIES( Types.IdbPartition partition )
         : base( 1401, partition )
      {
         DSDBM_NAT_LIST_MEMBER_SET_ID = GetField( "DSDBM_NAT_LIST_MEMBER_SET_ID" );
         DSDBM_NAT_ENTRY_TYPE = GetField( "DSDBM_NAT_ENTRY_TYPE" );
         DSDBM_NAT_WAN_PORT = GetField( "DSDBM_NAT_WAN_PORT" );
         DSDBM_NAT_LAN_PORT = GetField( "DSDBM_NAT_LAN_PORT" );
         DSDBM_NAT_LAN_IP_ADDRESS = GetField( "DSDBM_NAT_LAN_IP_ADDRESS" );
      }
   }
   public class DSDBM_VIRTUAL_NAT_ENTRIESRow : Row< DSDBM_VIRTUAL_NAT_ENTRIES >
   {
      public int DSDBM_NAT_LIST_MEMBER_SET_ID {
         get { return Parent.DSDBM_NAT_LIST_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_NAT_LIST_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
      }
      /// <summary>
      /// The value is stored as an int. The cast to dsdbm_portType_t does not check its range, so a
      /// stored int with no matching member comes back as an unnamed enum value rather than
      /// throwing.
      /// </summary>
      public dsdbm_portType_t DSDBM_NAT_ENTRY_TYPE {
         get { return (dsdbm_portType_t) Parent.DSDBM_NAT_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_NAT_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int) value); }
      }
      public int DSDBM_NAT_WAN_PORT {
         get { return Parent.DSDBM_NAT_WAN_PORT.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_NAT_WAN_PORT.set_ValueLongUnsafe(RecordNumber, value); }
      }
      public int DSDBM_NAT_LAN_PORT {
         get { return Parent.DSDBM_NAT_LAN_PORT.get_ValueLongUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_NAT_LAN_PORT.set_ValueLongUnsafe(RecordNumber, value); }
      }
      /// <summary>
      /// This uses the NumList accessors, so a whole VLong is passed to or from the field at
      /// RecordNumber instead of one integer.
      /// </summary>
      public ComVectorLib1.VLong DSDBM_NAT_LAN_IP_ADDRESS {
         get { return Parent.DSDBM_NAT_LAN_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber) ; }
         set { Parent.DSDBM_NAT_LAN_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value); }
      }
   }
}
