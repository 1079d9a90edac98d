namespace Garteno.DataSchema.Torso {
	///<summary>
	/// Global Preset Call IdInterface
	///</summary>	
	public class DSDBM_GLOBAL_PRESET_CALLS : Garteno.DataSchema.DataSchemaItem<DSDBM_GLOBAL_PRESET_CALLSRow> {
		///<summary>
		/// IdLLC_Id1 Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_1122_BURST_1ID;
		///<summary>
		/// IdLLC_Id2 Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_1122_BURST_2ID;
		///<summary>
		/// IdLLC_Id3 Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_1122_BURST_3ID;
		///<summary>
		/// IdLLC_Id4 Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_1122_BURST_4ID;
		///<summary>
		/// AsciiString_Big Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_1122_CALL_STRING;
		///<summary>
		/// T_9K Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_1122_LABEL;
		///<summary>
		/// Long Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_ZONE;
		///<summary>
		/// Long Record Element
		///</summary>
		
		public readonly Types.IdbField DSDBM_CHANNEL;
		///<summary>
		/// Table Constructor for DSDBM_GLOBAL_PRESET_CALLS
		///</summary>

		public DSDBM_GLOBAL_PRESET_CALLS(Types.IdbPartition partition) : base(1122, partition) {
			///<summary>
			/// Gets IdLLC_Id1 Element
			///</summary>
			DSDBM_1122_BURST_1ID = GetField("Burst1ID");
			///<summary>
			/// Gets IdLLC_Id2 Element
			///</summary>
			DSDBM_1122_BURST_2ID = GetField("Burst2ID");
			///<summary>
			/// Gets IdLLC_Id3 Element
			///</summary>
			DSDBM_1122_BURST_3ID = GetField("Burst3ID");
			///<summary>
			/// Gets IdLLC_Id4 Element
			///</summary>
			DSDBM_1122_BURST_4ID = GetField("Burst4ID");
			///<summary>
			/// Gets AsciiString_Big Element
			///</summary>
			DSDBM_1122_CALL_STRING = GetField("CallString");
			///<summary>
			/// Gets T_9K Element
			///</summary>
			DSDBM_1122_LABEL = GetField("Label");
			///<summary>
			/// Gets Long Element
			///</summary>
			DSDBM_ZONE = GetField("Zone");
			///<summary>
			/// Gets Long Element
			///</summary>
			DSDBM_CHANNEL = GetField("Channel");
		}
		
		
	}
	
}
