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
    }
}
