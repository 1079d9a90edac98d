/*
 * Describes a link between a parent item and a child item by item numbers and field names, and
 * builds ForeignKeyRelationship objects from it. A child relationship keeps the child records
 * whose parent key field equals a given parent ID and which also pass the extra selector. The
 * parent relationship keeps only parent records for which that child relationship, built from the
 * record's own key, finds at least one child. Nothing is cached: each call builds new relationship
 * objects.
 */
using System;
using System.Linq;
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public abstract class ParentChildForeignKeyRelationship
    {
        private int _parentItemNumber;
        private int _childItemNumber;

        private string _parentKeyUiid;
        private string _childKeyUiid;
        private string _parentLabelUiid;
        private string _childLabelUiid;
        private string _childParentKeyUiid;
        /// <summary>
        /// Extra test that every child record must pass. The shorter constructor supplies one that
        /// accepts all records.
        /// </summary>
        private Func<Iprovider, int, bool> _additionalChildSelector;

        /// <summary>
        /// These flags are passed on as the include-key setting of the parent and child
        /// relationships. They are read each time a relationship is built, so later changes take
        /// effect on the next call.
        /// </summary>
        public bool IncludeKeyInParent { get; set; }
        public bool IncludeKeyInChild { get; set; }

        public ParentChildForeignKeyRelationship(int parentItemNumber, string keyUiid, string labelUiid, bool includeKeyInParent,
                                            int childItemNumber, string childKeyUiid, string childLabelUiid, string childParentKeyUiid,
                                            bool includeKeyInChild)
            : this(parentItemNumber, keyUiid, labelUiid, includeKeyInParent,
                   childItemNumber, childKeyUiid, childLabelUiid, childParentKeyUiid,
                   includeKeyInChild, (p, r) => true)
        { }

        public ParentChildForeignKeyRelationship(int parentItemNumber, string keyUiid, string labelUiid, bool includeKeyInParent,
                                    int childItemNumber, string childKeyUiid, string childLabelUiid, string childParentKeyUiid,
                                    bool includeKeyInChild, Func<Iprovider, int, bool> additionalChildSelector)
        {
            _parentItemNumber = parentItemNumber;
            _parentKeyUiid = keyUiid;
            _parentLabelUiid = labelUiid;
            IncludeKeyInParent = includeKeyInParent;

            _childItemNumber = childItemNumber;
            _childKeyUiid = childKeyUiid;
            _childLabelUiid = childLabelUiid;
            _childParentKeyUiid = childParentKeyUiid;
            IncludeKeyInChild = includeKeyInChild;

            _additionalChildSelector = additionalChildSelector;
        }

        public ForeignKeyRelationship GetParentRelationship()
        {
            // A parent record whose children all fail the selector or the key match is left out of
            // the parent list.
            return new ForeignKeyRelationship(_parentItemNumber, _parentKeyUiid, _parentLabelUiid, IncludeKeyInParent,
                (provider, record) => GetChildRelationship(((IPartitionReader)provider).Items[_parentItemNumber].Fields[_parentKeyUiid].get_ValueLong(record)).GetItems(provider).Any());
        }

        public ForeignKeyRelationship GetChildRelationship(Iprovider provider, int uiItemNumber, string uiParentUiid, int recordNumber)
        {
            // The parent ID can be read from any item and field, not only from the parent item,
            // for example from a record that stores a chosen parent ID.
            int parentId = ((IPartitionReader)provider).Items[uiItemNumber].Fields[uiParentUiid].get_ValueLong(recordNumber);
            return GetChildRelationship(parentId);
        }

        public ForeignKeyRelationship GetChildRelationship(int parentId)
        {
            return new ForeignKeyRelationship(_childItemNumber, _childKeyUiid, _childLabelUiid, IncludeKeyInChild,
                (provider, recordNumber) => _additionalChildSelector(provider, recordNumber) && ((IPartitionReader)provider).Items[_childItemNumber].Fields[_childParentKeyUiid].get_ValueLong(recordNumber) == parentId);
        }
    }
}
