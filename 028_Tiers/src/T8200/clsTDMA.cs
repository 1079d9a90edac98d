/*
 * Keeps the TDMA channel records of item 81 consistent while they are loaded, edited and validated
 * in a grid screen. After a read, OnPostRead renumbers channel IDs by position and fills the MHz
 * text and hex sync fields from their stored Hz and integer forms. SetChannelFrequencies and
 * SetSYNCSequence do the reverse conversion. The add and insert handlers choose an ID for the new
 * row, and inserts and form validation sort the rows by ID and refresh the grid. Validators for
 * packet size, modulation scheme, bandwidth, band and frequency show messages through
 * objTier.Messenger and return false to reject a value, and some of them also write related
 * fields. The add, insert and sort handlers save the provider's UpdateUIOnFieldChange flag, change
 * it while they write fields, and then put the saved value back.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Tiers;
using Tiers.T8100;
using Types;
using XpaCore;

namespace Tiers.T8200
{
	/// <summary>
	/// Holds no channel state of its own. Every method works on the provider passed in or taken
	/// from objTier.CurrentProvider, and the channel loops address records by numbers starting at
	/// 1.
	/// </summary>
	class clsTDMA
	{
				
		#region Constants

        /// <summary>
        /// Maximum packet size for FFSK
        /// </summary>
        private const short cMax_FFSK_Packet_Size = 46;

        /// <summary>
        /// Maximum packet size for THSD
        /// </summary>
        private const short cMax_THSD_Packet_Size = 84;

		#endregion
	
		/// <summary>
		/// Performs no checks of its own. It only sorts the channel rows by ID so they are held in
		/// ID order, and then accepts the form.
		/// </summary>
		public bool IsformValid(Itier objTier)
		{

            // sort records: FID=81
			SortTDMAChannels(objTier);
			
			return true;
			
		}
		
		
		public bool AddTDMAChannel(Itier objTier)
		{
            Iprovider pProvider = objTier.CurrentProvider;
            // The caller's flag is saved so it can be restored once the new row's ID is written,
            // and the writes between happen without per-field screen updates.
            bool blnUpdateUIOnFieldChange = pProvider.UpdateUIOnFieldChange;

            // Suppress screen updates
            pProvider.UpdateUIOnFieldChange = false;

            // The current record count is used as the record number for the writes below, that is,
            // the last record.
            int lngRecordCount = pProvider.Items[81].RecordCount;  // FID=81
            int NewTDMAChannelId = 0;
            List<string> xComboItems = new List<string>();

            // A placeholder of -1 is written to that record's ID before the owner is asked for
            // combo items for the same record.
            pProvider.get_Field("DSDBM_TDMA_CHANNEL_ID").set_ValueLong(lngRecordCount, -1);

            // If the call returns false, NewTDMAChannelId stays 0 and 0 is written as the ID.
            if (objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "DSDBM_TDMA_CHANNEL_ID", lngRecordCount, xComboItems))
            {
                // Only the first offered item is taken, and Convert.ToInt32 requires it to be
                // numeric text.
                NewTDMAChannelId = Convert.ToInt32(xComboItems[0]);
            }

            pProvider.get_Field("DSDBM_TDMA_CHANNEL_ID").set_ValueLong(lngRecordCount, NewTDMAChannelId);

            // UnSuppress screen updates
            pProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange;
            
			return true;
			
		}
		
		
		/// <summary>
		/// Gives the row at RecordNr the lowest ID no row holds, refreshes the grid, and then
		/// re-sorts so the row moves to its ID position.
		/// </summary>
		public bool InsertTDMAChannel(Itier objTier, int RecordNr)
		{

            Iprovider pProvider = objTier.CurrentProvider;

            // Flag screen updates
            bool blnUpdateUIOnFieldChange = pProvider.UpdateUIOnFieldChange;

            // Suppress screen updates
            pProvider.UpdateUIOnFieldChange = false;

            // USF2157 == L2723
            List<string> xComboItems = new List<string>();
			// GetAvailableTDMAChannelIDs fills xComboItems with every free ID and returns the
			// lowest one, which becomes this row's ID.
			pProvider.get_Field("DSDBM_TDMA_CHANNEL_ID").set_ValueLong(RecordNr, this.GetAvailableTDMAChannelIDs(objTier.CurrentProvider, "DSDBM_TDMA_CHANNEL_ID", RecordNr, xComboItems));

            // UnSuppress screen updates
            pProvider.UpdateUIOnFieldChange = true;
            // The flag is forced to true, rather than restored, around the grid refresh so the
            // refresh is driven by the ID just written. The caller's value goes back afterwards.
            objTier.Messenger.RefreshGridByUIID("DSDBM_TDMA_CHANNEL_ID");

            // restore flag screen updates
            pProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange;

            // Sorting runs after the flag is restored, because SortTDMAChannels saves and restores
            // the flag itself.
            SortTDMAChannels(objTier);

			return true;
			
		}
		
		
		/// <summary>
		/// Order matters here. IDs are renumbered first, and then the MHz text and hex sync fields
		/// are derived from the stored values for every record.
		/// </summary>
		public void OnPostRead(Itier objTier)
		{
			Iprovider pProvider = objTier.CurrentProvider;

            // Overwrites whatever IDs were read with 0 to RecordCount-1 by record position, so
            // three records get 0, 1 and 2.
            SetChannelIds(pProvider);

            // Set the Frequencies in the screen
            GetChannelFrequencies(pProvider);

            // Set the SYNC sequences in the screen
            GetSYNCSequence(pProvider);

		}

		/// <summary>
		/// The inverse of GetChannelFrequencies. It parses each record's Rx and Tx MHz text and
		/// writes the Hz value into the stored frequency fields, including records that are blank.
		/// </summary>
		public void SetChannelFrequencies(Iprovider Provider)
		{
            IdbItem data = Provider.Items[81];

            // A new object has MAX_Record_Count records of blank data, which must be set before the screen is set
            for (int i = 1; i <= data.RecordCount; i++)
            {
                data.Fields["DSDBM_TDMA_CHANNEL_RX_FREQUENCY"].set_ValueLong(i, CommonGlobals.ConvertMHzToHz(data.Fields["DSDBM_TDMA_CHANNEL_RX_FREQ_UI"].get_ValueString(i)));
                data.Fields["DSDBM_TDMA_CHANNEL_TX_FREQUENCY"].set_ValueLong(i, CommonGlobals.ConvertMHzToHz(data.Fields["DSDBM_TDMA_CHANNEL_TX_FREQ_UI"].get_ValueString(i)));
            }
        }

        public void SetChannelIds(Iprovider Provider)
        {
            IdbItem data = Provider.Items[81];

            // A new object has MAX_Record_Count records of blank data, which must be set before the screen is set
            for (int i = 1; i <= data.RecordCount; i++)
            {
                // Record i always gets ID i-1, so after this loop the IDs are unique and have no
                // gaps, whatever they held before.
                data.Fields["DSDBM_TDMA_CHANNEL_ID"].set_ValueLong(i, i - 1);
            }
        }

        /// <summary>
        /// Builds the IDs 0 to RecordCount-1 as strings, removes each value currently held by a
        /// record, and returns the smallest one left. xComboItems is left holding all free IDs in
        /// ascending order.
        /// </summary>
        public int GetAvailableTDMAChannelIDs(Iprovider Provider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Present the user with the available values for this record in the range 0 to MAX_NUMBER_OF_VALUES - 1
            // only allow values not already entered

            // The actual value that will be used next started at 0

            // 2.8.1 If this record is blank, ie: the last record of the list, default to 0
            if (RecordNr == 0)
            {
                // Record number 0 returns ID 0 at once, without building the list, so xComboItems
                // is not changed.
                return 0; // 2.8.1
            }

            // Put all possible IDs into an array of String (for compatibility with ComboBox calls)

            IdbField ChannelIDField;
            ChannelIDField = Provider.get_Field("DSDBM_TDMA_CHANNEL_ID");

            xComboItems.Clear();
            for (int i = 0; i <= ChannelIDField.RecordCount - 1; i++)
            {
                xComboItems.Add(Convert.ToString(i));
            }

            // Remove the IDs already present in the list
            for (int RecordNumber = 1; RecordNumber <= ChannelIDField.RecordCount; RecordNumber++)
            {
                // A duplicate ID removes only one entry. Values outside 0 to RecordCount-1, such
                // as -1, are not found and remove nothing. Example: four records holding 0, 1, 3
                // and 3 leave [2], so 2 is returned.
                int IndexOfID = xComboItems.IndexOf(Convert.ToString(ChannelIDField.get_ValueLong(RecordNumber)));
                if (IndexOfID >= 0)
                    xComboItems.RemoveAt(IndexOfID);
            }

            // The list stays in ascending order, so index 0 holds the lowest free ID.
            return Convert.ToInt32(xComboItems[0]);
            
        }

		/// <summary>
		/// Sorts the channel rows by their ID values and refreshes the grid. The finally block
		/// restores the caller's flag even if the sort or the refresh throws.
		/// </summary>
		private void SortTDMAChannels(Itier objTier)
		{
			Iprovider pProvider = objTier.CurrentProvider;
			bool blnUpdateUIOnFieldChange = pProvider.UpdateUIOnFieldChange;
			
			try
			{
                // drive a screen records update to match new order of records in backing array
                pProvider.UpdateUIOnFieldChange = true;

                pProvider.Items.GetItemByUiid("DSDBM_TDMA_CHANNEL_ID").SortValuesByField("DSDBM_TDMA_CHANNEL_ID");
                objTier.Messenger.RefreshGridByUIID("DSDBM_TDMA_CHANNEL_ID");
			}
			finally
			{
                // Restore screen updating
                pProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange;
			}

		}
		
		public bool OnDeleteTDMAChannel(Itier objTier, int lngRecordNr)
		{
			// Accepts every delete without changing any data.
			return true;
		}
		
		/// <summary>
		/// Converts each record's hex sync text to an integer and stores it. GetSYNCSequence
		/// performs the reverse conversion after a read.
		/// </summary>
		public void SetSYNCSequence(Iprovider Provider)
		{
            IdbItem data = Provider.Items[81];

            // A new object has MAX_Record_Count records of blank data, which must be set before the screen is set
            for (int i = 1; i <= data.RecordCount; i++)
            {
                string HexSync = data.Fields["DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX"].get_ValueString(i);
                // Need to convert HEX$(32) to Integer & set into DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD
                int assignInt = CommonGlobals.ConvertHexToNumericInteger(HexSync);
                data.Fields["DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD"].set_ValueLong(i, assignInt);
            }
		}
		
		/// <summary>
		/// Writes each stored sync integer back as hex text, passing true to ConvertNumericToHex
		/// for every record.
		/// </summary>
		public void GetSYNCSequence(Iprovider Provider)
		{
            IdbItem data = Provider.Items[81];

            // A new object has MAX_Record_Count records of blank data, which must be set before the screen is set
            for (int i = 1; i <= data.RecordCount; i++)
            {
                int lngSync = data.Fields["DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD"].get_ValueLong(i);

                string PadHex = CommonGlobals.ConvertNumericToHex(lngSync, true);
                data.Fields["DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX"].set_ValueString(i, PadHex);
            }
		}
		
		/// <summary>
		/// Schemes 0 and 1 allow a packet size of at most 46, and schemes 2 and 3 allow at most 84.
		/// Any other scheme value is not checked and passes. Example: scheme 2 with size 90 shows
		/// the THSD message and returns false, while size 84 exactly passes.
		/// </summary>
		public bool ValidatePacketSize(Itier objTier, int lngModScheme, int lngPacketSize)
		{
            string s = string.Empty;

            // 2.5.1
            int modScheme = lngModScheme;
            switch (modScheme)
            {
                case 0:
                case 1:
                    if (Convert.ToInt32(lngPacketSize) > cMax_FFSK_Packet_Size)
                        s = string.Format(Resources.PacketSizeCannotBeMoreThan_Tk0_IfModulationSchemeIsFfsk, cMax_FFSK_Packet_Size);

                    break;
                case 2:
                case 3:
                    if (Convert.ToInt32(lngPacketSize) > cMax_THSD_Packet_Size)
                        s = string.Format(Resources.PacketSizeCannotBeMoreThan_Tk0_IfModulationSchemeIsThsd, cMax_THSD_Packet_Size);

                    break;
            }


            if (!String.IsNullOrEmpty(s))
            {
                objTier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;

        }

        /// <summary>
        /// Only schemes 2 and 3 have side effects. Scheme 3 requires bandwidth value 2 on the
        /// record and offers to set it, and both schemes then set the scrambler field to 1.
        /// Declining the bandwidth prompt returns false before the scrambler is written. Other
        /// schemes pass with no writes.
        /// </summary>
        public bool ValidateModulationScheme(Itier objTier, int lngModScheme, int lngRecordNr)
        {

            // 2.8.1
            string s = string.Empty;
            MsgBoxResult msgBoxResult = 0;
            int lngWbNbSelect = 0;
            Iprovider pProvider = objTier.CurrentProvider;

            // USF130 == L1029
            if (lngModScheme == 2 | lngModScheme == 3)
            {
                lngWbNbSelect = 2;

                // USF127 == L1026
                if (lngModScheme == 3)
                {
                    // USF128 == L1027

                    if (((IPartitionReader)objTier.CurrentProvider).Items[81].Fields["DSDBM_TDMA_CHANNEL_BANDWIDTH"].get_ValueLong(lngRecordNr) != lngWbNbSelect)
                    {
                        s = Resources.ThisModulationSchemeRequiresTheChannelBandwidthToBeSetTo25KhzdoYouWantToContinue;
                        msgBoxResult = objTier.Messenger.MsgBox(s, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
                        if (msgBoxResult == MsgBoxResult.Yes)
                        {
                            ((IPartitionReader)objTier.CurrentProvider).Items[81].Fields["DSDBM_TDMA_CHANNEL_BANDWIDTH"].set_ValueLong(lngRecordNr, lngWbNbSelect);
                        }
                        else
                        {
                            return false;
                        }

                    }
                }

                // 2.8.2
                ((IPartitionReader)objTier.CurrentProvider).Items[81].Fields["DSDBM_TDMA_CHANNEL_SCRAMBLER"].set_ValueLong(lngRecordNr, 1);


            }

            return true;

        }

		/// <summary>
		/// Validates a frequency typed into a MHz field of record RecordNr and normalizes Value to
		/// formatted MHz text. The checks run in this order: a numeric check, a zero shortcut, the
		/// sub-band check for the band in Band_t9k, a channel step check the user can override, and
		/// then copying for Rx or distress checks for Tx. Returning false rejects the edit.
		/// </summary>
		public bool ValidateFrequency(Itier objTier, string UIID, int RecordNr, ref object Value)
		{
            /*
            Also checks to see if frequency is divisible by 12.5 or 25 Khz, allows user to cancel 
            Compatible with changes proposed in L861 - assuming DB being set before validation
            */

            string s = string.Empty;
            string SepChan = string.Empty;
            string Txfreq = string.Empty;
            string Rxfreq = string.Empty;
            MsgBoxResult msgBoxResult = 0;
            Iprovider pProvider = null;
            string decSep = string.Empty;
            bool blnCheckZeroWhenError = false;
            bool blnRet = true;
            decSep = CommonGlobals.DecimalSymbol();

            // Non-numeric input is rejected before AutoCorrectFrequency and double.Parse are
            // reached.
            if (!CommonGlobals.IsNumeric(Value))
            {
                s = Resources.InvalidFrequencyFormat;
                objTier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation);
                return false;
            }

            string strFrequency = Convert.ToString(Value);
            strFrequency = TierSupport.gobjLocalTier.ChannelUtils.AutoCorrectFrequency(strFrequency);
            double MHzFrequency = double.Parse(strFrequency);
            // Example: 156.8125 MHz becomes 156812500. Convert.ToInt32 rounds the product instead
            // of truncating it.
            int lngKHzFrequency = Convert.ToInt32(MHzFrequency * 1000000); // actually freq in Hz rather than kHz

            // Convert value to "xxx.xxxxxx" format (MHz)
            pProvider = objTier.CurrentProvider;
            strFrequency = CommonGlobals.FormatMHz(MHzFrequency);
            // Value is a ref argument, so the caller receives the normalized MHz text even when a
            // later check rejects the value.
            Value = strFrequency;

            // A zero frequency is stored and accepted without the band, step or distress checks,
            // which lets a channel stay blank.
            if (lngKHzFrequency == 0)
            {
                // 2.4.3 Channel blank when restoring factory settings etc
                // USF101 == L1000
                ((IPartitionReader)pProvider).get_Field(UIID).set_ValueString(RecordNr, strFrequency);
                return blnRet;
            }

            // Use the record for the selected band
            var objChanBandSelect = mod9000BandLimits.GetBandLimitsByBandEnum(((IPartitionReader)objTier.CurrentProvider).get_Field("Band_t9k").get_ValueLong(1));
            var Band_t9k = objChanBandSelect.Clone();

            // 2.8.x
            SepChan = Band_t9k.Divisor;
            // Only the Rx and Tx UI IDs get a band check. Any other UIID goes straight to the step
            // check.
            switch (UIID.ToUpperInvariant())
            {
                case "DSDBM_TDMA_CHANNEL_RX_FREQ_UI":
                    // 2.2.2 Rx Band Validation - once per change - silent
                    blnRet = ValidateFrequencyForSubBands(objTier, MHzFrequency, Band_t9k.RxSubBands, Band_t9k.lngRxNumberSubBands);
                    if (blnRet)
                           // 2.2.1 Rx Tolerance Band Check - within tolerance - warnings - populate second field
                        blnCheckZeroWhenError = ValidateFrequencyForSubBands(objTier, MHzFrequency, Band_t9k.RxSubBands, Band_t9k.lngRxNumberSubBands, true);

                    break;
                case "DSDBM_TDMA_CHANNEL_TX_FREQ_UI":
                    // 2.3.2 Tx Band Validation - once per change - silent
                    blnRet = ValidateFrequencyForSubBands(objTier, MHzFrequency, Band_t9k.TxSubBands, Band_t9k.lngTxNumberSubBands);

                    break;
            }

            // Cancel here if out of band
            if (!blnRet)
                return blnRet;

            // 2.2.4 Rx/Tx Spacing
            Txfreq = string.Empty;

            // blnRet is reset and then ORed over every step, so a single divisor that divides the
            // frequency is enough. Example: with divisor text "12500|25000", 156812500 % 12500 is
            // 0, so the value passes even though 25000 does not divide it.
            blnRet = false;
            
            // 2.2.3
            do
            {
                if (Strings.InStr(SepChan, "|", CompareMethod.Binary) > 0)
                {
                    Txfreq = Strings.Left(SepChan, Strings.InStr(SepChan, "|", CompareMethod.Binary) - 1);
                    // Mid is 1-based, so Length + 2 skips both the entry just taken and its '|'
                    // separator.
                    SepChan = Strings.Mid(SepChan, Txfreq.Length + 2);
                }
                else
                {
                    Txfreq = SepChan;
                    SepChan = string.Empty;
                }

                // CDblLocal parses the step text with the local decimal symbol before it is
                // converted to an integer divisor.
                blnRet |= lngKHzFrequency % Convert.ToInt32(CommonGlobals.CDblLocal(Txfreq)) == 0;
                
            } while (!string.IsNullOrEmpty(SepChan));

            if (!blnRet)
            {
                // 2.2.4
                s = Resources.ThisFrequencyIsNotAStandardChannelIncrementieNotDivisibleBy62553125Or25Khz_Tk1_DoYouStillWantToConti;
                // Yes accepts the off-step frequency and No rejects it. The NewLine array is
                // passed as the message argument.
                msgBoxResult = objTier.Messenger.MsgBox(s, MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[] { Environment.NewLine });
                if (msgBoxResult == MsgBoxResult.Yes)
                {
                    blnRet = true;
                }
                else
                {
                    return false;
                }

            }

            if (CommonGlobals.EqualsIgnoreCaseInvariant(UIID, "DSDBM_TDMA_CHANNEL_RX_FREQ_UI"))
            {
                // 2.1.1 only when Rx Freq changes
                // USF100 == L999
                Rxfreq = ((IPartitionReader)pProvider).get_Field(UIID).get_ValueString(RecordNr);
                // In the Rx path, the Rx and Tx texts are read before this method writes the new
                // Rx text.
                Txfreq = ((IPartitionReader)pProvider).get_Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").get_ValueString(RecordNr);

                // 2.1.1 Set the same value into the Other field - only if the other field is zero and both updates are not zero
                ((IPartitionReader)pProvider).get_Field(UIID).set_ValueString(RecordNr, strFrequency);

                if (blnCheckZeroWhenError)
                {
                    // '.' is replaced by the local decimal symbol so Convert.ToSingle parses the
                    // text under the current culture, and & evaluates both sides. Only when both
                    // texts are zero can the new frequency be copied into Tx.
                    if (Convert.ToSingle(Strings.Replace(Rxfreq, ".", decSep, 1, -1, CompareMethod.Binary)) == 0 & Convert.ToSingle(Strings.Replace(Txfreq, ".", decSep, 1, -1, CompareMethod.Binary)) == 0)
                    {
                        // 2.1.1.1
                        s = GetMaritimeFrequencyWarning(lngKHzFrequency);
                        // The maritime range only informs, and the value is still accepted.
                        if (!String.IsNullOrEmpty(s))
                            objTier.Messenger.MsgBox(s, MsgBoxStyle.Information);

                        // 2.1.1.1
                        s = GetDistressBeaconFrequencyError(lngKHzFrequency);
                        if (!String.IsNullOrEmpty(s))
                        {
                            // A distress beacon frequency stops before the copy to Tx, so the Tx
                            // field keeps its value. The Rx text is written again and the result
                            // so far is returned.
                            objTier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation);

                            // Reset the CurrentXpaValue updated above 
                            ((IPartitionReader)pProvider).get_Field(UIID).set_ValueString(RecordNr, strFrequency);

                            return blnRet;
                        }

                        //  2.1.1 Set the same value into the Other field - only if the other field is zero and both updates are not zero
                        ((IPartitionReader)pProvider).get_Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").set_ValueString(RecordNr, strFrequency);

                    }
                }
            }
            // In the Tx path, the maritime range only informs, while a distress beacon frequency
            // rejects the value.
            if (CommonGlobals.EqualsIgnoreCaseInvariant(UIID, "DSDBM_TDMA_CHANNEL_TX_FREQ_UI"))
            {
                // 2.1.2
                // Maritime Warning
                s = GetMaritimeFrequencyWarning(lngKHzFrequency);
                if (!String.IsNullOrEmpty(s))
                    objTier.Messenger.MsgBox(s, MsgBoxStyle.Information);

                // Maritime Error
                s = GetDistressBeaconFrequencyError(lngKHzFrequency);
                if (!String.IsNullOrEmpty(s))
                {
                    objTier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

			return blnRet;
			
		}

        /// <summary>
        /// Accepts a frequency in MHz that lies inside any of the first lngNumberOfSubBands
        /// sub-bands, whose bounds are inclusive and in Hz. Outside all of them, factory mode or
        /// being within some sub-band's tolerance margin turns the hard error into a yes/no
        /// question. blnSilent suppresses every message, returning false for the hard error and
        /// true for the question case.
        /// </summary>
        private bool ValidateFrequencyForSubBands(Itier objTier, double dblValue, ChanSubBands[] SubBands, int lngNumberOfSubBands, bool blnSilent=false)
        {
            string s = string.Empty;
            string errstr = string.Empty;
            int i = 0;

            bool InBand = false;
            bool WithinTolerance = false;
            double lngValue = dblValue * 1000000;

            bool blnRet = true;

            for (i = 0; i <= lngNumberOfSubBands - 1; i++)
            {
                // Builds a "min-max" MHz list of every sub-band for the message, each entry
                // prefixed by ", ". The first two characters are cut off before display.
                errstr = errstr + ", " + Convert.ToString(SubBands[i].SubBandMinFreq / 1000000.0) + "-" + Convert.ToString(SubBands[i].SubBandMaxFreq / 1000000.0);
                ChanSubBands CSB = SubBands[i];
                // Example: for a sub-band of 136 to 174 MHz with 2 MHz tolerances, 135 MHz is not
                // in band but is within tolerance, so it only triggers the question.
                if (lngValue >= CSB.SubBandMinFreq & lngValue <= CSB.SubBandMaxFreq)
                {
                    InBand = true;
                }
                else if (lngValue >= CSB.SubBandMinFreq - CSB.SubBandMinTolerance & lngValue <= CSB.SubBandMaxFreq + CSB.SubBandMaxTolerance)
                    WithinTolerance = true;
            }

            if (!InBand)
            {
                errstr = Strings.Mid(errstr, 3);

                // & evaluates both operands, so GetFactoryMode is called even when the value is
                // within tolerance.
                if (!objTier.CurrentProvider.GetFactoryMode() & !WithinTolerance)
                {
                    s = Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_Mhz;
                    if (!blnSilent)
                        objTier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation, errstr);

                    return false;
                }
                else
                {
                    s = Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_MhzDoYouWishToContinueWithThisValue;
                    if (!blnSilent)
                    {
                        if (objTier.Messenger.MsgBox(s, MsgBoxStyle.YesNo | MsgBoxStyle.Information, errstr) == MsgBoxResult.No)
                        {
                            return false;
                        }
                    }
                        
                }
            }

            return blnRet;
        }

        /// <summary>
        /// Uses an inclusive range in Hz. 156.425 to 157.175 MHz yields the warning text, and any
        /// other frequency yields an empty string, which callers treat as no message.
        /// </summary>
        private string GetMaritimeFrequencyWarning(int lngFrequency)
        {
            // Marine channels defined by ITU-R M.1084-4
            if ((lngFrequency >= 156425000) & (lngFrequency <= 157175000))
            {
                return Resources.DistressAndSafetyFrequencies + Environment.NewLine + Environment.NewLine +
                       Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran;
            }
            return String.Empty;
        }

        /// <summary>
        /// Two inclusive ranges, 242.995 to 243.005 MHz and 406.0 to 406.1 MHz, yield the error
        /// text. For example, 243000000 is rejected by the Tx path.
        /// </summary>
        private string GetDistressBeaconFrequencyError(int lngFrequency)
        {
            // Distress Frequencies defined by ITU-R M.1643 1.2.3
            if ((lngFrequency >= 242995000 & lngFrequency <= 243005000) | (lngFrequency >= 406000000 & lngFrequency <= 406100000))
            {
                return Resources.DistressAndSafetyFrequencies + Environment.NewLine + Environment.NewLine +
                       Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr;
            }
            return String.Empty;
        }

        public void GetChannelFrequencies(Iprovider provider)
        {
            // Loops over the record count of the channel ID field and writes each record's stored
            // Rx and Tx Hz values into the UI fields as MHz text.
            for (int i = 1; i <= provider.get_Field("DSDBM_TDMA_CHANNEL_ID").RecordCount; i++)
            {
                provider.get_Field("DSDBM_TDMA_CHANNEL_RX_FREQ_UI").set_ValueString(i, CommonGlobals.ConvertHzToMHz(provider.Items[81].Fields["DSDBM_TDMA_CHANNEL_RX_FREQUENCY"].get_ValueLong(i)));
                provider.get_Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").set_ValueString(i, CommonGlobals.ConvertHzToMHz(provider.Items[81].Fields["DSDBM_TDMA_CHANNEL_TX_FREQUENCY"].get_ValueLong(i)));
            }

        }

        /// <summary>
        /// Checks every channel against the new band's FreqMin to FreqMax range in Hz. A zero
        /// frequency counts as blank and is never out of range. Nonzero frequencies no more than 10
        /// MHz outside the limits raise one information message per call. A frequency further out
        /// asks once for confirmation and then blanks the out-of-range fields. blnConfirmed is
        /// passed by ref, so a confirmation already given skips the question. A false result means
        /// the user declined and the loop stopped.
        /// </summary>
        public bool OnChangeBand(Itier objTier,
        int lngBand,
        int lngRec,
        ref bool blnConfirmed)
        {

            int Count = 0;
            string s = string.Empty;
            double Tx = 0;
            double Rx = 0;
            bool OutToleranceMessage = false;
            bool blnRet = true;

            var ChanBandInfo = mod9000BandLimits.GetBandLimitsByBandEnum(lngBand).Clone();
            
            Iprovider pProvider = objTier.CurrentProvider;
            IdbItem data = pProvider.Items[81];

            for (Count = 1; Count <= data.RecordCount; Count++)
            {
                Tx = Convert.ToDouble(data.Fields["DSDBM_TDMA_CHANNEL_TX_FREQ_UI"].get_ValueString(Count)) * 1000000;
                Rx = Convert.ToDouble(data.Fields["DSDBM_TDMA_CHANNEL_RX_FREQ_UI"].get_ValueString(Count)) * 1000000;
                if (!(Tx == 0) & (Tx > ChanBandInfo.FreqMax | Tx < ChanBandInfo.FreqMin) | !(Rx == 0) & (Rx > ChanBandInfo.FreqMax | Rx < ChanBandInfo.FreqMin))
                {
                    // Both Rx and Tx must be zero or within the 10 MHz margin. Example: with
                    // FreqMin at 136 MHz, a Tx of 130 MHz only informs, while 120 MHz goes to the
                    // else branch.
                    if ((Tx == 0 | (Tx <= ChanBandInfo.FreqMax + 10000000 & Tx >= ChanBandInfo.FreqMin - 10000000)) &
                        (Rx == 0 | (Rx <= ChanBandInfo.FreqMax + 10000000 & Rx >= ChanBandInfo.FreqMin - 10000000)))
                    {
                        if (!OutToleranceMessage)
                        {
                            s = Resources.YouHaveOneOrMoreTdmaChannelsWithFrequenciesFallingOutsideTheAllowableRangeForThisBand_Tk0__Tk1_ButFa;
                            objTier.Messenger.MsgBox(s, MsgBoxStyle.Information, CommonGlobals.ConvertHzToMHz(ChanBandInfo.FreqMin), CommonGlobals.ConvertHzToMHz(ChanBandInfo.FreqMax));
                            OutToleranceMessage = true;
                        }
                    }
                    else
                    {
                        s = Resources.YouHaveOneOrMoreTdmaChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceedThes;
                        if (!blnConfirmed)
                        {
                            if (objTier.Messenger.MsgBox(s, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                            {
                                blnRet = false;
                                // break leaves this record and all later ones without the noise
                                // blanker update below.
                                break;
                            }
                            blnConfirmed = true;
                        }
                        if (blnConfirmed)
                        {
                            if (!(Tx == 0) & (Tx > ChanBandInfo.FreqMax | Tx < ChanBandInfo.FreqMin))
                            {
                                // Only the side that is out of range is blanked, using the zero
                                // MHz text.
                                data.Fields["DSDBM_TDMA_CHANNEL_TX_FREQ_UI"].set_ValueString(Count, "000.000000");
                            }

                            if (!(Rx == 0) & (Rx > ChanBandInfo.FreqMax | Rx < ChanBandInfo.FreqMin))
                            {
                                data.Fields["DSDBM_TDMA_CHANNEL_RX_FREQ_UI"].set_ValueString(Count, "000.000000");
                            }

                        }
                    }
                }

                // For every band type other than these three, the noise blanker is switched off on
                // each record visited.
                switch (ChanBandInfo.BandType)
                {
                    case pcapps_radiobands_t.RADIOBAND_40W:
                    case pcapps_radiobands_t.RADIOBAND_VHF_FDSTANDARD:
                    case pcapps_radiobands_t.RADIOBAND_VHFUHF_FR:
                        break;
                    default:
                        data.Fields["DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED"].set_ValueLong(Count, 0);
                        break;
                }
            }

            return blnRet;

        }

        // Called when selected index of Channel Bandwidth is changed
        public bool OnChangeChannelBandwidth(Itier objTier, int lngBandwidth, int lngRecordNr)
        {
            // ITPR USF813 == L813
            // 2.10.2.1 2.1.7
            if (((IPartitionReader)objTier.CurrentProvider).Items[81].Fields["DSDBM_TDMA_MOD_SCHEME"].get_ValueLong(lngRecordNr) == 3)
            {
                // Refuses any bandwidth change while the record's stored scheme is 3.
                // ValidateModulationScheme sets bandwidth value 2 for that scheme, so this keeps
                // the two in step.
                objTier.Messenger.MsgBox(Resources.CannotHaveABandwidthOtherThan25KhzIfModulationUsedIsThsdAt192kbps, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
            
        }

        
	}
}
