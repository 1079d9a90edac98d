namespace Garteno.XpaPublicInterface
{
    /// <summary>
    /// Factory for <see cref="ISoftwareFeatureEnablerFacade"/>.
    /// </summary>
    public class SfeFacadeFactory : XpaFacadeFactory<ISoftwareFeatureEnablerFacade>, ISfeFacadeFactory
    {
    }
}
