/*
 * Gives typed access to a set of tables stored in one IdbPartition. Head keeps that partition and
 * lends it to a wrapper for each table, creating each wrapper the first time its property is read
 * and returning the same one afterwards. Each table wrapper derives from DataSchemaItem, passes
 * its own numeric argument and the partition to the base, and looks up its column handles by name
 * with GetField in its constructor. Each row class derives from Row and reads or writes a single
 * record, whose slot is RecordNumber, through the column handles held by its Parent table. Values
 * in the row classes are stored as int or string and cast to the typed form on every read.
 */
using XpaCore;
using System;

using Types;


namespace Garteno.DataSchema
{
	namespace Head
	{
		/// <summary>
		/// Entry point for the tables in one partition: one Head per partition, with one cached
		/// wrapper per table type, so repeated property reads on the same Head share state rather
		/// than building new wrappers.
		/// </summary>
		public class Head
		{
			/// <summary>
			/// Set once by the constructor and handed unchanged to every table wrapper this Head
			/// creates, so all wrappers from one Head work on the same partition.
			/// </summary>
			private IdbPartition      _partition;
			/// <summary>
			/// Every cache field starts as null and is filled only by its matching property getter;
			/// no other code in this class writes to these fields.
			/// </summary>
			private DSDBM_ANNUNCIATOR_INDICATOR _DSDBM_ANNUNCIATOR_INDICATOR = null;
			private DSDBM_MENU_ENTRY_POINTS _DSDBM_MENU_ENTRY_POINTS = null;
			private DSDBM_MENU_STRUCTURE _DSDBM_MENU_STRUCTURE = null;
			private DSDBM_UI_FK_PROXY_ASSOCIATION _DSDBM_UI_FK_PROXY_ASSOCIATION = null;
			private DSDBM_FN_KEY _DSDBM_FN_KEY = null;
			private DSDBM_PROGRAMMABLE_ACTION _DSDBM_PROGRAMMABLE_ACTION = null;
			private DSDBM_PTTOPERATION _DSDBM_PTTOPERATION = null;
			private DSDBM_SPECS _DSDBM_SPECS = null;
			private DSDBM_UI _DSDBM_UI = null;
			private DSDBM_GPS_DISPLAY_OPTIONS _DSDBM_GPS_DISPLAY_OPTIONS = null;
			private DSDBM_MENU_TITLE_STRINGS _DSDBM_MENU_TITLE_STRINGS = null;
			private DSDBM_SOFTKEY_STRINGS _DSDBM_SOFTKEY_STRINGS = null;
			private DSDBM_IDLE_DISPLAY_BEHAVIOUR _DSDBM_IDLE_DISPLAY_BEHAVIOUR = null;
			private DSDBM_DIALLING _DSDBM_DIALLING = null;
			private DSDBM_SECURITY_LOCK _DSDBM_SECURITY_LOCK = null;
			private DSDBM_USER_PROGRAMMABILITY_LOCK _DSDBM_USER_PROGRAMMABILITY_LOCK = null;
			private DSDBM_MULTIPLE_REMOTE_DEVICES _DSDBM_MULTIPLE_REMOTE_DEVICES = null;
			private DSDBM_INFO_STRINGS _DSDBM_INFO_STRINGS = null;
			private DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR _DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR = null;
			private DSDBM_GPS_UTM_DEFINITIONS _DSDBM_GPS_UTM_DEFINITIONS = null;
			private DSDBM_LONEWORKER_CONFIGURATION _DSDBM_LONEWORKER_CONFIGURATION = null;
			private DSDBM_CONTROL_HEAD_CLOCK_SHIFTER _DSDBM_CONTROL_HEAD_CLOCK_SHIFTER = null;
			private DSDBM_KEYPAD_LOCK_SETTINGS _DSDBM_KEYPAD_LOCK_SETTINGS = null;
			private DSDBM_MENU_STRUCTURE_CONVENTIONAL _DSDBM_MENU_STRUCTURE_CONVENTIONAL = null;
			private DSDBM_MENU_STRUCTURE_TRUNKED _DSDBM_MENU_STRUCTURE_TRUNKED = null;
			private DSDBM_MENU_STRUCTURE_POPUPS _DSDBM_MENU_STRUCTURE_POPUPS = null;
			private DSDBM_MENU_STRUCTURE_APCO _DSDBM_MENU_STRUCTURE_APCO = null;
			private DSDBM_UTM_ELLIPSOID_LOOKUP _DSDBM_UTM_ELLIPSOID_LOOKUP = null;
			private DSDBM_UTM_MERCATOR_LOOKUP _DSDBM_UTM_MERCATOR_LOOKUP = null;
			private DSDBM_APCO_GLOBAL_SETTINGS _DSDBM_APCO_GLOBAL_SETTINGS = null;

