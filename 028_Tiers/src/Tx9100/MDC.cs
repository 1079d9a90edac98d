/*
 * Keeps MDC1200 signalling data in step between two database items: item 146 holds one record per
 * signalling system, with the radio ID and six sequences as hex strings, and item 147 holds one
 * numeric record per system and sequence type. SetSequences copies item 146's hex strings into
 * item 147, and GetSequences writes item 147's values back into item 146 as hex. AddMDCSigSystem
 * and DeleteMDCSigSystem create or remove both sides for the system named by item 21's tracker
 * field. For database migration, a Register…SourceProvider call first snapshots one provider's
 * sequences into the parallel VLong lists. UpgradeDatabaseTo347, ForceDatabase347Compliance or
 * DowngradeDatabaseTo302 then rebuilds item 147 from those lists and clears them, so registration
 * must come first.
 */
using ComVectorLib1;
using Garteno.DataSchema;
using Types;
using XpaCore;
using Microsoft.VisualBasic;
using System;
using TerminalSupportSoftwareResources;

namespace Tiers.Tx9100
{
	/// <summary>
	///   Provides tier level code that relates to the MDC1200 presets and sequences.
	/// </summary>
	internal class MDC
	{
		/// <summary>
		/// Version of the provider whose sequences are held in the lists below; 0 means nothing is
		/// held, and any in-range upgrade source will be taken.
		/// </summary>
		private short SrcVersion;
		/// <summary>
		/// These five lists are parallel: entry i of each belongs to the same signalling system, as
		/// filled by FetchExistingMDC1200Sequences and read by the Build methods.
		/// </summary>
		private VLong SrcSignallingSystemIds = new VLong();
		private VLong SrcAniSequences = new VLong();
		private VLong SrcEmergencySequences = new VLong();
		private VLong SrcStunSequences = new VLong();
		private VLong SrcReviveSequences = new VLong();
		/// <summary>
		/// Writes item 146's hex sequences for the system into its item 147 records; the result is
		/// always true, whether or not anything was written.
		/// </summary>
		public bool SetSequences(Itier tier, int recordNr)
		{
			int[] matches = null;

			// This array and the next are parallel: entry i pairs an item 146 hex field with the
			// item 147 sequence type it feeds.
			string[] strHexIDs = new string[] { "DSDBM_MDC1200_ANI_SEQUENCE_HEX", "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX", "DSDBM_MDC1200_STUN_SEQUENCE_HEX", "DSDBM_MDC1200_REVIVE_SEQUENCE_HEX", "DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX", "DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX" };
			cpcvnw_callSequenceType_t[] enumSeqTypes = new cpcvnw_callSequenceType_t[] { cpcvnw_callSequenceType_t.cpc_ANI_SEQUENCE, cpcvnw_callSequenceType_t.cpc_EMERGENCY_ANI_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_STUN_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_STUN_ACK_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_ACK_SEQUENCE };

			IdbItem item147 = tier.CurrentProvider.Items[147]; // source
			IdbItem item146 = tier.CurrentProvider.Items[146]; // destination

			IdbField item147TypeField = item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"];
			IdbField item147Type = item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"];
			IdbField item147Sequence = item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"];

			// recordNr is a record of item 21, and its tracker value is the signalling system ID
			// used as the key in items 146 and 147.
			int lngSignallingSystem = tier.CurrentProvider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(recordNr);

			// add any missing sequences from destination item146
			int item146_rec = item146.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].FindLong(lngSignallingSystem);

			// Refreshes the numeric radio ID from its hex text before the sequences are handled.
			item146.Fields["DSDBM_MDC1200_RADIO_ID"].set_ValueLong(item146_rec, CommonGlobals.ConvertHexToNumericInteger(item146.Fields["DSDBM_MDC1200_RADIO_ID_HEX"].get_ValueString(item146_rec)));

