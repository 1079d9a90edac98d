/*
 * Reconciles the two-tone signalling records in item 37 with the network pointers listed in item
 * 21, and carries those records across database versions 320 and 347. For a conversion, a caller
 * first registers a source with RegisterUpgradeSource or RegisterDowngradeSource, which keep the
 * chosen version and that source's item 37 in this instance. DowngradeToDatabase320 or
 * UpgradeToDatabase347 then rebuild the destination's item 37 from that saved item, one record per
 * network pointer, and clear the saved state. CorrectTwoToneConfiguration does the same repair in
 * place on one provider. Each kept record has its frequency and bound lists resized to the target
 * vector count and its remap table rebuilt.
 */
namespace Tiers.Tx9100
{
	using Tiers.T8200;
	using Microsoft.VisualBasic;
	using System;
	using XpaCore;
	using System.Collections;
	using System.Collections.Generic;
	using TerminalSupportSoftwareResources;
	using ComVectorLib1;
	using System.Linq;
	using Types;

	
	internal class Type99 : Type99Base
	{
		/// <summary>
		/// Version of the registered source. 0 means none is registered, and
		/// ForceDatabaseCompatibility resets it to 0 after each conversion.
		/// </summary>
		private short mintSrcVersion;
		
		/// <summary>
		/// Item 37 of the registered source provider, read as the copy source during a conversion
		/// and set to null afterwards.
		/// </summary>
		private Types.IdbItem mobjItem37;
		
		/// <summary>
		/// Converts the text after the first dot, e.g. "x.347" gives 347. With no dot InStr returns
		/// 0, so Mid starts at 1 and converts the whole key. Text that is not a number within the
		/// short range makes Convert.ToInt16 throw.
		/// </summary>
		private short ExtractVersion(string strVersionKey)
		{
			
			return System.Convert.ToInt16(Strings.Mid(strVersionKey, (Strings.InStr(1, strVersionKey, ".", Microsoft.VisualBasic.CompareMethod.Binary) + 1)));
		}
		
		private short SrcVersion
		{
			get
			{
				return this.mintSrcVersion;
			}
			set
			{
				this.mintSrcVersion = value;
			}
		}
		
		private Types.IdbItem Item37
		{
			get
			{
				return this.mobjItem37;
			}
			set
			{
				this.mobjItem37 = value;
			}
		}

        /// <summary>
        /// Keeps the lowest version from 320 to 346 among the registered sources, and the
        /// SrcVersion == 0 test lets the first qualifying source in. E.g. keys ending in 330 and
        /// then 325 leave 325, while 347 or 319 are ignored.
        /// </summary>
        public void RegisterUpgradeSource(string strSrcKey, Types.Iprovider objSrcProvider)
        {
            short sinVersion;
            sinVersion = this.ExtractVersion(strSrcKey);
            if (((sinVersion >= 320) 
                        && ((sinVersion < 347) 
                        && ((sinVersion < this.SrcVersion) 
                        || (this.SrcVersion == 0))))) {
                this.SrcVersion = sinVersion;
                this.Item37 = objSrcProvider.Items[37];
            }
        }

        /// <summary>
        /// Keeps the highest version above 320 and up to 347. Every qualifying version exceeds 0,
        /// so no empty-state test is needed. E.g. 330 and then 347 leave 347, and 320 itself is
        /// never taken.
        /// </summary>
        public void RegisterDowngradeSource(string strSrcKey, Types.Iprovider objSrcProvider)
        {
            short sinVersion;
            sinVersion = this.ExtractVersion(strSrcKey);
            if (((sinVersion > 320) 
                        && ((sinVersion <= 347) 
                        && (sinVersion > this.SrcVersion)))) {
                this.SrcVersion = sinVersion;
                this.Item37 = objSrcProvider.Items[37];
            }
        }
		
