/*
 * Names message box styles by explicit numbers 0 through 8, from alerts and questions to save
 * prompts.
 */
using System.Windows.Forms;

namespace Types
{
    public enum GartenoMessageBoxStyle
    {
        Exclamation = 0,
        Critical = 1,
        ImportValidation = 2,
        Information = 3,
        Question = 4,
        QuestionExclamation = 5,
        QuestionRevert = 6,
        RetryCancel = 7,
        SaveDontSaveCancel = 8,
    }
}
