/*
 * Stores the values a device reports for one firmware component and splits the Id into a code part
 * and a version part. Equality covers all six reported values, so Device.AddFirmwareComponent can
 * use list lookups to find an earlier report of the same component.
 */
using System;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    public class ProductFirmwareComponent : IProductFirmwareComponent
    {
        #region IProductFirmwareComponent Members

        public string Id { get; protected set; }

        public string QCode
        {
            get
            {
                // The split is at the last underscore, so an Id of "ABC_1_2" gives the QCode
                // "ABC_1" and the Version "2".
                int position = Id.LastIndexOf('_');
                // With no underscore, the whole Id is the QCode and Version returns an empty
                // string.
                if (position == -1) return Id;
                return Id.Substring(0, position);
            }
        }

        public string Version
        {
            get
            {
                int position = Id.LastIndexOf('_');
                if (position == -1) return String.Empty;
                return Id.Substring(position+1);
            }
        }

        public uint CodeDefinitionTableAddress { get; protected set; }

        public CodeStatus CodeDefinitionStatus { get; protected set; }

        public byte AlgorithmId { get; protected set; }

        public uint GroupId { get; protected set; }

        public OperationMode OperationMode { get; protected set; }

        public bool CameFromFile { get; set; }

        public bool Matches(IComponent component)
        {
            // This compares only the Id, unlike Equals, which also compares the address, status,
            // algorithm, group and mode.
            return Id == component.Id;
        }

        /// <summary>
        /// Components are equal when they report the same values, so a device from one report
        /// equals the same device from a later one.
        /// </summary>
        public override bool Equals(object obj)
        {
            // Only a ProductFirmwareComponent or a subclass can be equal; other
            // IProductFirmwareComponent implementations give false. CameFromFile is not compared.
            var other = obj as ProductFirmwareComponent;
            return other != null && other.Id == Id &&
                   other.CodeDefinitionTableAddress == CodeDefinitionTableAddress &&
                   other.CodeDefinitionStatus == CodeDefinitionStatus && other.AlgorithmId == AlgorithmId &&
                   other.GroupId == GroupId && other.OperationMode == OperationMode;
        }

        public override int GetHashCode()
        {
            // Hashing the Id alone stays consistent with Equals, because equal components always
            // share an Id.
            return Id.GetHashCode();
        }

        #endregion

        public ProductFirmwareComponent(string id, uint codeDefinitionTableAddress,
            CodeStatus codeDefinitionStatus, byte algorithmId, uint groupId, 
            OperationMode operationMode)
        {
            Id = id;
            CodeDefinitionTableAddress = codeDefinitionTableAddress;
            CodeDefinitionStatus = codeDefinitionStatus;
            AlgorithmId = algorithmId;
            GroupId = groupId;
            OperationMode = operationMode;
            CameFromFile = false;
        }
    }
}
