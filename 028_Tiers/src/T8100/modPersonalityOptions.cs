/*
 * Splits and rebuilds the two-element MaxAudioLevel number list of the personality table at
 * Items[44], always on record 1. GetGenerateMicGain copies list elements 0 and 1 into MaxAudio1
 * and MaxAudio2. SetGenerateMicGain builds a new list from those two fields in the same order and
 * stores it back, so the pair round-trips.
 */
#region Using directives

using Types;
using Garteno.DataSchema;
using ComVectorLib1;

#endregion

namespace Tiers.T8100
{
    #region Mapping Functions

    internal static class modPersonalityOptions
    {
        #region Mapping Functions

        public static void GetGenerateMicGain(Iprovider provider)
        {


            IdbItem personalityTable = provider.Items[44];

            VLong MaxAudioLevel1 = personalityTable.Fields["MaxAudioLevel"].get_ValueNumList(1);
            personalityTable.Fields["MaxAudio1"].set_ValueLong(1, (int)MaxAudioLevel1[0]);
            personalityTable.Fields["MaxAudio2"].set_ValueLong(1, (int)MaxAudioLevel1[1]);

        }

        public static void SetGenerateMicGain(Iprovider provider)
        {

            VLong MaxAudioLevel1 = new VLong();
            MaxAudioLevel1.Capacity = 2;

            IdbItem personalityTable = provider.Items[44];

            MaxAudioLevel1.Add(personalityTable.Fields["MaxAudio1"].get_ValueLong(1));
            MaxAudioLevel1.Add(personalityTable.Fields["MaxAudio2"].get_ValueLong(1));
            personalityTable.Fields["MaxAudioLevel"].set_ValueNumList(1, MaxAudioLevel1);

        }


        #endregion
    }

    #endregion
}
