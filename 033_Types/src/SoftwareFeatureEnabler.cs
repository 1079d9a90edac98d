using System;

namespace Types
{
    /// <summary>
    /// A software feature a tier can enable, as its manifest lists it (FEATURE, DESCRIPTION and
    /// CODE columns).
    /// </summary>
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
