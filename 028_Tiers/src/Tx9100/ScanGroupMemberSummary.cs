/*
 * Plain settable holder for two channel counts and a conventional-channel maximum.
 */
namespace Tiers.Tx9100 {
public class ScanGroupMemberSummary {
  public int ConventionalChannelCount {
    get;
    set;
  }
  public int TrunkedChannelCount {
    get;
    set;
  }
  public int MaximumConventionalChannels {
    get;
    set;
  }
}
}