			// matches receives the record numbers of every item 147 record for this system.
			if (item147.FindMatchesLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", lngSignallingSystem, ref matches))
			{

				// Writes only when exactly six records exist for the system, one per array entry;
				// any other count leaves item 147 untouched.
				if (matches.Length == strHexIDs.Length)
				{
					for (int i = 0; i <= strHexIDs.Length - 1; i++)
					{
						// Pairing is by position: the i-th matching record is rewritten with the
						// i-th type, so record order, not the stored type, decides which record
						// gets which sequence.
						int match = matches[i];
						string strSeqHexID = item146.Fields[strHexIDs[i]].get_ValueString(item146_rec);
						// An empty hex string leaves that record as it was rather than writing a
						// converted blank.
						if (!string.IsNullOrEmpty(strSeqHexID))
						{
							item147TypeField.set_ValueLong(match, lngSignallingSystem);
							item147Type.set_ValueLong(match, (int)enumSeqTypes[i]);
							item147Sequence.set_ValueLong(match, CommonGlobals.ConvertHexToNumericInteger(strSeqHexID));
						}
					}
				}
			}
			return true;
		}

		/// <summary>
		/// Reverse of SetSequences: looks up each of the six sequence records of the system in item
		/// 147 and stores it, plus the radio ID, as hex text in item 146.
		/// </summary>
		public void GetSequences(Itier tier, int recordNr)
		{
			int lngSignallingSystem = tier.CurrentProvider.Items[21].Fields["NetworkIdTracker"].get_ValueLong(recordNr);
			
			// Each lookup must match both the system ID and one sequence type to find that
			// system's record for that type.
			int SeqRec = tier.CurrentProvider.Items[147].FindMatch(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" }, new object[] { lngSignallingSystem, (int)cpcvnw_callSequenceType_t.cpc_ANI_SEQUENCE }, MatchType.DB_MATCH_LONG);
			int EmergencySeqRec = tier.CurrentProvider.Items[147].FindMatch(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" }, new object[] { lngSignallingSystem, (int)cpcvnw_callSequenceType_t.cpc_EMERGENCY_ANI_SEQUENCE }, MatchType.DB_MATCH_LONG);
			int StunSeqRec = tier.CurrentProvider.Items[147].FindMatch(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" }, new object[] { lngSignallingSystem, (int)cpcvnw_callSequenceType_t.cpc_SEND_STUN_SEQUENCE }, MatchType.DB_MATCH_LONG);
			int ReviveSeqRec = tier.CurrentProvider.Items[147].FindMatch(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" }, new object[] { lngSignallingSystem, (int)cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_SEQUENCE }, MatchType.DB_MATCH_LONG);
			int StunAckSeqRec = tier.CurrentProvider.Items[147].FindMatch(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" }, new object[] { lngSignallingSystem, (int)cpcvnw_callSequenceType_t.cpc_SEND_STUN_ACK_SEQUENCE }, MatchType.DB_MATCH_LONG);
			int ReviveAckSeqRec = tier.CurrentProvider.Items[147].FindMatch(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" }, new object[] { lngSignallingSystem, (int)cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_ACK_SEQUENCE }, MatchType.DB_MATCH_LONG);

			int SignallingSystemRec = tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].FindLong(lngSignallingSystem);


			// Radio ID
			int IntID = tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_RADIO_ID"].get_ValueLong(SignallingSystemRec);
			// PadLeft widens short hex text to four characters without cutting longer text; a
			// conversion giving "1" is stored as "0001".
			string StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_RADIO_ID_HEX"].set_ValueString(SignallingSystemRec, StrID);

			// ANI Sequence
			IntID = tier.CurrentProvider.Items[147].Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(SeqRec);
			StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].set_ValueString(SignallingSystemRec, StrID);

			// Emergency Sequence
			IntID = tier.CurrentProvider.Items[147].Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(EmergencySeqRec);
			StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].set_ValueString(SignallingSystemRec, StrID);

			// Stun Sequence
			IntID = tier.CurrentProvider.Items[147].Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(StunSeqRec);
			StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_STUN_SEQUENCE_HEX"].set_ValueString(SignallingSystemRec, StrID);

			// Revive Sequence
			IntID = tier.CurrentProvider.Items[147].Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(ReviveSeqRec);
			StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_REVIVE_SEQUENCE_HEX"].set_ValueString(SignallingSystemRec, StrID);

			// Stun Ack Sequence
			IntID = tier.CurrentProvider.Items[147].Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(StunAckSeqRec);
			StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX"].set_ValueString(SignallingSystemRec, StrID);

			// Revive Ack Sequence
			IntID = tier.CurrentProvider.Items[147].Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(ReviveAckSeqRec);
			StrID = CommonGlobals.ConvertNumericToHex(IntID, true).PadLeft(4, '0');
			tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX"].set_ValueString(SignallingSystemRec, StrID);

		}

		/// <summary>
		/// Creates one item 146 record and six item 147 records, one per sequence type, for the
		/// system tracked by the given item 21 record.
		/// </summary>
		public void AddMDCSigSystem(Itier tier, int recordNr)
		{
			// Add MDC database records for the new sig system

			int lngSignallingSystem = tier.CurrentProvider.Items[21].Fields["NetworkIdTracker"].get_ValueLong(recordNr);

			string[] strHexIDs = new string[] { "DSDBM_MDC1200_ANI_SEQUENCE_HEX", "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX", "DSDBM_MDC1200_STUN_SEQUENCE_HEX", "DSDBM_MDC1200_REVIVE_SEQUENCE_HEX", "DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX", "DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX" };
			cpcvnw_callSequenceType_t[] enumSeqTypes = new cpcvnw_callSequenceType_t[] { cpcvnw_callSequenceType_t.cpc_ANI_SEQUENCE, cpcvnw_callSequenceType_t.cpc_EMERGENCY_ANI_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_STUN_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_STUN_ACK_SEQUENCE, cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_ACK_SEQUENCE };


			// Add the Physical record (one and only 1)
			IdbItem item146 = tier.CurrentProvider.Items[146];
			item146.AddRecord();
			// The new record is taken to be the last one, so the system ID is written at
			// RecordCount.
			item146.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].set_ValueLong(item146.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].RecordCount, lngSignallingSystem);

			// Add the sequences to DSDBM_MDC1200_NETWORK_PRESET_SEQ
			IdbItem item147 = tier.CurrentProvider.Items[147];
			for (int i = 0; i <= strHexIDs.Length - 1; i++)
			{

				int item147_rec = item147.AddRecord();

				// Each sequence value comes from record 1 of item 146, not from the record just
				// added.
				string strSeqHexID = tier.CurrentProvider.Items[146].Fields[strHexIDs[i]].get_ValueString(1);

				item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].set_ValueLong(item147_rec, lngSignallingSystem);
				item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].set_ValueLong(item147_rec, (int)enumSeqTypes[i]);
				item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].set_ValueLong(item147_rec, CommonGlobals.ConvertHexToNumericInteger(strSeqHexID));
			}

