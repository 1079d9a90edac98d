/*
 * Removes the inclusive version range of one hardware entry from every entry in a list that it
 * contains. The result is a new list in which each entry is either kept as it is, trimmed at one
 * end, split into two, or dropped.
 */
using Garteno.Utilities;

namespace CalibrationParameters
{
    public static class HardwareListHelper
    {
        public static HardwareList<Hardware> Subtract(this HardwareList<Hardware> list, Hardware subtractor)
        {
            HardwareList<Hardware> locallyContainedHardware = new HardwareList<Hardware>();
            foreach (Hardware hardware in list)
            {
                // An entry is kept unchanged if the subtractor does not contain it or if their
                // version ranges do not overlap.
                if (!hardware.IsContainedBy(subtractor)
                    || subtractor.VersionStop < hardware.VersionStart
                    || subtractor.VersionStart > hardware.VersionStop)
                {
                    locallyContainedHardware.Add(hardware);
                    continue;
                }
                else if (subtractor.VersionStart > hardware.VersionStart || subtractor.VersionStop < hardware.VersionStop)
                {
                    // The range is cut out of the middle. For example, entry 1–10 minus subtractor
                    // 4–6 gives 1–3 and 7–10.
                    if (subtractor.VersionStart > hardware.VersionStart && subtractor.VersionStop < hardware.VersionStop)
                    {
                        locallyContainedHardware.Add(new Hardware(hardware.RawId, hardware.VersionStart, subtractor.VersionStart - 1));
                        locallyContainedHardware.Add(new Hardware(hardware.RawId, subtractor.VersionStop + 1, hardware.VersionStop));
                    }
                    else if (subtractor.VersionStart <= hardware.VersionStart)
                    {
                        // The subtractor covers the start of the range. For example, entry 3–10
                        // minus subtractor 1–5 gives 6–10.
                        locallyContainedHardware.Add(new Hardware(hardware.RawId, subtractor.VersionStop + 1, hardware.VersionStop));
                    }
                    else
                    {
                        // The subtractor covers the end of the range. For example, entry 1–10
                        // minus subtractor 8–12 gives 1–7.
                        locallyContainedHardware.Add(new Hardware(hardware.RawId, hardware.VersionStart, subtractor.VersionStart - 1));
                    }
                }
            }

            return locallyContainedHardware;
        }
    }
}