        /// <summary>
        /// Acts only when the destination is exactly 320 and the registered source is newer. With
        /// nothing registered, SrcVersion is 0 and nothing happens.
        /// </summary>
        public void DowngradeToDatabase320(string strDestKey, Types.Iprovider objDestProvider)
        {
            short sinDestVersion;
            sinDestVersion = ExtractVersion(strDestKey);
            if (((sinDestVersion == 320) 
                        && (sinDestVersion < this.SrcVersion))) {
                this.ForceDatabase320Compatibility(strDestKey, objDestProvider);
            }
        }

        /// <summary>
        /// Acts only when the destination is exactly 347 and the registered source version is
        /// lower.
        /// </summary>
        public void UpgradeToDatabase347(string strDestKey, Types.Iprovider objDestProvider)
        {
            short sinDestVersion;
            sinDestVersion = ExtractVersion(strDestKey);
            if (((sinDestVersion == 347) 
                        && (sinDestVersion > this.SrcVersion))) {
                this.ForceDatabase347Compatibility(strDestKey, objDestProvider);
            }
        }
		
		
		/// <summary>
		/// Repairs item 37 of the current provider in place against the NetworkPointer values of
		/// item 21, always to the 16-entry vector size.
		/// </summary>
		public void CorrectTwoToneConfiguration(Types.Itier objTier)
		{


            Types.IdbItem objItem;
            Types.IdbField objNetworkId;
            Types.IdbField objNetworkPointerDisplay;
            int lngProfileId;
            int i;
            int j;
            int lngRecord;
            int[] arrRecords = null;
            Types.Iprovider objProvider;
            objProvider = objTier.CurrentProvider;
            objItem = objProvider.Items[21];
            objNetworkPointerDisplay = objItem.Fields["NetworkPointer"];
            objItem = objProvider.Items[37];
            objNetworkId = objItem.Fields["T99NetworkID"];
            // Walks backwards so that deleting a record does not shift the records still to be
            // visited. A record is dropped when its network ID is found in neither search
            // direction.
            for (i = objItem.RecordCount; (i >= 1); i = (i - 1)) {
                lngProfileId = objNetworkId.get_ValueLong(i);
                if (((objNetworkPointerDisplay.FindLong(lngProfileId, CVSearchDirection.searchForward) 
                            == -1) 
                            && (objNetworkPointerDisplay.FindLong(lngProfileId, CVSearchDirection.searchReverse) 
                            == -1))) {
                    objItem.DeleteRecord(i);
                }
            }
            // Second pass: each pointer ends with one item 37 record, either the first existing
            // match with the other matches deleted, or a new default record.
            for (i = 1; (i <= objNetworkPointerDisplay.RecordCount); i = (i + 1)) {
                lngProfileId = objNetworkPointerDisplay.get_ValueLong(i);
                if (objItem.FindMatches(new string[] { "T99NetworkID" }, new object[] { lngProfileId }, ref arrRecords)) {
                    lngRecord = arrRecords[0];
                    if ((arrRecords.Length > 1)) {
                        // Deletes every match after the first, walking the match list from its
                        // end. arrRecords[0] is the one kept and corrected.
                        for (j = (arrRecords.Length - 1); (j >= 1); j = (j - 1)) {
                            objItem.DeleteRecord(arrRecords[j]);
                        }
                    }
                    this.CorrectFields(objItem, lngRecord, 16);
                }
                else {
                    this.AddDefaultTwoToneSigSystem(objProvider, lngProfileId);
                }
            }
        }
		
