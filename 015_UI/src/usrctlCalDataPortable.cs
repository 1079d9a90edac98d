namespace UI
{
    /// <summary>
    /// The calibration data page of the portables (TPA): the mobiles' page (the same calibrated values), under its own name.
    /// </summary>
    internal class usrctlCalDataPortable : usrctlCalData
    {
        public usrctlCalDataPortable()
        {
            Name = "usrctlCalDataPortable";
        }
    }
}
