/*
 * Partition numbers: calibration and control head share 0, and torso main is 1.
 */
namespace Types
{
  public enum PartitionNumbers
  {
    partnumCalibration = 0,
    partnumControlHeadDb = 0,
    partnumTorsoMainDb = 1
  }
}
