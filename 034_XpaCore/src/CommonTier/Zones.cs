/*
 * Moves a zone record one place up or down in item 1119. The two zones' IDs are then swapped
 * through a ZoneIdInvariant, which the public constructor creates and the internal constructor
 * accepts.
 */
using System;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore.CommonTier
{
	public class Zones
	{
		private ZoneIdInvariant _invariant;

		public Zones():this(new ZoneIdInvariant())
		{	}

		internal Zones(ZoneIdInvariant invariant)
		{
			_invariant = invariant;
		}

		public void MoveZone(Iprovider provider, ITransMessage messenger, int currentRow, int newRow)
		{
			IdbItem current = ((IPartitionReader)provider).Items[1107];
			IdbField currentZone = current.Fields["CurrentZoneNr"];

			// when doing this the cursor should on the item being moved
			int valueLong = currentZone.get_ValueLong();
			// The move is refused with an exception unless the CurrentZoneNr cursor is on
			// currentRow.
			if (valueLong != currentRow)
			{
				var msg = string.Format(Resources.AttemptToMoveRecord_Tk0_TheCursorForTheTableIsOnRow_Tk1, currentRow, valueLong);
				throw new InvalidOperationException(msg);
			}

			IdbItem allZones = ((IPartitionReader)provider).Items[1119];
			int currentZoneId = allZones.Fields["ZoneID"].get_ValueLong(currentRow);
			int newZoneId     = allZones.Fields["ZoneID"].get_ValueLong(newRow);

			bool isMoveSuccessful;
			var isMovingUp = newRow < currentRow;
			// Only the direction is taken from newRow; the record moves a single step, and a
			// newRow equal to currentRow takes the down branch.
			if(isMovingUp)
			{
				isMoveSuccessful = allZones.MoveRecordUp(currentRow);
			}
			else
			{
				isMoveSuccessful = allZones.MoveRecordDown(currentRow);
			}

			if (isMoveSuccessful)
			{
				// The IDs read before the move are swapped and the cursor follows the zone to
				// newRow; a failed move changes nothing further.
				_invariant.SwapZoneIds(provider, currentZoneId, newZoneId);
				currentZone.set_ValueLong(1, newRow);
				messenger.RefreshGridByUIID("ZoneLabel");
			}
		}
	}
}