			/// <summary>
			/// Only stores the reference and builds no tables, so constructing a Head does no table
			/// work. The partition is not checked here, so whatever is passed reaches every wrapper
			/// constructor later on.
			/// </summary>
			public Head(IdbPartition partition)
			{
				_partition = partition;
			}

			public DSDBM_ANNUNCIATOR_INDICATOR DSDBM_ANNUNCIATOR_INDICATOR
			{
				get
				{
					// Lazy creation: on the first read of, say, head.DSDBM_ANNUNCIATOR_INDICATOR
					// the field is null, so a wrapper is built and stored; every later read skips
					// this branch and returns that same instance. No setter exists, so the cached
					// wrapper is never replaced for the life of the Head.
					if (_DSDBM_ANNUNCIATOR_INDICATOR == null)
					{
						// The table's constructor runs here, so its GetField lookups happen on
						// first access rather than when the Head is created.
						_DSDBM_ANNUNCIATOR_INDICATOR = new DSDBM_ANNUNCIATOR_INDICATOR(_partition);
					}
					return _DSDBM_ANNUNCIATOR_INDICATOR;
				}
			}

			public DSDBM_MENU_ENTRY_POINTS DSDBM_MENU_ENTRY_POINTS
			{
				get
				{
					if (_DSDBM_MENU_ENTRY_POINTS == null)
					{
						_DSDBM_MENU_ENTRY_POINTS = new DSDBM_MENU_ENTRY_POINTS(_partition);
					}
					return _DSDBM_MENU_ENTRY_POINTS;
				}
			}

			/// <summary>
			/// This wrapper is a different type, with its own cache, from the CONVENTIONAL,
			/// TRUNKED, POPUPS and APCO menu structure wrappers below. Reading one of them does not
			/// create or affect any of the others.
			/// </summary>
			public DSDBM_MENU_STRUCTURE DSDBM_MENU_STRUCTURE
			{
				get
				{
					if (_DSDBM_MENU_STRUCTURE == null)
					{
						_DSDBM_MENU_STRUCTURE = new DSDBM_MENU_STRUCTURE(_partition);
					}
					return _DSDBM_MENU_STRUCTURE;
				}
			}

			public DSDBM_UI_FK_PROXY_ASSOCIATION DSDBM_UI_FK_PROXY_ASSOCIATION
			{
				get
				{
					if (_DSDBM_UI_FK_PROXY_ASSOCIATION == null)
					{
						_DSDBM_UI_FK_PROXY_ASSOCIATION = new DSDBM_UI_FK_PROXY_ASSOCIATION(_partition);
					}
					return _DSDBM_UI_FK_PROXY_ASSOCIATION;
				}
			}

			public DSDBM_FN_KEY DSDBM_FN_KEY
			{
				get
				{
					if (_DSDBM_FN_KEY == null)
					{
						_DSDBM_FN_KEY = new DSDBM_FN_KEY(_partition);
					}
					return _DSDBM_FN_KEY;
				}
			}

			public DSDBM_PROGRAMMABLE_ACTION DSDBM_PROGRAMMABLE_ACTION
			{
				get
				{
					if (_DSDBM_PROGRAMMABLE_ACTION == null)
					{
						_DSDBM_PROGRAMMABLE_ACTION = new DSDBM_PROGRAMMABLE_ACTION(_partition);
					}
					return _DSDBM_PROGRAMMABLE_ACTION;
				}
			}

			public DSDBM_PTTOPERATION DSDBM_PTTOPERATION
			{
				get
				{
					if (_DSDBM_PTTOPERATION == null)
					{
						_DSDBM_PTTOPERATION = new DSDBM_PTTOPERATION(_partition);
					}
					return _DSDBM_PTTOPERATION;
				}
			}

			public DSDBM_SPECS DSDBM_SPECS
			{
				get
				{
					if (_DSDBM_SPECS == null)
					{
						_DSDBM_SPECS = new DSDBM_SPECS(_partition);
					}
					return _DSDBM_SPECS;
				}
			}

			public DSDBM_UI DSDBM_UI
			{
				get
				{
					if (_DSDBM_UI == null)
					{
						_DSDBM_UI = new DSDBM_UI(_partition);
					}
					return _DSDBM_UI;
				}
			}

