/*
 * Every default here is 0, so all six members share one value.
 */
namespace Types
{
    public enum eGeneral
        {
            cMINDEFAULT = 0,
            cMAXDEFAULT = 0,
            cSTEPDEFAULT = 0,
            cFACTORDEFAULT = 0,
            cGROUPDEFAULT = 0,
            cOFFSETDEFAULT = 0
        }
}
