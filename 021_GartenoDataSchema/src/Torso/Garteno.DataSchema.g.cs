namespace Garteno.DataSchema.Torso
{
    using System;
    using Garteno;
    using Garteno.DataSchema;
    using System.Collections.Generic;
    using System.Linq;
    using Types;

    public class DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONVRow : Row<DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV>
    {
        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE
        /// </summary>
        public dsdbm_p25AddressBookEntry_t DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE { get { return (dsdbm_p25AddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID
        ///
        /// ID in the Personal P25 and Conventional Called ID table.
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID
        ///
        /// ID in the Personal P25 and Conventional TalkGroup table.
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID
        ///
        /// ID in the System Customized System Phone Dial String table.
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:String
        /// PushReference:DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING
        /// </summary>
        public String DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING { get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING.set_ValueStringUnsafe(RecordNumber, value); } }
    }
}
namespace Garteno.DataSchema.Torso
{
    using System;
    using Garteno;
    using Garteno.DataSchema;
    using System.Collections.Generic;
    using System.Linq;
    using Types;

    /// <summary>
    /// Address Book MPT for Link Management Host Virtual Channel
    ///
    /// Value:1801
    /// </summary>
    public class DSDBM_VIRTUAL_ADDRESS_BOOK_MPT : DataSchemaItem<DSDBM_VIRTUAL_ADDRESS_BOOK_MPTRow>
    {
        /// <summary>
        /// Network ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID;//1801.1

        /// <summary>
        /// Address Book Entry ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID;//1801.2

        /// <summary>
        /// Reference ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF;//1801.3

        /// <summary>
        /// Address Book Entry Type
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE;//1801.4

        /// <summary>
        /// Dial String ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING;//1801.5

        /// <summary>
        /// Prefix
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_PREFIX;//1801.6

        /// <summary>
        /// Ident
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_IDENT;//1801.7

        /// <summary>
        /// Number
        ///
        ///VIRTUAL
        ///
        ///Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL;//1801.11

        /// <summary>
        /// 1343 Prefix
        ///
        ///VIRTUAL
        ///
        ///Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL;//1801.13

        /// <summary>
        /// 1343 Fleet
        ///
        ///VIRTUAL
        ///
        ///Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL;//1801.14

        /// <summary>
        /// Announcement Lead
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD;//1801.16

        /// <summary>
        /// Announcement Prefix
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX;//1801.17

        /// <summary>
        /// Announcement Fleet
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET;//1801.18

        /// <summary>
        /// Announcement UIID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_UIID;//1801.19

        /// <summary>
        /// Call Attribute
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE;//1801.20

        /// <summary>
        /// Broadcast Call Stack Allowed
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_MPT_BROADCAST;//1801.21

        /// <summary>
        /// Address Book MPT for Link Management Host Virtual Channel
        /// </summary>
        public DSDBM_VIRTUAL_ADDRESS_BOOK_MPT(Types.IdbPartition partition)
            : base(1801, partition)
        {
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING = GetField("DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING");
            DSDBM_ADDRESS_BOOK_MPT_PREFIX = GetField("DSDBM_ADDRESS_BOOK_MPT_PREFIX");
            DSDBM_ADDRESS_BOOK_MPT_IDENT = GetField("DSDBM_ADDRESS_BOOK_MPT_IDENT");
            DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL");
            DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL");
            DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL");
            DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD");
            DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX");
            DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET");
            DSDBM_ADDRESS_BOOK_MPT_ANN_UIID = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_UIID");
            DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE = GetField("DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE");
            DSDBM_ADDRESS_BOOK_MPT_BROADCAST = GetField("DSDBM_ADDRESS_BOOK_MPT_BROADCAST");
        }
    }

    public class DSDBM_VIRTUAL_ADDRESS_BOOK_MPTRow : Row<DSDBM_VIRTUAL_ADDRESS_BOOK_MPT>
    {
        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID
        ///
        /// Access to the Network ID would be via RX$xWrwLMITxT$. $x is the
        /// link management host's
        /// reference index.
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE
        /// </summary>
        public dsdbm_mptAddressBookEntry_t DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE { get { return (dsdbm_mptAddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value); } }

        /// <summary>
        /// Type:String
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING
        ///
        /// Value of the Dial String - not the ID.
        /// </summary>
        public String DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING.set_ValueStringUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_PREFIX
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_PREFIX { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_IDENT
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_IDENT { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_IDENT.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL
        ///
        /// Extracts only digits from a Dial String, also guards against index out of range
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL
        ///
        /// Extracts only digits from a Dial String, also guards against index out of range
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL
        ///
        /// Extracts only digits from a Dial String, also guards against index out of range
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:String
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX
        /// </summary>
        public String DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX.set_ValueStringUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:String
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET
        /// </summary>
        public String DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET.set_ValueStringUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_ANN_UIID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_MPT_ANN_UIID { get { return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE
        /// </summary>
        public dsdbm_callAttribute_t DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE { get { return (dsdbm_callAttribute_t)Parent.DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE.set_ValueLongUnsafe(RecordNumber, (Int32)value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_MPT_BROADCAST
        /// </summary>
        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_MPT_BROADCAST { get { return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_MPT_BROADCAST.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_MPT_BROADCAST.set_ValueLongUnsafe(RecordNumber, (Int32)value); } }
    }
}
namespace Garteno.DataSchema.Torso
{
    using System;
    using Garteno;
    using Garteno.DataSchema;
    using System.Collections.Generic;
    using System.Linq;
    using Types;

    /// <summary>
    /// Address Book P25 and Conventional for Link Management Host Virtual Channel
    ///
    /// Value:1802
    /// </summary>
    public class DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL : DataSchemaItem<DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUALRow>
    {
        /// <summary>
        /// Address Book P25 and Conventional Entry Ref.
        ///
        ///NOTE - VIRTUAL
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID;//1802.2

        /// <summary>
        /// Address Book P25 and Conventional Entry Type
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE;//1802.4

        /// <summary>
        /// Address Book P25 and Conventional Zone ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID;//1802.5

        /// <summary>
        /// Address Book Channel Group
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP;//1802.6

        /// <summary>
        /// Address Book P25 and Conventional Unit ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID;//1802.7

        /// <summary>
        /// Address Book P25 and Conventional TalkGroup
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP;//1802.8

        /// <summary>
        /// Address Book P25 and Conventional TalkGroup Set ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID;//1802.9

        /// <summary>
        /// Address Book P25 and Conventional Callable ID Set ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID;//1802.10

        /// <summary>
        /// Address Book P25 and Conventional Phone Call ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID;//-

        /// <summary>
        /// Address Book P25 and Conventional Phone Call Set ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID;//-

        /// <summary>
        /// Address Book P25 and Conventional for Link Management Host Virtual Channel
        /// </summary>
        public DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL(Types.IdbPartition partition)
            : base(1802, partition)
        {
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID");
        }
    }

    public class DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUALRow : Row<DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL>
    {
        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE
        /// </summary>
        public dsdbm_p25AddressBookEntry_t DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE { get { return (dsdbm_p25AddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); } }

        /// <summary>
        /// Type:Int
        /// PushReference:DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID
        /// </summary>
        public Int32 DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID { get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
namespace Garteno.DataSchema.Torso
{
    using System;
    using Garteno;
    using Garteno.DataSchema;
    using System.Collections.Generic;
    using System.Linq;
    using Types;

    /// <summary>
    /// Channel Interface Virtual Fields
    ///
    /// Contains virtual fields which pertain only to the Link Management Host
    ///
    /// Value:1803
    /// </summary>
    public class DSDBM_GLOBAL_PRESETS_VIRTUAL : DataSchemaItem<DSDBM_GLOBAL_PRESETS_VIRTUALRow>
    {
        /// <summary>
        /// Channel Type
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CHANNEL_TYPE;//1803.1

        /// <summary>
        /// Default Channel
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL;//1803.2

        /// <summary>
        /// Signalling Type
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE;//1803.3

        /// <summary>
        /// Reference ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_REF_ITEM_ID;//1803.5

        /// <summary>
        /// Global Preset Status Value - points to the value for the Status Item with
        /// a specific ID, OR GRI status when this field is the Global Status Presets table
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_STATUS_VALUE;//1803.7

        /// <summary>
        /// Address Book Entry ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID;//1803.11

        /// <summary>
        /// Network ID
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_NETWORK_ID;//1803.12

        /// <summary>
        /// Zone
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_ZONE;//1803.13

        /// <summary>
        /// Global Preset Status Value Virtual - calumniated for the String representation of Status Value.
        ///
        /// Fallback to the actual 16-bit hex string of Status Value if no Meaning Code
        /// Meaning Code attached, otherwise interpret it as an unsigned int
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL;//1803.23

        /// <summary>
        /// Channel Group
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CHAN_GROUP;//1803.25

        /// <summary>
        /// CodePlug Call sequence
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CALL_SEQUENCE;//1803.27

        /// <summary>
        /// RMt link connection sequence.
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_REPEATER_BURST;//1803.28

        /// <summary>
        /// Rmt link connection sequence.
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CALLER_ID_BURST;//1803.29

        /// <summary>
        /// RMT caller ID send sequence.
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_TX_CALL_BURST;//1803.30

        /// <summary>
        /// Rmt Call sequence.
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_STATUS_BURST;//1803.31

        /// <summary>
        /// CodePlug Line Capture Sequence
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_LINE_CAPTURE;//1803.32

        /// <summary>
        /// CodePlug Link Establishment Sequence
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE;//1803.33

        /// <summary>
        /// CodePlug Line Release Sequence
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_LINE_RELEASE;//1803.34

        /// <summary>
        /// CodePlug DTMF Sequence
        /// Type:IdbField
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE;//1803.35

        /// <summary>
        /// Channel Interface Virtual Fields
        ///
        /// Contains virtual fields which pertain only to the Link Management Host
        ///
        /// </summary>
        public DSDBM_GLOBAL_PRESETS_VIRTUAL(Types.IdbPartition partition)
            : base(1803, partition)
        {
            DSDBM_GLOBAL_PRESET_CHANNEL_TYPE = GetField("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE");
            DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL = GetField("DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL");
            DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE = GetField("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE");
            DSDBM_GLOBAL_PRESET_REF_ITEM_ID = GetField("DSDBM_GLOBAL_PRESET_REF_ITEM_ID");
            DSDBM_GLOBAL_PRESET_STATUS_VALUE = GetField("DSDBM_GLOBAL_PRESET_STATUS_VALUE");
            DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID = GetField("DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID");
            DSDBM_GLOBAL_PRESET_NETWORK_ID = GetField("DSDBM_GLOBAL_PRESET_NETWORK_ID");
            DSDBM_GLOBAL_PRESET_ZONE = GetField("DSDBM_GLOBAL_PRESET_ZONE");
            DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL = GetField("DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL");
            DSDBM_GLOBAL_PRESET_CHAN_GROUP = GetField("DSDBM_GLOBAL_PRESET_CHAN_GROUP");
            DSDBM_GLOBAL_PRESET_CALL_SEQUENCE = GetField("DSDBM_GLOBAL_PRESET_CALL_SEQUENCE");
            DSDBM_GLOBAL_PRESET_REPEATER_BURST = GetField("RepeaterBurstSeq");
            DSDBM_GLOBAL_PRESET_CALLER_ID_BURST = GetField("CallerIDBurstSeq");
            DSDBM_GLOBAL_PRESET_TX_CALL_BURST = GetField("TXCallBurstSeq");
            DSDBM_GLOBAL_PRESET_STATUS_BURST = GetField("StatusBurstSeq");
            DSDBM_GLOBAL_PRESET_LINE_CAPTURE = GetField("DSDBM_GLOBAL_PRESET_LINE_CAPTURE");
            DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE = GetField("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE");
            DSDBM_GLOBAL_PRESET_LINE_RELEASE = GetField("DSDBM_GLOBAL_PRESET_LINE_RELEASE");
            DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE = GetField("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE");
        }
    }
}