			public DSDBM_GPS_DISPLAY_OPTIONS DSDBM_GPS_DISPLAY_OPTIONS
			{
				get
				{
					if (_DSDBM_GPS_DISPLAY_OPTIONS == null)
					{
						_DSDBM_GPS_DISPLAY_OPTIONS = new DSDBM_GPS_DISPLAY_OPTIONS(_partition);
					}
					return _DSDBM_GPS_DISPLAY_OPTIONS;
				}
			}

			public DSDBM_MENU_TITLE_STRINGS DSDBM_MENU_TITLE_STRINGS
			{
				get
				{
					if (_DSDBM_MENU_TITLE_STRINGS == null)
					{
						_DSDBM_MENU_TITLE_STRINGS = new DSDBM_MENU_TITLE_STRINGS(_partition);
					}
					return _DSDBM_MENU_TITLE_STRINGS;
				}
			}

			public DSDBM_SOFTKEY_STRINGS DSDBM_SOFTKEY_STRINGS
			{
				get
				{
					if (_DSDBM_SOFTKEY_STRINGS == null)
					{
						_DSDBM_SOFTKEY_STRINGS = new DSDBM_SOFTKEY_STRINGS(_partition);
					}
					return _DSDBM_SOFTKEY_STRINGS;
				}
			}

			public DSDBM_IDLE_DISPLAY_BEHAVIOUR DSDBM_IDLE_DISPLAY_BEHAVIOUR
			{
				get
				{
					if (_DSDBM_IDLE_DISPLAY_BEHAVIOUR == null)
					{
						_DSDBM_IDLE_DISPLAY_BEHAVIOUR = new DSDBM_IDLE_DISPLAY_BEHAVIOUR(_partition);
					}
					return _DSDBM_IDLE_DISPLAY_BEHAVIOUR;
				}
			}

			public DSDBM_DIALLING DSDBM_DIALLING
			{
				get
				{
					if (_DSDBM_DIALLING == null)
					{
						_DSDBM_DIALLING = new DSDBM_DIALLING(_partition);
					}
					return _DSDBM_DIALLING;
				}
			}

			public DSDBM_SECURITY_LOCK DSDBM_SECURITY_LOCK
			{
				get
				{
					if (_DSDBM_SECURITY_LOCK == null)
					{
						_DSDBM_SECURITY_LOCK = new DSDBM_SECURITY_LOCK(_partition);
					}
					return _DSDBM_SECURITY_LOCK;
				}
			}

			public DSDBM_USER_PROGRAMMABILITY_LOCK DSDBM_USER_PROGRAMMABILITY_LOCK
			{
				get
				{
					if (_DSDBM_USER_PROGRAMMABILITY_LOCK == null)
					{
						_DSDBM_USER_PROGRAMMABILITY_LOCK = new DSDBM_USER_PROGRAMMABILITY_LOCK(_partition);
					}
					return _DSDBM_USER_PROGRAMMABILITY_LOCK;
				}
			}

			public DSDBM_MULTIPLE_REMOTE_DEVICES DSDBM_MULTIPLE_REMOTE_DEVICES
			{
				get
				{
					if (_DSDBM_MULTIPLE_REMOTE_DEVICES == null)
					{
						_DSDBM_MULTIPLE_REMOTE_DEVICES = new DSDBM_MULTIPLE_REMOTE_DEVICES(_partition);
					}
					return _DSDBM_MULTIPLE_REMOTE_DEVICES;
				}
			}

			public DSDBM_INFO_STRINGS DSDBM_INFO_STRINGS
			{
				get
				{
					if (_DSDBM_INFO_STRINGS == null)
					{
						_DSDBM_INFO_STRINGS = new DSDBM_INFO_STRINGS(_partition);
					}
					return _DSDBM_INFO_STRINGS;
				}
			}

			public DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR
			{
				get
				{
					if (_DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR == null)
					{
						_DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR = new DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR(_partition);
					}
					return _DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR;
				}
			}

			public DSDBM_GPS_UTM_DEFINITIONS DSDBM_GPS_UTM_DEFINITIONS
			{
				get
				{
					if (_DSDBM_GPS_UTM_DEFINITIONS == null)
					{
						_DSDBM_GPS_UTM_DEFINITIONS = new DSDBM_GPS_UTM_DEFINITIONS(_partition);
					}
					return _DSDBM_GPS_UTM_DEFINITIONS;
				}
			}

			public DSDBM_LONEWORKER_CONFIGURATION DSDBM_LONEWORKER_CONFIGURATION
			{
				get
				{
					if (_DSDBM_LONEWORKER_CONFIGURATION == null)
					{
						_DSDBM_LONEWORKER_CONFIGURATION = new DSDBM_LONEWORKER_CONFIGURATION(_partition);
					}
					return _DSDBM_LONEWORKER_CONFIGURATION;
				}
			}