		/// <summary>
		/// Rebuilds the destination's item 37 from scratch. After EmptyItem, one record is added
		/// per NetworkPointer record of item 21, in that order, so duplicate pointers yield
		/// duplicate records. A Register call must come first, since this reads the saved Item37.
		/// </summary>
		private void ForceDatabaseCompatibility(Types.Iprovider objDestProvider, int lngExpectedVectorCount)
		{
			Types.IdbField objNetworkPointerDisplay;
			Types.IdbItem objItem37;
			int lngProfileId;
			int i;
			int lngRecord;
			int lngRecord37;
			objNetworkPointerDisplay = objDestProvider.Items[21].Fields["NetworkPointer"];
			objItem37 = objDestProvider.Items[37];
			objItem37.EmptyItem(true);
			for (i = 1; (i <= objNetworkPointerDisplay.RecordCount); i = (i + 1)) {
				lngProfileId = objNetworkPointerDisplay.get_ValueLong(i);
				// A miss on the forward search is retried in reverse before the ID counts as
				// absent.
				lngRecord37 = this.Item37.Fields["T99NetworkID"].FindLong(lngProfileId, CVSearchDirection.searchForward);
				if ((lngRecord37 == -1)) {
					lngRecord37 = this.Item37.Fields["T99NetworkID"].FindLong(lngProfileId, CVSearchDirection.searchReverse);
				}
				if ((lngRecord37 != -1)) {
					lngRecord = objItem37.AddRecord();
					// Copies the whole source record, then trims or pads its vectors to the count
					// for the target version.
					this.Item37.CopyRecordToItem(lngRecord37, objItem37, lngRecord);
					this.CorrectFields(objItem37, lngRecord, lngExpectedVectorCount);
				}
				else {
					this.AddDefaultTwoToneSigSystem(objDestProvider, lngProfileId);
				}
			}
			// Clearing the saved state means each further conversion needs a fresh registration.
			this.SrcVersion = 0;
			this.Item37 = null;
		}
		
		/// <summary>
		/// Vectors are cut or padded to 4 entries, e.g. a 16-entry frequency list keeps entries 0
		/// to 3.
		/// </summary>
		public void ForceDatabase320Compatibility(string strDestKey, Types.Iprovider objDestProvider)
		{
			this.ForceDatabaseCompatibility(objDestProvider, 4);
		}
		
		public void ForceDatabase347Compatibility(string strDestKey, Types.Iprovider objDestProvider)
		{
			this.ForceDatabaseCompatibility(objDestProvider, 16);
		}
		
		/// <summary>
		/// The three lists are resized first, because the remap table is built from the already
		/// resized T99TableFreq list.
		/// </summary>
		private void CorrectFields(Types.IdbItem objItem37, int lngRecord, int lngExpectedVectorCount)
		{
			this.CorrectFieldCount(objItem37.Fields["T99TableFreq"].get_ValueNumList(lngRecord), lngExpectedVectorCount, objItem37.Fields["T99TableFreq"].DefaultValueNumList);
			this.CorrectFieldCount(objItem37.Fields["T99ToneSetLowerBound"].get_ValueNumList(lngRecord), lngExpectedVectorCount, objItem37.Fields["T99ToneSetLowerBound"].DefaultValueNumList);
			this.CorrectFieldCount(objItem37.Fields["T99ToneSetUpperBound"].get_ValueNumList(lngRecord), lngExpectedVectorCount, objItem37.Fields["T99ToneSetUpperBound"].DefaultValueNumList);
			this.GenerateRemapTable(objItem37.Fields["T99TableFreq"].get_ValueNumList(lngRecord), objItem37.Fields["T99ToneSetRemapTable"].get_ValueNumList(lngRecord));
		}
		
		private void CorrectFieldCount(ComVectorLib1.VLong vlngField, int lngExpectedVectorCount, ComVectorLib1.VLong vlngDefault)
		{
			while ((vlngField.Count < lngExpectedVectorCount)) {
				// Pads from the default list at the same position, e.g. growing from 4 to 16 takes
				// defaults 4 through 15; the default list must hold at least the expected count.
				// An empty list starts from default 0.
				vlngField.Add(vlngDefault[vlngField.Count]);
			}
			while ((vlngField.Count > lngExpectedVectorCount)) {
				vlngField.Remove(vlngField.Count - 1);
			}
			vlngField.Capacity = lngExpectedVectorCount;
		}
		
