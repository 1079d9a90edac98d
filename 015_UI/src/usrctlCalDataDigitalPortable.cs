namespace UI
{
    /// <summary>
    /// The calibration data page of the digital portables (TPD): the digital mobiles' page (the same calibrated values), under its own name.
    /// </summary>
    internal class usrctlCalDataDigitalPortable : usrctlCalDataDigital
    {
        public usrctlCalDataDigitalPortable()
        {
            Name = "usrctlCalDataDigitalPortable";
        }
    }
}