			public DSDBM_CONTROL_HEAD_CLOCK_SHIFTER DSDBM_CONTROL_HEAD_CLOCK_SHIFTER
			{
				get
				{
					if (_DSDBM_CONTROL_HEAD_CLOCK_SHIFTER == null)
					{
						_DSDBM_CONTROL_HEAD_CLOCK_SHIFTER = new DSDBM_CONTROL_HEAD_CLOCK_SHIFTER(_partition);
					}
					return _DSDBM_CONTROL_HEAD_CLOCK_SHIFTER;
				}
			}

			public DSDBM_KEYPAD_LOCK_SETTINGS DSDBM_KEYPAD_LOCK_SETTINGS
			{
				get
				{
					if (_DSDBM_KEYPAD_LOCK_SETTINGS == null)
					{
						_DSDBM_KEYPAD_LOCK_SETTINGS = new DSDBM_KEYPAD_LOCK_SETTINGS(_partition);
					}
					return _DSDBM_KEYPAD_LOCK_SETTINGS;
				}
			}

			/// <summary>
			/// Follows the same create-once pattern as the other getters. Because each property
			/// checks only its own field, a caller that touches only a few tables never builds the
			/// rest.
			/// </summary>
			public DSDBM_MENU_STRUCTURE_CONVENTIONAL DSDBM_MENU_STRUCTURE_CONVENTIONAL
			{
				get
				{
					if (_DSDBM_MENU_STRUCTURE_CONVENTIONAL == null)
					{
						_DSDBM_MENU_STRUCTURE_CONVENTIONAL = new DSDBM_MENU_STRUCTURE_CONVENTIONAL(_partition);
					}
					return _DSDBM_MENU_STRUCTURE_CONVENTIONAL;
				}
			}

			public DSDBM_MENU_STRUCTURE_TRUNKED DSDBM_MENU_STRUCTURE_TRUNKED
			{
				get
				{
					if (_DSDBM_MENU_STRUCTURE_TRUNKED == null)
					{
						_DSDBM_MENU_STRUCTURE_TRUNKED = new DSDBM_MENU_STRUCTURE_TRUNKED(_partition);
					}
					return _DSDBM_MENU_STRUCTURE_TRUNKED;
				}
			}

			public DSDBM_MENU_STRUCTURE_POPUPS DSDBM_MENU_STRUCTURE_POPUPS
			{
				get
				{
					if (_DSDBM_MENU_STRUCTURE_POPUPS == null)
					{
						_DSDBM_MENU_STRUCTURE_POPUPS = new DSDBM_MENU_STRUCTURE_POPUPS(_partition);
					}
					return _DSDBM_MENU_STRUCTURE_POPUPS;
				}
			}

			public DSDBM_MENU_STRUCTURE_APCO DSDBM_MENU_STRUCTURE_APCO
			{
				get
				{
					if (_DSDBM_MENU_STRUCTURE_APCO == null)
					{
						_DSDBM_MENU_STRUCTURE_APCO = new DSDBM_MENU_STRUCTURE_APCO(_partition);
					}
					return _DSDBM_MENU_STRUCTURE_APCO;
				}
			}

			public DSDBM_UTM_ELLIPSOID_LOOKUP DSDBM_UTM_ELLIPSOID_LOOKUP
			{
				get
				{
					if (_DSDBM_UTM_ELLIPSOID_LOOKUP == null)
					{
						_DSDBM_UTM_ELLIPSOID_LOOKUP = new DSDBM_UTM_ELLIPSOID_LOOKUP(_partition);
					}
					return _DSDBM_UTM_ELLIPSOID_LOOKUP;
				}
			}

			public DSDBM_UTM_MERCATOR_LOOKUP DSDBM_UTM_MERCATOR_LOOKUP
			{
				get
				{
					if (_DSDBM_UTM_MERCATOR_LOOKUP == null)
					{
						_DSDBM_UTM_MERCATOR_LOOKUP = new DSDBM_UTM_MERCATOR_LOOKUP(_partition);
					}
					return _DSDBM_UTM_MERCATOR_LOOKUP;
				}
			}

