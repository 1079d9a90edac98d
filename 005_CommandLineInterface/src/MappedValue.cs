/*
 * Holds one mapped value: the uiid and record number it targets, an optional guide/storage
 * navigator pair, and the value text, all set once in the constructor. ToMapping turns the
 * location part into an IFleetMapping.
 */
using Types;
using Transformer;

namespace CommandLineInterface
{
    public class MappedValue
    {
        public MappedValue(string guideUiid, string storageUiid, int navigatorValue,
            string uiid, int recordNumber, string value)
        {
            GuideUiid = guideUiid;
            StorageUiid = storageUiid;
            NavigatorValue = navigatorValue;
            Uiid = uiid;
            RecordNumber = recordNumber;
            Value = value;
        }

        public string GuideUiid { get; private set; }
        public string StorageUiid { get; private set;  }
        public int NavigatorValue { get; private set;  }
        public string Uiid { get; private set;  }
        public int RecordNumber { get; private set;  }
        public string Value { get; private set; }

        internal IFleetMapping ToMapping()
        {
            clsMapping mapping = new clsMapping();
            mapping.AddUiidInfo(Uiid, RecordNumber);

            // Navigator info is added only when StorageUiid is non-empty; for null or "", the
            // mapping carries just the uiid and the record number.
            if (!string.IsNullOrEmpty(StorageUiid))
            {
                mapping.AddNavigatorInfo(GuideUiid, StorageUiid, NavigatorValue);
            }

            return mapping;
        }
    }
}