		/// <summary>
		/// Refills the remap table by walking the frequencies in ascending order through the sorted
		/// copy. For each one it adds the first matching position in the original list that is not
		/// yet used, plus one. E.g. frequencies [300, 100, 200] give the sorted copy [100, 200,
		/// 300] and the table [2, 3, 1]. The ContainsLong check stops one position from being added
		/// twice when frequencies repeat.
		/// </summary>
		private void GenerateRemapTable(ComVectorLib1.VLong vlngT99TableFreq, ComVectorLib1.VLong vlngT99ToneSetRemapTable)
		{
			ComVectorLib1.VLong vlngUniqueFreqs;
			int i;
			int[] arrFound = null;
			vlngUniqueFreqs = new ComVectorLib1.VLong();
			vlngUniqueFreqs.Sorted = true;
			vlngT99TableFreq.CopyTo(vlngUniqueFreqs);
			vlngT99ToneSetRemapTable.Empty();
			vlngT99ToneSetRemapTable.Capacity = vlngUniqueFreqs.Count;
			for (i = 0; (i <= (vlngUniqueFreqs.Count - 1)); i = (i + 1)) {
				if (vlngT99TableFreq.FindMatches(vlngUniqueFreqs[i], out arrFound)) {
					foreach (int lngRecord99num in arrFound) {
						if ((this.ContainsLong(vlngT99ToneSetRemapTable, (lngRecord99num + 1)) == false)) {
							vlngT99ToneSetRemapTable.Add((lngRecord99num + 1));
							break;
						}
					}
				}
			}
		}

        /// <summary>
        /// Searches forward and then in reverse. If both miss, lngIndex stays -1 and the result is
        /// false.
        /// </summary>
        private bool FindLong(VLong vlngVector, int lngSearchFor, out int lngIndex)
		{
			lngIndex = vlngVector.Find(lngSearchFor, CVSearchDirection.searchForward);
			if ((lngIndex == -1)) {
				lngIndex = vlngVector.Find(lngSearchFor, CVSearchDirection.searchReverse);
			}
            return (lngIndex != -1);
		}

        private bool ContainsLong(VLong vlngVector, int lngSearchFor)
		{
            int lngIndex;
			return this.FindLong(vlngVector, lngSearchFor, out lngIndex);
		}
		
		public void RemoveTwoToneSignallingSystem(Types.Itier objTier, int lngProfileId)
		{
			int[] arrRecords = null;
			int i;
			Types.IdbItem objItem37;
			objItem37 = objTier.CurrentProvider.Items[37];
            if (objItem37.FindMatches(new string[] { "T99NetworkID" }, new object[] { lngProfileId }, ref arrRecords)) {
                for (i = (arrRecords.Length - 1); (i >= 0); i = (i - 1)) {
                }
            }
		}
		
		/// <summary>
		/// Adds an item 37 record for a profile. A lngProfileId of 0 means the ID is read from the
		/// provider's NetworkID field at lngRecordNr. The table format is then read back from the
		/// new record, so it is that field's initial value.
		/// </summary>
		public void AddTwoToneSigSystem(Types.Itier objTier, int lngRecordNr, int lngProfileId = 0)
		{
			int lngRecord;
			Types.IdbItem objItem37;
			Types.Iprovider objProvider;
			Garteno.DataSchema.pcapps_t99tableformat_t eFormat;
			objProvider = objTier.CurrentProvider;
			objItem37 = objProvider.Items[37];
			if ((lngProfileId == 0)) {
				lngProfileId = objProvider.get_Field("NetworkID").get_ValueLong(lngRecordNr);
			}
			lngRecord = objItem37.AddRecord();
			objItem37.Fields["T99NetworkID"].set_ValueLong(lngRecord, lngProfileId);
			eFormat = ((Garteno.DataSchema.pcapps_t99tableformat_t)(objProvider.get_Field("37.T99TableFormat").get_ValueLong(lngRecord)));
			this.SetDefaultValues(objTier, eFormat, lngRecord);
		}


