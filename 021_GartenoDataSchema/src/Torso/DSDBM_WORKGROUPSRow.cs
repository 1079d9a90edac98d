/*
 * Gives one record of the workgroup item a typed view, forwarding each property to the matching
 * IdbField on Parent at this row's RecordNumber with nothing cached. Two properties are int
 * references or identifiers, four are dsdbm_enable_t flags, and one is a cpdmcr_cryptoEnable_t
 * selection. The virtual matrix name is a string, read and written through the string accessors
 * instead of the numeric ones.
 */
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_WORKGROUPSRow : Row<DSDBM_WORKGROUPS>
    {
        public int DSDBM_WORKGROUPS_LABEL_REF
        {
            get { return Parent.DSDBM_WORKGROUPS_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGROUPS_LABEL_REF.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_WORKGROUPS_NETWORK_ID
        {
            get { return Parent.DSDBM_WORKGROUPS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGROUPS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public dsdbm_enable_t DSDBM_WORKGROUP_HIDDEN
        {
            // Flag values are cast from the stored int without checking, so any stored number
            // comes back, whether or not it is a named enum member.
            get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_HIDDEN.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGROUP_HIDDEN.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_WORKGROUP_RECEIVE_ONLY
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_RECEIVE_ONLY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGROUP_RECEIVE_ONLY.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_WORKGROUP_BROADCAST
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_BROADCAST.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGROUP_BROADCAST.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_WORKGROUP_NOT_SCANNABLE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_NOT_SCANNABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGROUP_NOT_SCANNABLE.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public cpdmcr_cryptoEnable_t DSDBM_WORKGRROUP_CRYPTO_SELECT
        {
            // This selection uses cpdmcr_cryptoEnable_t, a different enum type from the
            // cpdmcr_cryptoDefaultEnable_t used by the encryption row. Values cannot be moved
            // between the two without a cast.
            get { return (cpdmcr_cryptoEnable_t)Parent.DSDBM_WORKGRROUP_CRYPTO_SELECT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_WORKGRROUP_CRYPTO_SELECT.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public string DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME
        {
            // This code checks neither the length nor the content of the name before passing the
            // value on.
            get { return Parent.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME.set_ValueStringUnsafe(RecordNumber,value); }
        }
    }
}
