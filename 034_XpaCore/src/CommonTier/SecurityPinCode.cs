using ComVectorLib1;
using Types;

namespace XpaCore.CommonTier
{
  /// <summary>
  /// Copes with the security pin codes

  /// </summary>
  public class SecurityPinCode
  {
    /// <summary>
    /// Handles the post read processing

    /// </summary>
    /// <param name="securityItem">The security item.</param>
    /// <param name="pinFieldFormat">The pin field format.</param>
    /// <param name="pinCode">The pin code.</param>
    public virtual void OnPostReadProcessing(IdbItem securityItem, string pinFieldFormat, string pinCode)
    {
      // Only record 1 is used. The stored digit list is spread over one field per digit.
      var pinCodeList = securityItem.Fields[pinCode].get_ValueNumList(1);
      for (var pinDigit = 0; pinDigit < pinCodeList.Count; pinDigit++)
      {
        // The format gets a 1-based index, so "P{0}" names the fields "P1", "P2" and so on. Digit
        // fields beyond the list length keep their old values.
        securityItem.Fields[string.Format(pinFieldFormat, pinDigit + 1)].set_ValueLong(1, pinCodeList[pinDigit]);
      }
    }

    /// <summary>
    /// Handles the pre write processing

    /// </summary>
    /// <param name="securityItem">The security item.</param>
    /// <param name="pinCode">The pin code.</param>
    /// <param name="pinFieldFormat">The pin field format.</param>
    public virtual void OnPreWriteProcessing(IdbItem securityItem, string pinCode, string pinFieldFormat)
    {
      var pinCodeList = new VLong();
      pinCodeList.Capacity = 4;
      // Writing always packs exactly four digits, whatever the list length was on read.
      for (var pinDigit = 1; pinDigit <= 4; pinDigit++)
      {
        pinCodeList.Add(securityItem.Fields[string.Format(pinFieldFormat, pinDigit)].get_ValueLong(1));
      }

      securityItem.Fields[pinCode].set_ValueNumList(1, pinCodeList);
    }

    /// <summary>
    /// Determines whether technician PIN is enabled
    /// </summary>
    /// <param name="provider">The provider</param>
    /// <returns>True if technician PIN is enabled</returns>
    public virtual bool IsTechnicianPinEnabled(Iprovider provider)
    {
      var item = provider.HeadPartition.Items[(int)Garteno.DataSchema.dsdbm_items_head.DSDBM_SECURITY_LOCK];
      // The technician lock counts as on only when the setting equals 1.
      return item.Fields["DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING"].get_ValueLong(1) == 1;
    }
  }
}