			// Record 1 of item 147 is set back to system ID 0, the value AddBlankSequence gives
			// the first record when item 147 is rebuilt.
			item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].set_ValueLong(1, 0);
		}

		/// <summary>
		/// Removes every item 147 record of the tracked system, then that system's single item 146
		/// record.
		/// </summary>
		public void DeleteMDCSigSystem(Itier tier, int recordNr)
		{
			IdbItem item146 = tier.CurrentProvider.Items[146];
			IdbItem item147 = tier.CurrentProvider.Items[147];

			int lngSignallingSystem = tier.CurrentProvider.Items[21].Fields["NetworkIdTracker"].get_ValueLong(recordNr);
			int SignallingSystemRec = item146.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].FindLong(lngSignallingSystem);

			int i = 0;
			// Runs from the last record down so that deleting one does not shift records still to
			// be checked; record 1 is never examined or deleted.
			for (i = item147.RecordCount; i >= 2; i += -1)
			{
				if (item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].get_ValueLong(i) == lngSignallingSystem)
				{
					item147.DeleteRecord(i);
				}
			}

			// delete physical record
			item146.DeleteRecord(SignallingSystemRec);

		}

		/// <summary>
		/// Unlike the other methods, recordNr here indexes item 146 directly rather than item 21.
		/// </summary>
		public string GetEmergencySequence(Itier tier, int recordNr)
		{
			return tier.CurrentProvider.Items[146].Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].get_ValueString(recordNr);
		}

		/// <summary>
		/// Resets the snapshot after a rebuild so that the next registration starts from an empty
		/// set.
		/// </summary>
		private void EmptyAllListsAndUpdateVersion(short version)
		{
			SrcVersion = version;
			SrcSignallingSystemIds.Empty();
			SrcAniSequences.Empty();
			SrcEmergencySequences.Empty();
			SrcStunSequences.Empty();
			SrcReviveSequences.Empty();
		}

		/// <summary>
		/// Rebuilds item 147 for the older layout with only a blank record plus ANI and emergency
		/// records per system; the stun and revive lists are not written.
		/// </summary>
		public void DowngradeDatabaseTo302(string destKey, Iprovider destProvider)
		{
			IdbItem item147 = destProvider.Items[147];
			// Item 147 is emptied before the rebuild, so its old records are replaced completely
			// by the registered snapshot.
			item147.EmptyItem(true);
			BuildPreDb316MDC1200Sequences(item147, SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences);
			SortItem147(item147);
			EmptyAllListsAndUpdateVersion(0);
		}

		/// <summary>
		/// The version is the text after the first "." of srcKey; for "db.316", InStr gives 3 and
		/// Mid from 4 gives "316".
		/// </summary>
		public void RegisterUpgradeSourceProvider(string srcKey, Iprovider srcProvider)
		{
			// record important Databases as part of upgrade.
			short version = Convert.ToInt16(Strings.Mid(srcKey, Strings.InStr(1, srcKey, ".", CompareMethod.Binary) + 1));

			// Only versions 302 to 346 are taken, and among several sources the lowest wins: after
			// 330 then 310, 310 replaces the lists, and a later 340 is ignored.
			if ((SrcVersion == 0 || version < SrcVersion) && version < 347 && version >= 302)
			{
				EmptyAllListsAndUpdateVersion(version);
				// The lists are emptied first, so they hold exactly one source's sequences.
				FetchExistingMDC1200Sequences(srcProvider.Items[146], srcProvider.Items[147], SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences);
			}
		}

		/// <summary>
		/// Unlike the upgrade path, every call discards the previous snapshot, and sequences are
		/// captured only when the source is exactly version 347.
		/// </summary>
		public void RegisterDowngradeSourceProvider(string srcKey, Iprovider srcProvider)
		{
			// record important Databases as part of upgrade.
			short version = Convert.ToInt16(Strings.Mid(srcKey, Strings.InStr(1, srcKey, ".", CompareMethod.Binary) + 1));

			SrcVersion = 0;
			SrcSignallingSystemIds.Empty();
			SrcAniSequences.Empty();
			SrcEmergencySequences.Empty();
			SrcStunSequences.Empty();
			SrcReviveSequences.Empty();
			if (version == 347)
			{
				SrcVersion = version;
				FetchExistingMDC1200Sequences(srcProvider.Items[146], srcProvider.Items[147], SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences);
			}
		}

		/// <summary>
		/// Does the same rebuild as UpgradeDatabaseTo347: a blank record plus ANI, emergency, stun
		/// and revive records per system, with no ack records.
		/// </summary>
		public void ForceDatabase347Compliance(string strDestKey, Iprovider objDestProvider)
		{
			IdbItem item147 = objDestProvider.Items[147];
			item147.EmptyItem(true);
			BuildMDC1200Sequences(item147, SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences);
			SortItem147(item147);
			EmptyAllListsAndUpdateVersion(0);
		}

		/// <summary>
		/// Sorting by system ID and then type puts each system's records together in type order.
		/// </summary>
		private void SortItem147(IdbItem item147)
		{
			// Sort by sig system id
			item147.SortValuesByField(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" });
		}

		public void UpgradeDatabaseTo347(string destKey, Iprovider destProvider)
		{
			IdbItem item147 = destProvider.Items[147];
			item147.EmptyItem(true);
			BuildMDC1200Sequences(item147, SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences);
			SortItem147(item147);
			EmptyAllListsAndUpdateVersion(0);
		}

		/// <summary>
		/// Walks item 146's records from 1 to RecordCount and appends one entry per system to each
		/// list, so index i matches across all five lists.
		/// </summary>
		private void FetchExistingMDC1200Sequences(IdbItem item146, IdbItem item147, VLong vlngSystemID, VLong vlngAniSequence, VLong vlngEmergencySequence, VLong vlngStunSequence, VLong vlngReviveSequence)
		{

			int[] presetSequences = null;

			for (int i = 1; i <= item146.RecordCount; i++)
			{
				int lngSignallingSystem = item146.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].get_ValueLong(i);

				// Data issue fix - 0 is no longer a valid Signalling System ID
				if (lngSignallingSystem != 0)
				{
					// presetSequences is refilled for each system before the four type lookups
					// read it.
					item147.FindMatchesLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", lngSignallingSystem, ref presetSequences);

					vlngSystemID.Add(lngSignallingSystem);
					// A type with no record gets its fixed default from AniSequence and the
					// related methods, so every list grows by exactly one entry per system.
					vlngAniSequence.Add(AniSequence(item147, presetSequences));
					vlngEmergencySequence.Add(EmergencySequence(item147, presetSequences));
					vlngStunSequence.Add(StunSequence(item147, presetSequences));
					vlngReviveSequence.Add(ReviveSequence(item147, presetSequences));

				}

			}
		}

		/// <summary>
		/// Adds the blank record first, then two records per snapshot system, ANI before emergency.
		/// </summary>
		private void BuildPreDb316MDC1200Sequences(IdbItem item147, VLong vlngSystemID, VLong vlngAniSequence, VLong vlngEmergencySequence)
		{
			AddBlankSequence(item147);

			for (int i = 0; i <= vlngSystemID.Count - 1; i++)
			{
				int lngSignallingSystem = vlngSystemID[i];
				AddAniSequence(item147, lngSignallingSystem, vlngAniSequence[i]);
				AddEmergencySequence(item147, lngSignallingSystem, vlngEmergencySequence[i]);
			}
		}

		/// <summary>
		/// Same as the pre-316 build but with four records per system; with 3 systems it adds 1 + 3
		/// × 4 = 13 records before sorting.
		/// </summary>
		private void BuildMDC1200Sequences(IdbItem item147, VLong vlngSystemID, VLong vlngAniSequence, VLong vlngEmergencySequence, VLong vlngStunSequence, VLong vlngReviveSequence)
		{
			AddBlankSequence(item147);
			for (int i = 0; i <= vlngSystemID.Count - 1; i++)
			{
				int lngSignallingSystem = vlngSystemID[i];
				AddAniSequence(item147, lngSignallingSystem, vlngAniSequence[i]);
				AddEmergencySequence(item147, lngSignallingSystem, vlngEmergencySequence[i]);
				AddStunSequence(item147, lngSignallingSystem, vlngStunSequence[i]);
				AddReviveSequence(item147, lngSignallingSystem, vlngReviveSequence[i]);
			}
		}

		/// <summary>
		/// Appends one item 147 record and fills its three fields; the record number comes from
		/// AddRecord's return value.
		/// </summary>
		private void AddSequence(IdbItem item147, int signallingSystemID, cpcvnw_callSequenceType_t sequenceType, int sequence)
		{
			int recNr = item147.AddRecord();

			item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].set_ValueLong(recNr, signallingSystemID);
			item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].set_ValueLong(recNr, (int)sequenceType);
			item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].set_ValueLong(recNr, sequence);
		}

		private void AddBlankSequence(IdbItem item147)
		{
			// The placeholder record has system ID 0, the unspecified type and sequence 0.
			AddSequence(item147, 0, cpcvnw_callSequenceType_t.cpc_UNSPECIFIED_SEQUENCE_TYPE, 0);
		}

		private void AddAniSequence(IdbItem item147, int signallingSystemID, int sequence)
		{
			AddSequence(item147, signallingSystemID, cpcvnw_callSequenceType_t.cpc_ANI_SEQUENCE, sequence);
		}

		private void AddEmergencySequence(IdbItem item147, int signallingSystemID, int sequence)
		{
			AddSequence(item147, signallingSystemID, cpcvnw_callSequenceType_t.cpc_EMERGENCY_ANI_SEQUENCE, sequence);
		}

		private void AddStunSequence(IdbItem item147, int signallingSystemID, int sequence)
		{
			AddSequence(item147, signallingSystemID, cpcvnw_callSequenceType_t.cpc_SEND_STUN_SEQUENCE, sequence);
		}

		private void AddReviveSequence(IdbItem item147, int signallingSystemID, int sequence)
		{
			AddSequence(item147, signallingSystemID, cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_SEQUENCE, sequence);
		}

		/// <summary>
		/// Scans the given record numbers in order and returns the first record of the requested
		/// type; when none matches it returns false and leaves sequence unchanged.
		/// </summary>
		private bool GetSequence(IdbItem item147, cpcvnw_callSequenceType_t sequenceType,  int[] presetSequences, ref int sequence)
		{

			foreach (int rec in presetSequences)
			{
				if (item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].get_ValueLong(rec) == (int)sequenceType)
				{
					sequence = item147.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(rec);
					return true;
				}
			}
			return false;
		}

		private int AniSequence(IdbItem item147, int[] presetSequences)
		{
			int sequence = 0;
			if (!GetSequence(item147, cpcvnw_callSequenceType_t.cpc_ANI_SEQUENCE, presetSequences, ref sequence))
			{
				// When the source has no ANI record for the system, this fixed default is used
				// instead.
				return 0x8001;
			}
			return sequence;
		}

		private int EmergencySequence(IdbItem item147,  int[] presetSequences)
		{
			int sequence = 0;
			if (!GetSequence(item147, cpcvnw_callSequenceType_t.cpc_EMERGENCY_ANI_SEQUENCE, presetSequences, ref sequence))
			{
				// Same fallback as AniSequence, with the emergency default.
				return 0x0001;
			}
			return sequence;
		}

		private int StunSequence(IdbItem item147,  int[] presetSequences)
		{
			int sequence = 0;
			if (!GetSequence(item147, cpcvnw_callSequenceType_t.cpc_SEND_STUN_SEQUENCE, presetSequences, ref sequence))
			{
				// Same fallback, with the stun default that EnsureMDCStunReceiveAckSequencesValid
				// also writes to stun records.
				return 0xD400;
			}
			return sequence;
		}

		private int ReviveSequence(IdbItem item147,  int[] presetSequences)
		{
			int sequence = 0;
			if (!GetSequence(item147, cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_SEQUENCE, presetSequences, ref sequence))
			{
				// Same fallback, with the revive default that
				// EnsureMDCStunReceiveAckSequencesValid also writes to revive records.
				return 0xD430;
			}
			return sequence;
		}

		/// <summary>
		/// Accepts a new item 146 sequence value, swapping a blank for the field default and asking
		/// the user to confirm any other non-default value.
		/// </summary>
		public bool ValidateMDCSequence(Itier tier, string UIID, int RecordNr, ref object Value)
		{
			// Called from XPA; returns True if validation passes.
			
			if (Value.ToString().Length == 0)
			{
				// Value is passed by reference, so the caller receives the default in place of the
				// blank.
				Value = tier.CurrentProvider.Items[146].Fields[UIID].DefaultValue;
				// if converted to blank - put back to default value
			}
			else
			{
				// value is changed - check first
				if (object.Equals(Value, tier.CurrentProvider.Items[146].Fields[UIID].DefaultValue))
				{
					// it is the default value - do nothing - and no need to ask to confirm.
				}
				else
				{
					// A No answer rejects the change; Yes, or any other result, lets validation
					// pass.
					string strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouAreTryingToChangeTheMdcProtocolConstantsDoYouWantToProceed;
					if (MsgBoxResult.No == tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo))
					{
						return false;
					}
				}
			}
			return true;

		}

		/// <summary>
		/// Deletes every stun ack and revive ack record for all systems, scanning downwards so
		/// deletions do not skip records, and keeping record 1.
		/// </summary>
		public void RemoveMDCStunReceiveAckSequences(IdbItem mdc1200PresetSequences)
		{
			// Remove the stun send ack and revive send ack records
			for (int i = mdc1200PresetSequences.RecordCount; i >= 2; i += -1)
			{
				if (mdc1200PresetSequences.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].get_ValueLong(i) == (int)cpcvnw_callSequenceType_t.cpc_SEND_STUN_ACK_SEQUENCE
					|| mdc1200PresetSequences.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].get_ValueLong(i) == (int)cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_ACK_SEQUENCE)
				{
					mdc1200PresetSequences.DeleteRecord(i);
				}
			}
		}

		/// <summary>
		/// For every stun send record, forces its sequence to the fixed stun value and makes sure
		/// the same system has stun ack and revive ack records with fixed values; every revive
		/// record is forced to the revive value.
		/// </summary>
		public void EnsureMDCStunReceiveAckSequencesValid(IdbItem mdc1200Presets)
		{

			// Records added during the loop land after index i, and the loop only moves downwards,
			// so they are never revisited.
			for (int i = mdc1200Presets.RecordCount; i >= 2; i += -1)
			{
				if (mdc1200Presets.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].get_ValueLong(i) == (int)cpcvnw_callSequenceType_t.cpc_SEND_STUN_SEQUENCE)
				{
					// enforce Rx group of stun send - yes, it's different to the sequence for txers
					mdc1200Presets.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].set_ValueLong(i, 0xD400);

					// Make sure the Stun Send Ack sequence is valid
					int[] matchingSequences = null;
					// The match covers system ID, type and sequence together, so an existing ack
					// record with a different sequence does not count, and a new record is added
					// next to it.
					object[] checkValues = { mdc1200Presets.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].get_ValueLong(i), (int)cpcvnw_callSequenceType_t.cpc_SEND_STUN_ACK_SEQUENCE, 0xD000 };
					string[] fieldNames = { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE" };
					bool found = mdc1200Presets.FindMatches(fieldNames, checkValues, ref matchingSequences);
					
					if (!found)
					{
						// We need to add a Stun Receive Ack seqence
						mdc1200Presets.AddRecord();
						// The record just added is taken to be the last one, so each field is
						// written at RecordCount.
						mdc1200Presets.Fields[fieldNames[0]].set_ValueLong(mdc1200Presets.RecordCount, Convert.ToInt32(checkValues[0]));
						mdc1200Presets.Fields[fieldNames[1]].set_ValueLong(mdc1200Presets.RecordCount, Convert.ToInt32(checkValues[1]));
						mdc1200Presets.Fields[fieldNames[2]].set_ValueLong(mdc1200Presets.RecordCount, Convert.ToInt32(checkValues[2]));

					}
					
					// Make sure the Revive Ack sequence is valid
					checkValues = new object[] { mdc1200Presets.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].get_ValueLong(i), (int)cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_ACK_SEQUENCE, 0xD030 };
					found = mdc1200Presets.FindMatches(fieldNames, checkValues, ref matchingSequences);
					
					if (!found)
					{
						// We need to add a Revive Receive Ack seqence
						mdc1200Presets.AddRecord();
						mdc1200Presets.Fields[fieldNames[0]].set_ValueLong(mdc1200Presets.RecordCount, Convert.ToInt32(checkValues[0]));
						mdc1200Presets.Fields[fieldNames[1]].set_ValueLong(mdc1200Presets.RecordCount, Convert.ToInt32(checkValues[1]));
						mdc1200Presets.Fields[fieldNames[2]].set_ValueLong(mdc1200Presets.RecordCount, Convert.ToInt32(checkValues[2]));
					}
				}
				
				// Checked separately from the stun case, so a revive record is fixed whether or
				// not its system has a stun record.
				if (mdc1200Presets.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].get_ValueLong(i) == (int)cpcvnw_callSequenceType_t.cpc_SEND_REVIVE_SEQUENCE)
				{
					mdc1200Presets.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].set_ValueLong(i, 0xD430);
				}
			}

			// Make the records sorted by sig sys id
			mdc1200Presets.SortValuesByField(new string[] { "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE" });
		}
	}
}
