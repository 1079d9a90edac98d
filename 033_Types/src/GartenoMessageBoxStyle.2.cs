namespace Types
{
    /// <summary>
    /// The various message box styles that can be displayed in different circumstances
    /// </summary>
    public enum GartenoMessageBoxStyle
    {
        /// <summary>
        /// Implicit values run from 0 in declared order, so inserting a member shifts the later
        /// values.
        /// </summary>
        Exclamation,
        Critical,
        ImportValidation,
        Information,
        Question,
        QuestionExclamation,
        QuestionRevert,
        RetryCancel,
        SaveDontSaveCancel
    }
}
