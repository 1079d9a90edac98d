using System;
using TerminalSupportSoftwareResources.Properties;

namespace Types
{
    /// <summary>
    /// A software feature a tier can enable, as its manifest lists it (FEATURE, DESCRIPTION and
    /// CODE columns).
    /// </summary>
    [Serializable]
    public class SoftwareFeatureEnabler
    {
        public SoftwareFeatureEnabler(string description, string id, int featureCode)
        {
            Description = description;
            ID = id;
            FeatureCode = featureCode;
        }

        public string Description { get; private set; }

        public string ID { get; private set; }

        public int FeatureCode { get; private set; }

        /// <summary>
        /// A feature licence from the six values of a licence key, which together are its licence
        /// code in key form. The key's format is not part of this program, so its binary form stays
        /// unknown and the radio refuses it.
        /// </summary>
        public SoftwareFeatureEnabler(params string[] licenceKey)
        {
            FeatureLicenceCode = string.Concat(licenceKey);
        }

        /// <summary>
        /// The licence code, in binary, that enables the feature in the radio.
        /// </summary>
        public string FeatureLicenceCodeBinary { get; private set; }

        /// <summary>
        /// The sequence number of the feature's licence; 0 where no licence was read.
        /// </summary>
        public int SequenceNumber { get; set; }

        /// <summary>
        /// The feature licence code (FLC) in its key form (22 characters); empty where none is known.
        /// </summary>
        public string FeatureLicenceCode { get; set; } = string.Empty;

        /// <summary>
        /// The radio's device that holds the licence.
        /// </summary>
        public int DeviceId { get; set; }

        /// <summary>
        /// A licence with an odd sequence number enables the feature.
        /// </summary>
        public bool Enabled
        {
            get { return SequenceNumber % 2 == 1; }
        }

        /// <summary>
        /// Whether the feature is enabled, as the features dialog's grid shows it.
        /// </summary>
        public string EnabledText
        {
            get { return Enabled ? Resources.SFE_Activated : Resources.SFE_Deactivated; }
        }

        /// <summary>
        /// The licence code as the key file and the key boxes show it.
        /// </summary>
        public string FormatedKey
        {
            get { return FeatureLicenceCode; }
        }

        /// <summary>
        /// The licence key of a licence code in binary. The key's format is not part of this program,
        /// so no key is made.
        /// </summary>
        public static string ConvertToKey(string featureLicenceCodeBinary)
        {
            throw new NotSupportedException("The licence key format is not known to this program.");
        }

        /// <summary>
        /// Takes what the radio reported for the feature: its code, its licence code in binary and the
        /// device that holds it. The key form of the code and its sequence number stay unread (see
        /// ConvertToKey and SFESequenceNumberOf).
        /// </summary>
        public void AddRadioData(string[] radioData)
        {
            FeatureLicenceCodeBinary = radioData.Length > 1 ? radioData[1] : string.Empty;
            DeviceId = radioData.Length > 2 ? Convert.ToInt32(radioData[2]) : 0;
        }

        /// <summary>
        /// The sequence number that a feature licence code (FLC) read from a radio carries; an odd
        /// one licenses the feature. The licence code's format is not part of this program, so no
        /// code is read and the licence check that rests on it stays closed.
        /// </summary>
        public static int SFESequenceNumberOf(string featureLicenceCode)
        {
            throw new NotSupportedException("The feature licence code format is not known to this program.");
        }
    }
}
