namespace Types
{
    public enum enmRadioOperationType
    {
        /// <summary>
        /// Implicit values run from 0 to 3 in declared order.
        /// </summary>
        INTERROGATE_RADIO, // read serial number from radio
        READ_RADIO, // read radio banks/details
        PROGRAM_RADIO,
        CHANGE_STATE
    }
}
