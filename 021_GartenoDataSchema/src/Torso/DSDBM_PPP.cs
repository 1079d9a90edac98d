/*
 * Defines the PPP configuration table and its typed row view. DSDBM_PPP passes a fixed number and
 * the partition to the DataSchemaItem base, then resolves each column once by name into a readonly
 * IdbField handle. DSDBM_PPPRow holds no values of its own. Each property goes through Parent to
 * one of those handles and reads or writes the entry at the row's RecordNumber. Values are
 * converted on the way: casts for enum-typed columns, num-list accessors for VLong columns, and
 * plain int for the rest. Adding a column therefore needs three changes: a field declared here, a
 * GetField line in the constructor, and a matching row property.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso
{
    using System;
    using ComVectorLib1;
    using Types;
    
    /// <summary>
    /// Type-safe schema Row.
    /// Represents Definition of an individual database table.
    /// </summary>
    public class DSDBM_PPP : DataSchemaItem<DSDBM_PPPRow> {
        
        /// <summary>
        /// Each handle is set only by the constructor and shared by every DSDBM_PPPRow whose Parent
        /// is this table.
        /// </summary>
        public readonly IdbField DSDBM_PPP_SERIAL_PORT;
        
        public readonly IdbField DSDBM_PPP_SERIAL_PORT_BAUD_RATE;
        
        public readonly IdbField DSDBM_PPP_SERIAL_PORT_ENABLED;
        
        public readonly IdbField DSDBM_NETWORK_PPP_IP_ADDRESS;
        
        public readonly IdbField DSDBM_NETWORK_MDT_IP_ADDRESS;
        
        public readonly IdbField DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL;
        
        public readonly IdbField DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO;
        
        public readonly IdbField DSDBM_PPP_TRU_PROFILE_ID;
        
        public readonly IdbField DSDBM_PPP_TRU_PROFILE_RECORD;
        
        public readonly IdbField DSDBM_PPP_LCP_ECHO_RATE;
        
        /// <summary>
        /// Four numbered int columns sit beside the VLong address field above. They are separate
        /// schema columns, and writing one here does not update the others.
        /// </summary>
        public readonly IdbField DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1;
        
        public readonly IdbField DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2;
        
        public readonly IdbField DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3;
        
        public readonly IdbField DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4;
        
        public readonly IdbField DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1;
        
        public readonly IdbField DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2;
        
        public readonly IdbField DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3;
        
        public readonly IdbField DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4;
        
        /// <summary>
        /// The base constructor runs first, as C# requires, so GetField below operates on an
        /// already set-up table. Unlike the GPS table, every schema string here equals its member
        /// name.
        /// </summary>
        public DSDBM_PPP(IdbPartition partition) : 
                base(236, partition) {
            // Because each string matches its member name, a name can be renamed consistently only
            // if both the member and the string change together; otherwise the binding to the
            // column breaks.
            this.DSDBM_PPP_SERIAL_PORT = this.GetField("DSDBM_PPP_SERIAL_PORT");
            this.DSDBM_PPP_SERIAL_PORT_BAUD_RATE = this.GetField("DSDBM_PPP_SERIAL_PORT_BAUD_RATE");
            this.DSDBM_PPP_SERIAL_PORT_ENABLED = this.GetField("DSDBM_PPP_SERIAL_PORT_ENABLED");
            this.DSDBM_NETWORK_PPP_IP_ADDRESS = this.GetField("DSDBM_NETWORK_PPP_IP_ADDRESS");
            this.DSDBM_NETWORK_MDT_IP_ADDRESS = this.GetField("DSDBM_NETWORK_MDT_IP_ADDRESS");
            this.DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL = this.GetField("DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL");
            this.DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO = this.GetField("DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO");
            this.DSDBM_PPP_TRU_PROFILE_ID = this.GetField("DSDBM_PPP_TRU_PROFILE_ID");
            this.DSDBM_PPP_TRU_PROFILE_RECORD = this.GetField("DSDBM_PPP_TRU_PROFILE_RECORD");
            this.DSDBM_PPP_LCP_ECHO_RATE = this.GetField("DSDBM_PPP_LCP_ECHO_RATE");
            this.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1 = this.GetField("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1");
            this.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2 = this.GetField("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2");
            this.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3 = this.GetField("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3");
            this.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4 = this.GetField("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4");
            this.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1 = this.GetField("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1");
            this.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2 = this.GetField("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2");
            this.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3 = this.GetField("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3");
            this.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4 = this.GetField("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4");
        }
    }
    
    /// <summary>
    /// Type-safe schema Row.
    /// Represents Definition of an individual database table.
    /// </summary>
    public class DSDBM_PPPRow : Row<DSDBM_PPP>
    {
        /// <summary>
        /// The stored int is cast to dsdbm_portId_t on read and back to Int32 on write. As with any
        /// C# enum cast, values that are not defined members pass through without error.
        /// </summary>
        public dsdbm_portId_t DSDBM_PPP_SERIAL_PORT
        { 
			get
			{
				return (dsdbm_portId_t)this.Parent.DSDBM_PPP_SERIAL_PORT.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_SERIAL_PORT.set_ValueLongUnsafe(this.RecordNumber,(System.Int32)value);
			} 
		}

        /// <summary>
        /// The baud rate is stored as the enum's integer value, not as a rate in bits per second,
        /// and is reinterpreted through hwscom_baudRate_t by the cast.
        /// </summary>
        public hwscom_baudRate_t DSDBM_PPP_SERIAL_PORT_BAUD_RATE
        { 
			get
			{
				return (hwscom_baudRate_t)this.Parent.DSDBM_PPP_SERIAL_PORT_BAUD_RATE.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_SERIAL_PORT_BAUD_RATE.set_ValueLongUnsafe(this.RecordNumber,(System.Int32)value);
			} 
		}

        /// <summary>
        /// The same dsdbm_enable_t cast pattern is used for the ICMP echo switch further down.
        /// </summary>
        public dsdbm_enable_t DSDBM_PPP_SERIAL_PORT_ENABLED
        { 
			get
			{
				return (dsdbm_enable_t)this.Parent.DSDBM_PPP_SERIAL_PORT_ENABLED.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_SERIAL_PORT_ENABLED.set_ValueLongUnsafe(this.RecordNumber,(System.Int32)value);
			} 
		}

        /// <summary>
        /// Uses the num-list accessors, so the whole VLong is read or replaced in one call instead
        /// of element by element.
        /// </summary>
        public VLong DSDBM_NETWORK_PPP_IP_ADDRESS
        { 
			get
			{
				return this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS.get_ValueNumListUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS.set_ValueNumListUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// The same num-list pattern as the PPP address, applied to its own column.
        /// </summary>
        public VLong DSDBM_NETWORK_MDT_IP_ADDRESS
        { 
			get
			{
				return this.Parent.DSDBM_NETWORK_MDT_IP_ADDRESS.get_ValueNumListUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_MDT_IP_ADDRESS.set_ValueNumListUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// The flow-control setting goes through the same int-to-enum cast pair as the port and
        /// baud-rate settings.
        /// </summary>
        public hwscom_flowControl_t DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL
        { 
			get
			{
				return (hwscom_flowControl_t)this.Parent.DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL.set_ValueLongUnsafe(this.RecordNumber,(System.Int32)value);
			} 
		}

        public dsdbm_enable_t DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO
        { 
			get
			{
				return (dsdbm_enable_t)this.Parent.DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO.set_ValueLongUnsafe(this.RecordNumber,(System.Int32)value);
			} 
		}

        /// <summary>
        /// Plain int columns need no cast: the value from get_ValueLongUnsafe is returned as is,
        /// and the setter hands the int straight to the field.
        /// </summary>
        public int DSDBM_PPP_TRU_PROFILE_ID
        { 
			get
			{
				return this.Parent.DSDBM_PPP_TRU_PROFILE_ID.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_TRU_PROFILE_ID.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_PPP_TRU_PROFILE_RECORD
        { 
			get
			{
				return this.Parent.DSDBM_PPP_TRU_PROFILE_RECORD.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_TRU_PROFILE_RECORD.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_PPP_LCP_ECHO_RATE
        { 
			get
			{
				return this.Parent.DSDBM_PPP_LCP_ECHO_RATE.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PPP_LCP_ECHO_RATE.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// Each numbered part reads and writes its own column at this row's RecordNumber. Changing
        /// one part leaves DSDBM_NETWORK_PPP_IP_ADDRESS and the other parts as they were.
        /// </summary>
        public int DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1
        { 
			get
			{
				return this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2
        { 
			get
			{
				return this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3
        { 
			get
			{
				return this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4
        { 
			get
			{
				return this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// The VIRTUAL-prefixed parts pair with the MDT address, but they are bound to their own
        /// columns, just like the PPP parts above.
        /// </summary>
        public int DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1
        { 
			get
			{
				return this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2
        { 
			get
			{
				return this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3
        { 
			get
			{
				return this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// The last of the four MDT parts, following the same pass-through pattern as NUM1 to NUM3.
        /// </summary>
        public int DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4
        { 
			get
			{
				return this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}
    }
}
