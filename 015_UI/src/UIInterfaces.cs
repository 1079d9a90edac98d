using System;
using System.Data;
using System.Windows.Forms;
using System.Xml;

namespace UI
{
    // The engine's contracts for the screens (Transformer.Ifield, Igrid, ...) leave out the members
    // that name a class of this part, as the engine stands below it. Here each contract takes them
    // under its own name, so that the screens, the fields and the enabler name one interface.

    /// <summary>
    /// A field of a screen, with its wrapper and the checks it asks its screen for.
    /// </summary>
    public interface Ifield : Transformer.Ifield
    {
        event EventHandler<ManualValidateEventArgs> ManualValidate;
        clsControlItem WrapperCtrlItem { get; set; }
        void UIIDNotFound();
    }

    /// <summary>
    /// A grid field, with the record and cell requests it raises to its screen.
    /// </summary>
    public interface Igrid : Transformer.Igrid
    {
        event EventHandler<RecordEventArgs> DeleteRecord;
        event EventHandler<RecordEventArgs> InsertRecord;
        event EventHandler<RecordEventArgs> RepeatRecord;
        event EventHandler<ImportRecordsByPasteEventArgs> ImportRecordByPaste;
        event EventHandler<GetStringEventArgs> GetValidationString;
        event EventHandler<GetLabelEventArgs> GetLabel;
        event EventHandler<GetCellEnabledDisabledEventArgs> GetCellEnabledDisabledStates;
        DataRow NewRow();
        void RevertCurrentCell();
    }

    /// <summary>
    /// A navigator, with the record requests it raises to its screen.
    /// </summary>
    public interface Inavigator : Transformer.Inavigator
    {
        event EventHandler<NavigatorEventArgs> AddRecordNavigator;
        event EventHandler<NavigatorEventArgs> DeleteRecordNavigator;
        event EventHandler<NavigatorEventArgs> RepeatRecordNavigator;
        event EventHandler<NavigatorEventArgs> ChangePositionStorage;
        int NumberRecords { get; set; }
        string ComboLabel { get; }
    }

    /// <summary>
    /// The enabler of a screen, with its printing and fleet spreadsheet calls.
    /// </summary>
    public interface Ienabler : Transformer.Ienabler
    {
        void PrintForm(UserControl control, FormToXml formToXml, bool printAll);
        bool IsFieldInFleetConfiguration(clsControlItem item, string uiid, int recordNumber);
        void AddFieldToSpreadsheet(clsControlItem control, string uiid, int recordNumber);
        void RemoveFieldFromSpreadsheet(clsControlItem item, string uiid, int recordNumber);
    }

    /// <summary>
    /// A screen, whose field and enabler are this part's.
    /// </summary>
    public interface Iusrfrm : Transformer.Iusrfrm
    {
        new Ifield ActiveFieldControl { get; }
        new Ienabler Enabler();
    }

    /// <summary>
    /// A control that the printed report of a screen shows.
    /// </summary>
    public interface IXMLReportable : Transformer.IXMLReportable
    {
        XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int currentNavigatorStream, bool forcePrint);
    }
}
