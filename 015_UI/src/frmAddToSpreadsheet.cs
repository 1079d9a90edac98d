using Garteno.Utilities;
using Types;

namespace UI
{
    /// <summary>
    /// Asks the name of the spreadsheet column that a field is mapped to; the field's label is
    /// the name until the user gives another.
    /// </summary>
    internal class frmAddToSpreadsheet : InputForm
    {
        private readonly InputRequiredEventArgs _args;

        public frmAddToSpreadsheet(Itransformer transformer, string uiid, int recordNumber)
            : this(new InputRequiredEventArgs(TerminalSupportSoftwareResources.Properties.Resources.NewColumnName, false))
        {
            _args.Response = ((ITransMessage)transformer).GetFieldLabel(uiid) + (recordNumber > 1 ? " " + recordNumber : string.Empty);
        }

        private frmAddToSpreadsheet(InputRequiredEventArgs args) : base(args)
        {
            _args = args;
        }

        public string UserDefinedFieldName
        {
            get { return _args.Response; }
        }
    }
}