			/// <summary>
			/// Last of the cached wrappers. A new table added to this class needs a
			/// null-initialised field and a getter of the same shape, or it will not be reachable
			/// through Head.
			/// </summary>
			public DSDBM_APCO_GLOBAL_SETTINGS DSDBM_APCO_GLOBAL_SETTINGS
			{
				get
				{
					if (_DSDBM_APCO_GLOBAL_SETTINGS == null)
					{
						_DSDBM_APCO_GLOBAL_SETTINGS = new DSDBM_APCO_GLOBAL_SETTINGS(_partition);
					}
					return _DSDBM_APCO_GLOBAL_SETTINGS;
				}
			}
		}

		//
		// DSDBM_ANNUNCIATOR_INDICATOR table.
		//
		public class DSDBM_ANNUNCIATOR_INDICATOR : DataSchemaItem<DSDBM_ANNUNCIATOR_INDICATORRow>
		{
			public readonly IdbField DSDBM_ANNUNCIATOR_INDICATOR_MODE;
			public readonly IdbField DSDBM_ANNUNCIATOR_INDICATOR_DURATION;
			public readonly IdbField DSDBM_ANNUNCIATOR_INDICATOR_NUMBER;


			/// <summary>
			/// The 3 given to the base together with the partition is specific to this table; the
			/// other wrappers here pass 4, 5, 14 and 15. These values go to DataSchemaItem
			/// unchanged, so each wrapper must keep its own.
			/// </summary>
			public DSDBM_ANNUNCIATOR_INDICATOR(IdbPartition partition)
				: base(3, partition)
			{
				// The strings passed to GetField are the names that are looked up, and here they
				// differ from the C# member names. Renaming a readonly field therefore does not
				// change which column it binds to, but editing the string does.
				DSDBM_ANNUNCIATOR_INDICATOR_MODE = GetField("AnnunciatorMode");
				DSDBM_ANNUNCIATOR_INDICATOR_DURATION = GetField("AnnunciatorDuration");
				DSDBM_ANNUNCIATOR_INDICATOR_NUMBER = GetField("AnnunciatorNumber");
			}
		}

