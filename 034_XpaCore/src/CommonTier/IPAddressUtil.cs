using System.Linq;
using ComVectorLib1;
using Garteno.Utilities;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Utility class for casting from a dot-separated string to a encoded 32 bit integer
    /// </summary>
    public class IPAddressUtil
    {
        /// <summary>
        /// Marshal values from virtual values to XPA flash layout
        /// </summary>
        /// <param name="item">IpAddress item to process</param>
        /// <param name="rawFieldName">Name of raw values field</param>
        public virtual void MapToRaw(IdbItem item, string rawFieldName)
        {
            // By default the octet fields are named after the raw field with "_NUM" appended, e.g.
            // "IP" maps from "IP_NUM1" to "IP_NUM4".
            MapToRaw(item, rawFieldName, rawFieldName + "_NUM");
        }

        /// <summary>
        /// Marshal values from virtual values to XPA flash layout
        /// </summary>
        /// <param name="item">IpAddress item to process</param>
        /// <param name="rawFieldName">Name of raw values field</param>
        /// <param name="virtualFieldNameWithoutNumber">Prefix of virtual fields that map to raw fields (not including appending integer from 1-4)</param>
        public virtual void MapToRaw(IdbItem item, string rawFieldName, string virtualFieldNameWithoutNumber)
        {
            // Each record is handled on its own; the four octet fields must exist for every record
            // number.
            foreach (int recordNumber in item.RecordNumbers)
            {
                VLong ipNumList = new VLong();

                for (int i = 1; i <= 4; i++)
                {
                    string octetFieldName = string.Format("{0}{1}", virtualFieldNameWithoutNumber, i);
                    ipNumList.Add(item.Fields[octetFieldName].get_ValueLong(recordNumber));
                }

                // A new list is assigned each time rather than editing the stored one in place.
                item.Fields[rawFieldName].set_ValueNumList(recordNumber, ipNumList);
            }
        }

        /// <summary>
        /// Marshal values from XPA flash layout to virtual values
        /// </summary>
        /// <param name="item">IpAddress item to process</param>
        /// <param name="rawFieldName">Name of raw values field</param>
        public virtual void MapFromRaw(IdbItem item, string rawFieldName)
        {
            MapFromRaw(item, rawFieldName, rawFieldName + "_NUM");
        }

        /// <summary>
        /// Marshal values from XPA flash layout to virtual values
        /// </summary>
        /// <param name="item">IpAddress item to process</param>
        /// <param name="rawFieldName">Name of raw values field</param>
        /// <param name="virtualFieldNameWithoutNumber">Prefix of virtual fields that map to raw fields (not including appending integer from 1-4)</param>
        public virtual void MapFromRaw(IdbItem item, string rawFieldName, string virtualFieldNameWithoutNumber)
        {
            foreach (int recordNumber in item.RecordNumbers)
            {
                // The stored list must hold at least four elements; index i - 1 maps element 0 to
                // octet field 1.
                VLong ipNumList = item.Fields[rawFieldName].get_ValueNumList(recordNumber);

                for (int i = 1; i <= 4; i++)
                {
                    string octetFieldName = string.Format("{0}{1}", virtualFieldNameWithoutNumber, i);
                    item.Fields[octetFieldName].set_ValueLong(recordNumber, ipNumList[i - 1]);
                }
            }
        }
    }
}
