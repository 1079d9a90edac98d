namespace TxDmr
{
    /// <summary>
    ///   Functions for proccessing the Matrix To Walk.
    /// </summary>
    public partial class Matrix
    {
    }
}
