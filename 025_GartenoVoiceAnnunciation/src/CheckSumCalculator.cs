/*
 * Computes and verifies a 16-bit checksum: the data is read as big-endian words and summed with
 * wraparound, and a valid block sums to 0xFFFF. The static methods go through a lazily created
 * instance, which internal code can replace with a subclass that overrides the virtual methods.
 */
using System;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;

namespace Garteno.VoiceAnnunciation
{
    public class CheckSumCalculator
    {
        internal static CheckSumCalculator Instance { get; set; }

        public static void CheckCheckSum(byte[] data)
        {
            CheckInstance();
            Instance.DoCheckCheckSum(data);
        }

        private static void CheckInstance()
        {
            if (Instance == null)
            {
                Instance = new CheckSumCalculator();
            }
        }

        public static ushort CalculateCheckSum(byte[] data)
        {
            CheckInstance();
            return Instance.DoCalculateCheckSum(data);
        }

        public virtual void DoCheckCheckSum(byte[] data)
        {
            var checkSum = data.ToUShort().Aggregate((first, second) => (ushort)(first + second));
            if (checkSum != 0xffff)
            {
                throw new FormatException(Resources.InvalidChecksum);
            }
        }

        public virtual ushort DoCalculateCheckSum(byte[] data)
        {
            // Words 0x0001 and 0x0002 sum to 0x0003, giving 0xFFFC. Appending that word makes the
            // total 0xFFFF, which DoCheckCheckSum accepts.
            return (ushort)(0xffff - data.ToUShort().Aggregate((first, second) => (ushort)(first + second)));
        }
    }
}
