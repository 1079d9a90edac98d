namespace Types
{
    /// <summary>
    /// Vector kinds of the field store under their COM names, compared with IdbField.VectorType.
    /// A hex vector holds whole numbers.
    /// </summary>
    public static class IeComVectorType
    {
        public const VType ecVectorHex = VType.VTLong;
    }
}