        /// <summary>
        /// Adds a record for lngProfileId and writes the default frequency of the record's own
        /// table format into both the standard and custom frequency field sets. The T99CustomSet
        /// flag only decides which set is written first. A format other than VISITOR or GEN2 throws
        /// after the record has already been added.
        /// </summary>
        private void AddDefaultTwoToneSigSystem(Types.Iprovider objProvider, int lngProfileId)
		{
            ICollection<string> arrStandardFields;
            ICollection<string> arrCustomFields;
            string strItem;
			Types.IdbItem objItem37;
			int lngRecord;
			Garteno.DataSchema.pcapps_t99tableformat_t eFormat;
			objItem37 = objProvider.Items[37];
			lngRecord = objItem37.AddRecord();
			objItem37.Fields["T99NetworkID"].set_ValueLong(lngRecord, lngProfileId);
			eFormat = ((Garteno.DataSchema.pcapps_t99tableformat_t)(objItem37.Fields["T99TableFormat"].get_ValueLong(lngRecord)));
			if ((objItem37.Fields["T99CustomSet"].get_ValueLong(lngRecord) == 1)) {
				arrStandardFields = this.GetCustomFrequencyFields();
				arrCustomFields = this.GetFrequencyFields();
			}
			else {
				arrStandardFields = this.GetFrequencyFields();
				arrCustomFields = this.GetCustomFrequencyFields();
			}
			foreach (string strItemIterator in arrStandardFields) {
				strItem = strItemIterator;
				objItem37.Fields[strItem].set_ValueString(lngRecord, this.GetDefaultFrequency(eFormat));
			}
			foreach (string strItemIterator in arrCustomFields) {
				strItem = strItemIterator;
				objItem37.Fields[strItem].set_ValueString(lngRecord, this.GetDefaultFrequency(eFormat));
			}
		}

        /// <summary>
        /// Both supported formats yield the localized "0", and any other value throws
        /// ArgumentException.
        /// </summary>
        private string GetDefaultFrequency(Garteno.DataSchema.pcapps_t99tableformat_t eformat)
        {

            switch (eformat) {
                case Garteno.DataSchema.pcapps_t99tableformat_t.VISITOR:
                    return CommonGlobals.LocalizeString("0");
                case Garteno.DataSchema.pcapps_t99tableformat_t.GEN2:
                    return CommonGlobals.LocalizeString("0");
            }
            throw new System.ArgumentException("Unsupported format " + eformat.ToString());
        }
		
		/// <summary>
		/// Fills the fields the same way as AddDefaultTwoToneSigSystem, but resolves them through
		/// the provider's field names and uses the format passed in.
		/// </summary>
		private void SetDefaultValues(Types.Itier objTier, Garteno.DataSchema.pcapps_t99tableformat_t Format, int RecordNr)
		{
			string[] arrStandardFields;
			string[] arrCustomFields;
			string strItem;
			Types.Iprovider objProvider;
			objProvider = objTier.CurrentProvider;
			if ((objProvider.get_Field("37.T99CustomSet").get_ValueLong(RecordNr) == 1)) {
				arrStandardFields = this.GetCustomFrequencyFields();
				arrCustomFields = this.GetFrequencyFields();
			}
			else {
				arrStandardFields = this.GetFrequencyFields();
				arrCustomFields = this.GetCustomFrequencyFields();
			}
			foreach (string strItem_loopVariable in arrStandardFields) {
				strItem = strItem_loopVariable;
				objProvider.get_Field(strItem).set_ValueString(RecordNr, this.GetDefaultFrequency(Format));
			}
			foreach (string strItem_loopVariable in arrCustomFields) {
				strItem = strItem_loopVariable;
				objProvider.get_Field(strItem).set_ValueString(RecordNr, this.GetDefaultFrequency(Format));
			}
		}
		
		/// <summary>
		/// Returns the base class's array itself, not a copy.
		/// </summary>
		public string[] GetCustomFrequencyFields()
		{
			return Tiers.T8200.Type99Base.cCUSTOM_TONE_FREQ_FIELD;
		}
	}
}
