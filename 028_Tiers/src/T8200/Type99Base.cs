using System;
using Microsoft.VisualBasic;
using Types;
using ComVectorLib1;
using Garteno.DataSchema;
using XpaCore;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
    /// <summary>
    /// T8200 base functionality for type99 selcall encoder and decoder
    /// </summary>
    public abstract class Type99Base
    {
        // CNE Frequency Parameters
        protected const string cLIST_DELIMITER = ",";
        /// <summary>
        /// Custom CNE tone values are limited to the range from the minimum minus the lower offset
        /// to the maximum plus the upper offset.
        /// </summary>
        protected const string cCNE_FREQUENCY_DEFAULT = "0";
        protected const short cCNE_FREQUENCY_LB_OFFSET = 75;
        protected const short cCNE_FREQUENCY_UB_OFFSET = 75;
        protected const string cCNE_STD_TONE_FREQUENCIES = "0,517.5,532.5,547.5,562.5,577.5,592.5,607.5,622.5,637.5,652.5,667.5,682.5,697.5,712.5,727.5,742.5,757.5,772.5,787.5,802.5,817.5,832.5,847.5,862.5,877.5,892.5,907.5,922.5,937.5,952.5,967.5";
        protected const short cCNE_MIXING_FREQUENCY = 1100;
        protected const float cCNE_FREQUENCY_MIN = 517.5f;
        protected const float cCNE_FREQUENCY_MAX = 967.5f;
        protected const string cCNE_FREQUENCY_EXCLUSIONS = "";
        protected const short cCNE_CUSTOM_FREQ_PRECISION = 1;

        // MOT Frequency Defaults and Limits
        protected const short cMOT_FREQUENCY_LB_OFFSET = 75;
        protected const short cMOT_FREQUENCY_UB_OFFSET = 75;
        protected const string cMOT_FREQUENCY_DEFAULT = "0";
        protected const string cMOT_STD_TONE_FREQUENCIES = "0,288.5,296.5,304.7,313.0,321.7,330.5,339.6,349.0,358.6,"
                                     + "368.5,378.6,389.0,399.8,410.8,422.1,433.7,445.7,457.9,457.9,470.5,483.5,496.8,"
                                     + "510.5,524.6,539.0,553.9,569.1,584.8,600.9,617.4,634.5,651.9,669.9,688.3,707.3,726.8,746.8,767.4,788.5,"
                                     + "810.2,832.5,855.5,879.0,903.2,928.1,953.7,979.9,1006.9,1034.7,1063.2,1092.4,1122.5,1153.4,1185.2,"
                                     + "1217.8,1251.4,1285.8,1321.2,1357.6,1395.0,1433.4,1472.9,1513.5,1555.2,1598.0,1642.0,1687.2,1733.7,"
                                     + "1781.5,1830.5,1881.0,1930.2,1989.0,2043.8,2094.5,2155.6,2212.2,2271.7,2334.6,2401.0,2468.2";
        protected const short cMOT_MIXING_FREQUENCY = 1413;
        protected const float cMOT_FREQUENCY_MIN = 288.5f;
        protected const float cMOT_FREQUENCY_MAX = 2468.2f;
        protected const string cMOT_FREQUENCY_EXCLUSIONS = "1397.5 - 1431.5";
        protected const short cMOT_TONE_D_VALUE = 31000;
        protected const short cMOT_CUSTOM_FREQ_PRECISION = 1;

        // Indexes of the tones within a tone set
        private const int cTONE_A = 0;
        private const int cTONE_B = 1;
        private const int cTONE_C = 2;
        private const int cTONE_D = 3;


        // Frequency Parameters
        protected static string[] cTONE_FREQ_FIELD_ALL =
            {
                "37.T99ToneA",
                "37.T99ToneB",
                "37.T99ToneC",
                "37.T99ToneD",

                "37.T99ToneA2",
                "37.T99ToneB2",
                "37.T99ToneC2",
                "37.T99ToneD2",

                "37.T99ToneA3",
                "37.T99ToneB3",
                "37.T99ToneC3",
                "37.T99ToneD3",

                "37.T99ToneA4",
                "37.T99ToneB4",
                "37.T99ToneC4",
                "37.T99ToneD4",
            };

        /// <summary>
        /// Four sets of tones A to D, 16 fields in all; ValidToneSet relies on this length matching
        /// its 16-value array.
        /// </summary>
        protected static string[] cCUSTOM_TONE_FREQ_FIELD_ALL =
        {
            "37.T99CustomToneA",
            "37.T99CustomToneB",
            "37.T99CustomToneC",
            "37.T99CustomToneD",

            "37.T99CustomToneA2",
            "37.T99CustomToneB2",
            "37.T99CustomToneC2",
            "37.T99CustomToneD2",

            "37.T99CustomToneA3",
            "37.T99CustomToneB3",
            "37.T99CustomToneC3",
            "37.T99CustomToneD3",

            "37.T99CustomToneA4",
            "37.T99CustomToneB4",
            "37.T99CustomToneC4",
            "37.T99CustomToneD4",
        };

        /// <summary>
        /// Tone fields of the first set only.
        /// </summary>
        protected static string[] cCUSTOM_TONE_FREQ_FIELD =
            {
                "37.T99CustomToneA",
                "37.T99CustomToneB",
                "37.T99CustomToneC",
                "37.T99CustomToneD"
            };

        /// <summary>
        /// returns the friendly names of the custom fields
        /// these fields are grouped together in the dropdown on the data description form
        /// </summary>
        public string[] GetAllCustomFrequencyFields()
        {
            return cCUSTOM_TONE_FREQ_FIELD_ALL;
        }

        /// <summary>
        /// This function is called to ensure that if custom tones are used then the tones are
        /// far enough apart: 3.77 percent below 545Hz, 15Hz at or above 545Hz.
        /// </summary>
        /// <param name="tier"></param>
        /// <returns></returns>
        public bool ValidateType99Form(Itier tier)
        {
            // The frequencies are kept in tenths of a hertz as integers, so 545 Hz is 5450.
            int iIterator = 0;
            int iAllowedToneGap = 0;
            int iGapBetweenToneFrequencies = 0;
            VLong toneFreq = new VLong();
            // Sorted, so adjacent entries are the closest pairs of all tones across the four sets,
            // and each difference is zero or positive.
            toneFreq.Sorted = true;
            // Base one: the first tone is at index 1, so the check loop starts at 2 and compares
            // with index 1.
            toneFreq.OptionBase = CVOptBase.optBaseOne;

            // Get the current provider
            Iprovider objCurrentProvider = tier.CurrentProvider;

            // Check whether there are any two tone networks
            int iCurrentType99NoRecord = objCurrentProvider.Field("CurrentType99Nr").ValueLong;
            // Nothing to check when there are no two tone networks or no current record is
            // selected.
            if (objCurrentProvider.Field("T99NetworkID_t9k").RecordCount < 1 || iCurrentType99NoRecord == 0)
                return true;

            // The custom set dropdown is currently stored on the two tone data link
            Boolean bCustomToneSet = (tier.CurrentProvider.Items[(int)item_list.T99_ITEM].Fields["T99CustomSet"].ValueLong[iCurrentType99NoRecord] == 1);
            if (bCustomToneSet)
            {
                // Get all custom frequencies for the current type99 selcall entries
                string[] csCustomToneFields = GetAllCustomFrequencyFields();
                toneFreq.Capacity = csCustomToneFields.Length;
                for (iIterator = 0; iIterator <= csCustomToneFields.Length - 1; iIterator++)
                {
                    // Throws if a custom tone field holds text that is not a number. 517.5 Hz is
                    // stored as 5175.
                    toneFreq.Add(Convert.ToInt32(Convert.ToDouble(objCurrentProvider.Field(csCustomToneFields[iIterator]).ValueString[iCurrentType99NoRecord]) * 10));
                }

                // Validate the frequency to the rule
                for (iIterator = 2; iIterator <= csCustomToneFields.Length; iIterator++)
                {
                    // Unused tones (zero) and identical tones (difference zero) are skipped, so
                    // duplicates are never rejected.
                    if ((toneFreq[iIterator] > 0) & (toneFreq[iIterator - 1] > 0) && (toneFreq[iIterator] - toneFreq[iIterator - 1]) != 0)
                    {
                        if (toneFreq[iIterator] < 5450)
                        {
                            // Example: 500.0 Hz is 5000, 5000 × 3.77 / 100 = 188.5, which rounds
                            // to even as 188, i.e. 18.8 Hz.
                            iAllowedToneGap = Convert.ToInt32(toneFreq[iIterator] * 3.77 / 100);
                            if (((toneFreq[iIterator] - toneFreq[iIterator - 1]) < iAllowedToneGap))
                            {
                                string sMsg = Resources.EachToneMustBe375PercentOrMoreApartForFrequenciesLessThan545Hz;
                                // The gap is shown in whole hertz, because integer division turns
                                // 188 into 18.
                                tier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation, (iAllowedToneGap / 10).ToString());
                                return false;
                            }
                        }
                        else
                        {
                            // 150 tenths is 15.0 Hz, the fixed gap at or above 545 Hz.
                            iGapBetweenToneFrequencies = 150;
                            if (((toneFreq[iIterator] - toneFreq[iIterator - 1]) < iGapBetweenToneFrequencies))
                            {
                                string sMsg = Resources.EachToneMustBe_Tk0_HzOrMoreApartForFrequenciesMoreThanOrEqualTo545Hz;
                                tier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation, (iGapBetweenToneFrequencies / 10).ToString());
                                return false;
                            }
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// This function is called to ensure that every two tone network has a valid tone set
        /// </summary>
        /// <param name="tier"></param>
        /// <returns></returns>
        public bool ValidateType99NetworksTonesets(Itier tier)
        {
            // Get the current provider
            Iprovider objCurrentProvider = tier.CurrentProvider;

            // Signalling records are numbered from 1; the first network with an invalid tone set
            // stops the check.
            for (int i = 1; i <= objCurrentProvider.Field("SignallingType").RecordCount; i++)
            {
                // if the network is a two tone then check the tone sets for validity
                if (objCurrentProvider.Field("SignallingType").ValueLong[i] == (int)pcapps_signallingType.PCAPPS_SIGNALLING_TYPE_TWOTONE)
                {
                    // The custom set flag and table format are read from the two tone record of
                    // the network.
                    int networkID = tier.CurrentProvider.Items[(int)item_list.NETWORK_SIGNALLING_ITEM].Fields["NetworkSignallingID"].ValueLong[i];
                    int twoToneRecord = tier.CurrentProvider.Items[(int)item_list.T99_ITEM].Fields["T99NetworkID"].FindLong(networkID);
                    bool customTones = (twoToneRecord != -1) && (tier.CurrentProvider.Field("37.T99CustomSet").ValueLong[twoToneRecord] == 1);
                    pcapps_t99tableformat_t t99TableFormat = (pcapps_t99tableformat_t)objCurrentProvider.Field("37.T99TableFormat").ValueLong[twoToneRecord];
                    if (!ValidToneSet(tier, i, customTones, t99TableFormat))
                    {
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Get's the two tone sets 
        /// Validates the tone set of the network against the table format
        /// </summary>
        /// <returns>boolean stating whether the two tone set is valid</returns>
        private bool ValidToneSet(Itier tier, int networkRecord, bool customTones, pcapps_t99tableformat_t format)
        {
            string[] frequencyFields = null;
            // Room for all four sets of tones A to D, read in field order.
            float[] toneSets = new float[16];

            // fill up the tone sets with the frequency tones in the radio data for the two tone frequency
            if (customTones)
            {
                // Get all custom frequencies for the current type99 selcall entries
                frequencyFields = GetAllCustomFrequencyFields();                
            }
            else
            {
                // Get all the frequencies for the current type99 selcall entries
                frequencyFields = GetFrequencyFields();
            }

            int networkID = tier.CurrentProvider.Items[(int)item_list.NETWORK_SIGNALLING_ITEM].Fields["NetworkSignallingID"].ValueLong[networkRecord];

            // get the two tone record from the network ID of the signalling record
            int twoToneNetworkID = tier.CurrentProvider.Items[(int)item_list.T99_ITEM].Fields["T99NetworkID"].FindLong(networkID);

            // A missing two tone record throws instead of returning false, so the caller must
            // handle the exception.
            if (twoToneNetworkID == -1)
            {
                // The data is corrupt internally in some ways
                throw new ArgumentException(string.Format(Resources.CannotFindTwoToneSignallingSystemForNetworkRecord_Tk0, networkRecord));
            }

            Iprovider currentProvider = tier.CurrentProvider;

            //copy of the frequencies
            for (int i = 0; i <= toneSets.Length - 1; i++)
            {
                // Throws if a field holds text that is not a number; an empty tone is expected as
                // 0.
                toneSets[i] = Convert.ToSingle(currentProvider.Field(frequencyFields[i]).ValueString[twoToneNetworkID]);
            }

            // make sure that all sets of frequencies are valid...
            switch (format)
            {
                // Only the first set (indexes 0 to 3) is examined; five-tone passes whenever tone
                // B is set.
                case pcapps_t99tableformat_t.PCAPPS_T99TABLE_FORMAT_FIVE_TONE:
                {
                    //Check if Tone B frequency is valid
                    if (toneSets[cTONE_B] != 0)
                    {
                        return true;
                    }
                    //Check if Tone A and B frequencies are valid
                    else if ((toneSets[cTONE_A] != 0) && (toneSets[cTONE_B] != 0))
                    {
                        return true;
                    }
                    //Check if Tone B and C frequencies are valid
                    else if ((toneSets[cTONE_B] != 0) && (toneSets[cTONE_C] != 0))
                    {
                        return true;
                    }
                    break;
                }
                // Passes with A and B, A and D, or C and D set.
                case pcapps_t99tableformat_t.PCAPPS_T99TABLE_FORMAT_MODE7_JMST:
                {
                    if ((toneSets[cTONE_A] != 0)
                        && (toneSets[cTONE_B] != 0))
                    {
                        return true;
                    }
                    else if ((toneSets[cTONE_A] != 0)
                            && (toneSets[cTONE_D] != 0))
                    {
                        return true;
                    }
                    else if ((toneSets[cTONE_C] != 0)
                            && (toneSets[cTONE_D] != 0))
                    {
                        return true;
                    }
                    break;
                }
            }

            // Any other table format, or a first set lacking the required tones, reaches this
            // warning.
            tier.Messenger.MsgBox(Resources.OneOrMoreTwotoneToneSetsAreNotValidNoCallsCanBeDecodedPleaseReferToTheOnlineHelpSectionOnTwotoneDeco, MsgBoxStyle.Exclamation);
            return false;
        }

        /// <summary>
        /// Returns the associated friendly names of the frequency fields
        /// contained within the type99.frq file
        /// </summary>
        public string[] GetFrequencyFields()
        {
            return cTONE_FREQ_FIELD_ALL;
        }
    }
}
