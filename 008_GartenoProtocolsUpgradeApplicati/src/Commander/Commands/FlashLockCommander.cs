using log4net;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashLockCommander"/> implementation.
	/// </summary>
	public class FlashLockCommander : FlashBlockIdCommander, IFlashLockCommander
	{
		/// <summary>
		/// Initialization of the <see cref="FlashLockCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">A transactor to use.</param>
		public FlashLockCommander(ILog log, ITransactor transactor):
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
			// Used as the progress task label while locking.
			get { return Resources.LockingFlash; }
		}

		/// <summary>
		/// Create a flash command packet.
		/// </summary>
		/// <returns>
		/// The flash command packet object.
		/// </returns>
		protected override FlashSmith Create()
		{
			// Each lock run gets a new packet, to which the base class adds the block ids.
			return new FlashLock();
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
			// A confirmed lock marks the block locked; a failure reply leaves it marked unlocked.
			block.IsLocked = success;
		}
	}
}
