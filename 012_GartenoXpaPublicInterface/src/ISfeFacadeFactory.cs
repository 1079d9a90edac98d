namespace Garteno.XpaPublicInterface
{
    /// <summary>
    /// Factory for <see cref="ISoftwareFeatureEnablerFacade"/> instances.
    /// </summary>
    public interface ISfeFacadeFactory : IXpaFacadeFactory<ISoftwareFeatureEnablerFacade>
    {
    }
}
