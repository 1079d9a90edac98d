using log4net;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashEraseCommander"/> implementation.
	/// </summary>
	public class FlashEraseCommander : FlashBlockIdCommander, IFlashEraseCommander
	{
		/// <summary>
		/// Initialization of the <see cref="FlashEraseCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">A transactor to use.</param>
		public FlashEraseCommander(ILog log, ITransactor transactor):
			base(log, transactor)
		{
		}

		/// <summary>
		/// Gets the name of the command.
		/// </summary>
		/// <value>
		/// The name of the command.
		/// </value>
		protected override string TaskName
		{
			// Used as the progress task label shown while erasing.
			get { return Resources.ErasingFlash; }
		}

		/// <summary>
		/// Reports the progress.
		/// </summary>
		/// <param name="percentage">The percentage progress.</param>
		protected override void ReportProgress(int percentage)
		{
			// Labels every progress report from the shared flash loop with the erase task name.
			base.ReportProgress(TaskName, percentage);
		}

		/// <summary>
		/// Time out duration enumeration member
		/// for waiting on a response.
		/// </summary>
		protected override PacketTimer TimeoutDuration
		{
			// Erasing a block takes longer than a normal reply, so the block-operation timer is
			// used.
			get { return PacketTimer.BlockOperation; }
		}

		/// <summary>
		/// Create a flash command packet.
		/// </summary>
		/// <returns>
		/// The flash command packet object.
		/// </returns>
		protected override FlashSmith Create()
		{
			// Each erase run gets a new packet, to which the base class adds the block ids.
			return new FlashErase();
		}

		/// <summary>
		/// Updates the <paramref name="block"/> flash block.
		/// </summary>
		/// <param name="block">The flash block.</param>
		/// <param name="success">
		/// True, when the command is complete; otherwise false.
		/// </param>
		protected override void UpdateBlock(IFlashBlock block, bool success)
		{
			// A block is marked erased only when the device confirmed it; a failure reply sets
			// false.
			block.WasErased = success;
		}
	}
}