		/// <summary>
		/// Has no storage of its own: each property goes to Parent, the table wrapper, and uses
		/// RecordNumber to pick the record, so two row objects with the same RecordNumber and
		/// Parent see the same data.
		/// </summary>
		public class DSDBM_ANNUNCIATOR_INDICATORRow : Row<DSDBM_ANNUNCIATOR_INDICATOR>
		{
			/// <summary>
			/// Annunciator operational mode 
			/// </summary>
			public uicmin_annunciatorModeId_t DSDBM_ANNUNCIATOR_INDICATOR_MODE
            {
				get
				{
					// The column is read as an int and cast to the typed value. A stored 2, for
					// example, comes back as that type's value 2, with no check here that it is a
					// defined value.
					return (uicmin_annunciatorModeId_t)Parent.DSDBM_ANNUNCIATOR_INDICATOR_MODE.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					// Writing reverses the read: the typed value is cast to int and written
					// through the parent's column handle at this record.
					Parent.DSDBM_ANNUNCIATOR_INDICATOR_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
			/// <summary>
			/// Duration of annunciator indications 
			/// </summary>
			public int DSDBM_ANNUNCIATOR_INDICATOR_DURATION
            {
				get
				{
					// A plain int passed straight through in both directions, so any int,
					// negatives included, is written and read unchanged by this code.
					return Parent.DSDBM_ANNUNCIATOR_INDICATOR_DURATION.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_ANNUNCIATOR_INDICATOR_DURATION.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// Annunciator number 
			/// </summary>
			public uicmin_annunciatorId_t DSDBM_ANNUNCIATOR_INDICATOR_NUMBER
            {
				get
				{
					return (uicmin_annunciatorId_t)Parent.DSDBM_ANNUNCIATOR_INDICATOR_NUMBER.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_ANNUNCIATOR_INDICATOR_NUMBER.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
		} // DSDBM_ANNUNCIATOR_INDICATOR table

		//
		// DSDBM_MENU_ENTRY_POINTS table.
		//
		public class DSDBM_MENU_ENTRY_POINTS : DataSchemaItem<DSDBM_MENU_ENTRY_POINTSRow>
		{
			public readonly IdbField DSDBM_MENU_ENTRY_POINT_MODE;
			public readonly IdbField DSDBM_MENU_ENTRY_POINT_ID;
			public readonly IdbField DSDBM_MENU_ENTRY_POINT;
			public readonly IdbField DSDBM_MENU_ENTRY_POINT_VIRTUAL;
			public readonly IdbField DSDBM_MENU_STRING;
			public readonly IdbField DSDBM_MENU_LABEL_ID;


			/// <summary>
			/// Gets its own base argument, 4. Here every GetField string is identical to the member
			/// name it fills, unlike the annunciator table.
			/// </summary>
			public DSDBM_MENU_ENTRY_POINTS(IdbPartition partition)
				: base(4, partition)
			{
				DSDBM_MENU_ENTRY_POINT_MODE = GetField("DSDBM_MENU_ENTRY_POINT_MODE");
				DSDBM_MENU_ENTRY_POINT_ID = GetField("DSDBM_MENU_ENTRY_POINT_ID");
				DSDBM_MENU_ENTRY_POINT = GetField("DSDBM_MENU_ENTRY_POINT");
				DSDBM_MENU_ENTRY_POINT_VIRTUAL = GetField("DSDBM_MENU_ENTRY_POINT_VIRTUAL");
				DSDBM_MENU_STRING = GetField("DSDBM_MENU_STRING");
				DSDBM_MENU_LABEL_ID = GetField("DSDBM_MENU_LABEL_ID");
			}
		}

		/// <summary>
		/// Row view of one menu entry point record. The typed properties cast through int, and the
		/// plain int and string properties pass values through unchanged.
		/// </summary>
		public class DSDBM_MENU_ENTRY_POINTSRow : Row<DSDBM_MENU_ENTRY_POINTS>
		{
			/// <summary>
			/// Operation mode of the MS 
			/// </summary>
			public rdclcm_uiOpMode_t DSDBM_MENU_ENTRY_POINT_MODE
            {
				get
				{
					return (rdclcm_uiOpMode_t)Parent.DSDBM_MENU_ENTRY_POINT_MODE.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_ENTRY_POINT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
			/// <summary>
			/// Window id of root of actual entry point 
			/// </summary>
			public uichwm_menuActionId_t DSDBM_MENU_ENTRY_POINT_ID
            {
				get
				{
					return (uichwm_menuActionId_t)Parent.DSDBM_MENU_ENTRY_POINT_ID.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_ENTRY_POINT_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
			/// <summary>
			/// Index to root entry in the menu structure list where the menu 
			/// navigation should start from. 
			/// </summary>
			public int DSDBM_MENU_ENTRY_POINT
            {
				get
				{
					// Kept as a raw int. Going by the summary above, it refers to an entry in the
					// menu structure table, but nothing in this code checks that the value is in
					// range there.
					return Parent.DSDBM_MENU_ENTRY_POINT.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_ENTRY_POINT.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// A plain int column with no cast, read and written exactly like
			/// DSDBM_MENU_ENTRY_POINT but through its own field handle.
			/// </summary>
			public int DSDBM_MENU_ENTRY_POINT_VIRTUAL
            {
				get
				{
					return Parent.DSDBM_MENU_ENTRY_POINT_VIRTUAL.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_ENTRY_POINT_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// Menu string label, used for the case when the label is defined 
			/// via string. It should be ignored when the menu label id is 
			/// already defined 
			/// </summary>
			public string DSDBM_MENU_STRING
            {
				get
				{
					// String columns use the string accessor pair instead of the long one. The
					// value goes through as given, and no rule from the summary above is applied
					// here.
					return Parent.DSDBM_MENU_STRING.get_ValueStringUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_STRING.set_ValueStringUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// In this table the label id is exposed as a raw int. The menu structure row exposes a
			/// column of the same name as the typed uichwm_menuLabelId_t.
			/// </summary>
			public int DSDBM_MENU_LABEL_ID
            {
				get
				{
					return Parent.DSDBM_MENU_LABEL_ID.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_LABEL_ID.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
		} // DSDBM_MENU_ENTRY_POINTS table

		//
		// DSDBM_MENU_STRUCTURE table.
		//
		public class DSDBM_MENU_STRUCTURE : DataSchemaItem<DSDBM_MENU_STRUCTURERow>
		{
			public readonly IdbField DSDBM_MENU_WINDOW_ID;
			public readonly IdbField DSDBM_MENU_PARENT;
			public readonly IdbField DSDBM_MENU_NEXT;
			public readonly IdbField DSDBM_MENU_PREVIOUS;
			public readonly IdbField DSDBM_MENU_CHILD;
			public readonly IdbField DSDBM_MENU_STRING;
			public readonly IdbField DSDBM_MENU_CHILD_COUNT;
			public readonly IdbField DSDBM_MENU_LABEL_ID;
			public readonly IdbField DSDBM_CUSTOM_MENU_LABEL_DEFINED;


			/// <summary>
			/// Base argument 5. It binds nine columns, and several share names with the entry point
			/// table, such as DSDBM_MENU_STRING and DSDBM_MENU_LABEL_ID. These are looked up
			/// separately on this wrapper, so they are distinct handles.
			/// </summary>
			public DSDBM_MENU_STRUCTURE(IdbPartition partition)
				: base(5, partition)
			{
				DSDBM_MENU_WINDOW_ID = GetField("DSDBM_MENU_WINDOW_ID");
				DSDBM_MENU_PARENT = GetField("DSDBM_MENU_PARENT");
				DSDBM_MENU_NEXT = GetField("DSDBM_MENU_NEXT");
				DSDBM_MENU_PREVIOUS = GetField("DSDBM_MENU_PREVIOUS");
				DSDBM_MENU_CHILD = GetField("DSDBM_MENU_CHILD");
				DSDBM_MENU_STRING = GetField("DSDBM_MENU_STRING");
				DSDBM_MENU_CHILD_COUNT = GetField("DSDBM_MENU_CHILD_COUNT");
				DSDBM_MENU_LABEL_ID = GetField("DSDBM_MENU_LABEL_ID");
				DSDBM_CUSTOM_MENU_LABEL_DEFINED = GetField("DSDBM_CUSTOM_MENU_LABEL_DEFINED");
			}
		}

		public class DSDBM_MENU_STRUCTURERow : Row<DSDBM_MENU_STRUCTURE>
		{
			/// <summary>
			/// Uses the same typed id as the entry point row's DSDBM_MENU_ENTRY_POINT_ID, with an
			/// int cast on write and a cast back on read.
			/// </summary>
			public uichwm_menuActionId_t DSDBM_MENU_WINDOW_ID
            {
				get
				{
					return (uichwm_menuActionId_t)Parent.DSDBM_MENU_WINDOW_ID.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_WINDOW_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
			/// <summary>
			/// This column and the next, previous and child columns are raw ints. Any value written
			/// is stored as-is, and nothing in this row keeps them consistent with one another.
			/// </summary>
			public int DSDBM_MENU_PARENT
            {
				get
				{
					return Parent.DSDBM_MENU_PARENT.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_PARENT.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			public int DSDBM_MENU_NEXT
            {
				get
				{
					return Parent.DSDBM_MENU_NEXT.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_NEXT.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			public int DSDBM_MENU_PREVIOUS
            {
				get
				{
					return Parent.DSDBM_MENU_PREVIOUS.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_PREVIOUS.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			public int DSDBM_MENU_CHILD
            {
				get
				{
					return Parent.DSDBM_MENU_CHILD.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_CHILD.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// Menu string label, used for the case when the label is defined 
			/// via string in the case when region strings are not used. It 
			/// should be ignored when the menu label id is already defined 
			/// </summary>
			public string DSDBM_MENU_STRING
            {
				get
				{
					return Parent.DSDBM_MENU_STRING.get_ValueStringUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_STRING.set_ValueStringUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// A stored count only: it is not computed from other records, so it stays whatever was
			/// last written.
			/// </summary>
			public int DSDBM_MENU_CHILD_COUNT
            {
				get
				{
					return Parent.DSDBM_MENU_CHILD_COUNT.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_CHILD_COUNT.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// The actualy string id for ths menu as defined in Table 5001 
			/// </summary>
			public uichwm_menuLabelId_t DSDBM_MENU_LABEL_ID
            {
				get
				{
					// Unlike the entry point table's int label id, this one is cast to
					// uichwm_menuLabelId_t on read and back to int on write.
					return (uichwm_menuLabelId_t)Parent.DSDBM_MENU_LABEL_ID.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_MENU_LABEL_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
			/// <summary>
			/// 1 indicates that the user defined the label. In this case the 
			/// DSDBM_MENU_STRING should be adopted provided the control head 
			/// provides a custom region and no region strings are used. 
			/// </summary>
			public dsdbm_enable_t DSDBM_CUSTOM_MENU_LABEL_DEFINED
            {
				get
				{
					// The flag is stored as an int and cast to dsdbm_enable_t. Any int written
					// through the raw column comes back cast, whether or not the type defines it.
					return (dsdbm_enable_t)Parent.DSDBM_CUSTOM_MENU_LABEL_DEFINED.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_CUSTOM_MENU_LABEL_DEFINED.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
		} // DSDBM_MENU_STRUCTURE table

		//
		// DSDBM_UI_FK_PROXY_ASSOCIATION table.
		//
		public class DSDBM_UI_FK_PROXY_ASSOCIATION : DataSchemaItem<DSDBM_UI_FK_PROXY_ASSOCIATIONRow>
		{
			public readonly IdbField DSDBM_FN_PROXY_ID;
			public readonly IdbField DSDBM_FN_PROXY_TYPE;
			public readonly IdbField DSDBM_FN_PROXY_OP_MODE;


			/// <summary>
			/// Base argument 14, with three columns that are all resolved by names matching their
			/// members.
			/// </summary>
			public DSDBM_UI_FK_PROXY_ASSOCIATION(IdbPartition partition)
				: base(14, partition)
			{
				DSDBM_FN_PROXY_ID = GetField("DSDBM_FN_PROXY_ID");
				DSDBM_FN_PROXY_TYPE = GetField("DSDBM_FN_PROXY_TYPE");
				DSDBM_FN_PROXY_OP_MODE = GetField("DSDBM_FN_PROXY_OP_MODE");
			}
		}

		public class DSDBM_UI_FK_PROXY_ASSOCIATIONRow : Row<DSDBM_UI_FK_PROXY_ASSOCIATION>
		{
			/// <summary>
			/// The proxy id is a raw int. The proxy type and op mode that follow are typed through
			/// int casts.
			/// </summary>
			public int DSDBM_FN_PROXY_ID
            {
				get
				{
					return Parent.DSDBM_FN_PROXY_ID.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_FN_PROXY_ID.set_ValueLongUnsafe(RecordNumber, value);
				}
            }
			/// <summary>
			/// Proxy action type 
			/// </summary>
			public rdclcm_proxyActionType_t DSDBM_FN_PROXY_TYPE
            {
				get
				{
					return (rdclcm_proxyActionType_t)Parent.DSDBM_FN_PROXY_TYPE.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_FN_PROXY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
			/// <summary>
			/// Operation mode of the MS at the time of this proxy action. 
			/// This is used by Tuner to determine if this setting is enabled 
			/// for the current key operational mode 
			/// </summary>
			public rdclcm_uiOpMode_t DSDBM_FN_PROXY_OP_MODE
            {
				get
				{
					// Shares the rdclcm_uiOpMode_t type with the menu entry point mode, cast the
					// same way in both directions.
					return (rdclcm_uiOpMode_t)Parent.DSDBM_FN_PROXY_OP_MODE.get_ValueLongUnsafe(RecordNumber);
				}
				set
				{
					Parent.DSDBM_FN_PROXY_OP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
				}
            }
		} // DSDBM_UI_FK_PROXY_ASSOCIATION table

		//
		// DSDBM_FN_KEY table.
		//
		public class DSDBM_FN_KEY : DataSchemaItem<DSDBM_FN_KEYRow>
		{
			/// <summary>
			/// Eight column handles. Like the other wrappers, they are assigned only in the
			/// constructor and are readonly afterwards.
			/// </summary>
			public readonly IdbField DSDBM_FN_KEY_DOWN_PROXY_REF;
			public readonly IdbField DSDBM_FN_KEY_UP_PROXY_REF;
			public readonly IdbField DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF;
			public readonly IdbField DSDBM_FN_KEY_LONG_PRESS_PROXY_REF;
			public readonly IdbField DSDBM_FN_KEY_ID;
			public readonly IdbField DSDBM_FN_KEY_OP_MODE;
			public readonly IdbField DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION;
			public readonly IdbField DSDBM_FN_KEY_CUSTOM_PRESS_DURATION;


			/// <summary>
			/// Base argument 15, and each of the eight GetField strings matches the member it
			/// fills.
			/// </summary>
			public DSDBM_FN_KEY(IdbPartition partition)
				: base(15, partition)
			{
				// The four proxy reference columns are bound separately for key down, key up,
				// short press and long press.
				DSDBM_FN_KEY_DOWN_PROXY_REF = GetField("DSDBM_FN_KEY_DOWN_PROXY_REF");
				DSDBM_FN_KEY_UP_PROXY_REF = GetField("DSDBM_FN_KEY_UP_PROXY_REF");
				DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF = GetField("DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF");
				DSDBM_FN_KEY_LONG_PRESS_PROXY_REF = GetField("DSDBM_FN_KEY_LONG_PRESS_PROXY_REF");
				DSDBM_FN_KEY_ID = GetField("DSDBM_FN_KEY_ID");
				DSDBM_FN_KEY_OP_MODE = GetField("DSDBM_FN_KEY_OP_MODE");
				// Binds the custom press duration switch and the duration value as two separate
				// columns. Nothing in this constructor links one to the other.
				DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION = GetField("DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION");
				DSDBM_FN_KEY_CUSTOM_PRESS_DURATION = GetField("DSDBM_FN_KEY_CUSTOM_PRESS_DURATION");
			}
		}

	}
}
