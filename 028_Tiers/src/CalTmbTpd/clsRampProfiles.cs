using System;
using System.Collections.Generic;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Types;
using XpaCore;

namespace Tiers.CalTmbTpd
{
	/// <summary>
	/// Handles the Ramp Up and Ramp Down creation
	/// </summary>
	/// <remarks></remarks>
	class clsRampProfiles
	{
		/// <summary>
		/// Retrieves the ramp profiles from the CSV, then writes them out to the 
		/// database
		/// </summary>
		/// <remarks></remarks>
		public void SetRampProfiles(ICalTier tier)
		{
			Dictionary<string, string> dctCalParameters = null;
			string[] tmpRampData = new string[6];
			int[] rampDataIndex = new int[6];
			int duplicateOf = 0;
			int intLoop = 0;

			VLong vRampProfiles = null;

			// Get the Iprovider for this tier.
			Iprovider cpiProvider = tier.CurrentProvider;

			// Get the Ramp Data from the datastore.
			dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "RampProfiles");
			// Six power levels, from none up to max; each one names which TX_RAMP_PROFILE_ entry
			// it uses.
			tmpRampData[0] = dctCalParameters["TX_RAMP_INDEX_PNO"];
			tmpRampData[1] = dctCalParameters["TX_RAMP_INDEX_PVL"];
			tmpRampData[2] = dctCalParameters["TX_RAMP_INDEX_PL"];
			tmpRampData[3] = dctCalParameters["TX_RAMP_INDEX_PM"];
			tmpRampData[4] = dctCalParameters["TX_RAMP_INDEX_PH"];
			tmpRampData[5] = dctCalParameters["TX_RAMP_INDEX_PMAX"];

			// Empty the database table to remove any rubbish 
			//(This can happen if you exit the cal and load a new codeplug)
			((IPartitionReader)cpiProvider).Items[80].EmptyItem(true);

			// Create the array to store the indexes onto.
			vRampProfiles = ((IPartitionReader)cpiProvider).Items[79]["DSDBM_RAMP_PROFILE_RCD"].get_ValueNumList(1);

			for (intLoop = 0; intLoop < tmpRampData.Length; intLoop++)
			{
				// Check if entry is a duplicate.
				duplicateOf = this.FindDuplicateIndex(intLoop, tmpRampData);
				// Levels that name the same profile share one table record, so each distinct
				// profile is stored only once.
				if (duplicateOf == -1)
				{
					// There was not a duplicate, so add a new table entry and save the number.
					rampDataIndex[intLoop] = this.AddRampTableRecord(tier, intLoop, dctCalParameters["TX_RAMP_PROFILE_" + tmpRampData[intLoop]]);

					// Check for an error
					if (rampDataIndex[intLoop] == -1) return;

					// Update the array with the new index.
					// NB Need to subtract one to convert from Instance number to array index.
					((Vector<int>)vRampProfiles)[intLoop] = rampDataIndex[intLoop] - 1;
				}
				else
				{
					// That index value has already been handled, so just point the new index.
					rampDataIndex[intLoop] = rampDataIndex[duplicateOf];
					((Vector<int>)vRampProfiles)[intLoop] = rampDataIndex[intLoop] - 1;
				}
			}
		}

		/// <summary>
		/// Finds the duplicate index, if it has one
		/// </summary>
		/// <param name="indexToCheck">Index of the check.</param>
		/// <param name="arrRampData">The arr ramp data.</param>
		/// <returns></returns>
		/// <remarks></remarks>
		private int FindDuplicateIndex(int indexToCheck, string[] arrRampData)
		{
			int duplicateIndex = -1;
			int checkLoop;

			for (checkLoop = 0; checkLoop <= indexToCheck - 1; checkLoop++)
			{
				// The comparison ignores case, so "PL" and "pl" count as the same profile.
				if (Microsoft.VisualBasic.Strings.StrComp(arrRampData[checkLoop], arrRampData[indexToCheck], CompareMethod.Text) == 0)
				{
					return checkLoop;
				}
			}
			return duplicateIndex;
		}

		/// <summary>
		/// Adds the data record to the Smart Devices Ramp Data table
		/// </summary>
		/// <param name="tier">The tier.</param>
		/// <param name="powerLevel">The power level to go into the RampData table</param>
		/// <param name="data">The data to go into the DSDBM_RAMP_DATA record</param>
		/// <returns></returns>
		/// <remarks></remarks>
		private int AddRampTableRecord(Itier tier, int powerLevel, string data)
		{
			int intRampIndex = 0;
			string strMessage = String.Empty;
			string[] strContent = null;

			//We know how big the Ramp Data table will become so set the capacity up.
			VLong vRampData = new VLong();
			// A profile must have exactly 64 comma-separated numeric values; anything else is
			// rejected with a message.
			vRampData.Capacity = 64;

			// -1 tells the caller that an error was already shown to the user.
			intRampIndex = -1;

			//First of all check for errors in the XML
			strContent = CommonGlobals.SplitString(data, ",");

			bool blnError = false;
			//Check that the XML gave sufficient content
			if (strContent.Length != 64)
			{
				//Display message referring to this
				blnError = true;
			}
			else
			{
				//Check that all the things in the CSV are indeed numbers, else show error message
				foreach (string x in strContent)
				{
					if (CommonGlobals.IsNumeric(x) == false)
					{
						blnError = true;
						break;
					}
				}
			}

			if (blnError)
			{
				//Display a error message
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.cal_RampProfileDataContainsAtLeastOneInvalidValueOrDoesNotContainAllPoints;
				tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
			}
			else
			{
				//Add record to the DSDBM_Ramp_Profile table
				IdbItem cpiDsdbmRampData = ((IPartitionReader)tier.CurrentProvider).Items[80];

				//Add a row for the new information, saving the index reference.
				intRampIndex = cpiDsdbmRampData.AddRecord();

				//Add the contents of the CSV to the vector
				foreach (string strRampData in strContent)
				{
					((SearchableVector<int>)vRampData).Add(Convert.ToInt32(strRampData));
				}

				//Add set of values from the vector to the table
				cpiDsdbmRampData["DSDBM_RAMP_DATA"].set_ValueNumList(intRampIndex, vRampData);
			}

			return intRampIndex;
		}
	}
}
