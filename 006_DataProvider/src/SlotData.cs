/*
 * Pairs a slot number with its bytes; the array is stored by reference.
 */
namespace DataProvider
{
	public class SlotData : Types.ISlotData
	{

		// Public Constructors

		public SlotData(int slotNumber, byte[] data)
		{
			this.Number = slotNumber;
			this.Data = data;
		}

		// Public Properties

		public byte[] Data { get; private set; }

		public int Number { get; private set; }
	}
}
