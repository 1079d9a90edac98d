/*
 * Holds one grid column definition that can be read from, and written back to, a pipe-separated
 * line. The string constructor fills the fields in the order Mask, Uiid, Width, type, ReadOnly and
 * EnableByCell, and ToFieldString writes them in that same order, so its output parses back to
 * equal values. FieldTypeString turns the enum into display text and back, and both flags are
 * stored as 0 or 1.
 */
namespace UI
{
    using System;
    using System.ComponentModel;
    using XpaCore;

    /// <summary>
    /// A field definition for a Fleet Pro XpaGrid.
    /// </summary>
    public class GridField
    {

        [DefaultValue("")]
        public string Mask { get; set; }

        public string Uiid { get; set; }

        [DefaultValue(0)]
        public int Width { get; set; }

        public XpaGrid.GridFieldType FieldType { get; set; }

        [Browsable(false)]
        public string FieldTypeString
        {
            get
            {
                // Only the three listed enum values have text; any other FieldType throws here,
                // and so does ToFieldString, which reads this getter.
                switch (FieldType)
                {
                    case XpaGrid.GridFieldType.Text:
                        return "Text";

                    case XpaGrid.GridFieldType.IdTracker:
                        return "ID Tracker";

                    case XpaGrid.GridFieldType.Combo:
                        return "Combo";
                    
                    default:
                        throw new NotSupportedException("Unknown type.");
                }
            }
            set
            {
                // Matching ignores case, so "TEXT" and "Id Tracker" are both accepted; any other
                // text throws and leaves FieldType unchanged.
                switch (value.ToLowerInvariant())
                {
                    case "text":
                        FieldType = XpaGrid.GridFieldType.Text;
                        break;

                    case "id tracker":
                        FieldType = XpaGrid.GridFieldType.IdTracker;
                        break;

                    case "combo":
                        FieldType = XpaGrid.GridFieldType.Combo;
                        break;

                    default:
                        throw new NotSupportedException("Unknown type.");
                }
            }
        }

        [DefaultValue(false)]
        public bool ReadOnly { get; set; }

        [DefaultValue(true)]
        public bool EnableByCell { get; set; }

        [Browsable(false)]
        public bool Hidden { get; set; }

        /// <summary>
        /// Create a new instance.
        /// </summary>
        public GridField()
        {
            // DefaultValue(true) only tells the designer the default, so the value itself is set
            // here, and the string constructor relies on it through this().
            EnableByCell = true;
        }

        public GridField(string line)
            : this()
        {
            // Fields missing from a short line keep their defaults. For example, "M|ID1|80" sets
            // Mask, Uiid and Width, and leaves ReadOnly false and EnableByCell true.
            var splits = CommonGlobals.SplitString(line, "|");

            if (splits.Length > 0)
                Mask = splits[0];

            if (splits.Length > 1)
                Uiid = splits[1];

            if (splits.Length > 2)
                Width = Convert.ToInt32(splits[2]);

            if (splits.Length > 3)
                FieldTypeString = splits[3];

            if (splits.Length > 4)
                ReadOnly = Convert.ToBoolean(Convert.ToInt16(splits[4]));

            // A blank sixth field keeps EnableByCell true instead of failing the number
            // conversion.
            if (splits.Length > 5 && !string.IsNullOrWhiteSpace(splits[5]))
                EnableByCell = Convert.ToBoolean(Convert.ToInt16(splits[5]));
        }

        /// <summary>
        /// Convert this instance to a PI UIID.
        /// </summary>
        public override string ToString()
        {
            return Uiid;
        }

        /// <summary>
        /// Convert this instance to a string that can be split by CommonGlobals.SplitString().
        /// </summary>
        public string ToFieldString()
        {
            // Booleans are written as 0 or 1 in the same field order the string constructor reads.
            return string.Format("{0}|{1}|{2}|{3}|{4}|{5}",
                                 Mask,
                                 Uiid,
                                 Width,
                                 FieldTypeString,
                                 Convert.ToInt16(ReadOnly),
                                 Convert.ToInt16(EnableByCell));
        }
    }
}
