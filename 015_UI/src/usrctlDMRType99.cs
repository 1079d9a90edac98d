namespace UI
{
    /// <summary>
    /// The Type 99 two-tone signalling page of the DMR tier, whose form validation runs its Type 99
    /// check on these fields: the Type 99 page under its own name.
    /// </summary>
    internal class usrctlDMRType99 : usrctlType99
    {
        public usrctlDMRType99()
        {
            Name = "usrctlDMRType99";
        }
    }
}
