using log4net;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashUnlockCommander"/> implementation.
	/// </summary>
	public class FlashUnlockCommander : FlashBlockIdCommander, IFlashUnlockCommander
	{
		/// <summary>
		/// Initialization of the <see cref="FlashUnlockCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">A transactor to use.</param>
		public FlashUnlockCommander(ILog log, ITransactor transactor):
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
			// Used as the progress task label while unlocking.
			get { return Resources.UnlockingFlash; }
		}

		/// <summary>
		/// Create a flash command packet.
		/// </summary>
		/// <returns>
		/// The flash command packet object.
		/// </returns>
		protected override FlashSmith Create()
		{
			// Each unlock run gets a new packet, to which the base class adds the block ids.
			return new FlashUnlock();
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
			// Inverted relative to locking: success means the block is now unlocked.
			block.IsLocked = !success;
		}
	}
}
