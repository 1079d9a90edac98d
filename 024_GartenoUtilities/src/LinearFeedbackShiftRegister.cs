/*
 * Holds a byte block as an array of single bits and advances it as a linear feedback shift
 * register. Each step takes the parity of the tapped bits, shifts every bit one place and feeds
 * that parity in at the vacated end. After the steps, the bits are packed back into the byte block
 * that Value returns. Initialise loads a start state; an all-zero state stays zero because every
 * feedback is 0.
 */
using System;

namespace Garteno.Utilities
{
    public class LinearFeedbackShiftRegister
    {
        private byte[] curr;
        private byte[] bits;
        private byte[] coeffs;

        /// <summary>
        /// Each coefficient n taps bits[blockBits - n], so it must lie in 1..blockBits to index the
        /// bit array; 1 taps the last bit and blockBits the first.
        /// </summary>
        public LinearFeedbackShiftRegister(byte[] coeffs, int blockSize)
        {
            this.coeffs = coeffs;
            int blockBits = blockSize * 8;

            foreach (byte n in coeffs)
            {
                if (n > blockBits)
                {
                    throw new ArgumentException("Coefficients must not be greater than the number of bits in a block (" + blockBits + ")");
                }
                if (n == 0)
                {
                    throw new ArgumentException("Coefficients must be greater than 0");
                }
            }


            this.bits = new byte[blockBits];
            this.curr = new byte[blockSize];
        }

        public byte[] Value
        {
            // Returns the internal array itself, so anyone holding it sees later shifts.
            get { return this.curr; }
        }

        public void Initialise(byte[] initial)
        {
            if (initial.Length != this.curr.Length)
            {
                throw new ArgumentException("Array length must be equal to block size.");
            }

            this.copyBytesToBits(initial, this.bits);
            Array.Copy(initial, this.curr, initial.Length);
        }

        /// <summary>
        /// Example with blockSize 1 and coeffs {1,3}: from 0x05 (00000101) the taps bits[7] and
        /// bits[5] are both 1, so feedback is 0, and one left shift gives 00001010 = 0x0A.
        /// </summary>
        public void ShiftLeft(int count)
        {
            byte feedback;
            for (int i = 0; i < count; i++)
            {
                feedback = this.GetFeedback();
                this.ShiftLeft();
                this.bits[this.bits.Length - 1] = feedback;
            }
            this.copyBitsToBytes(this.bits, this.curr);
        }

        public void ShiftRight(int count)
        {
            byte feedback;
            for (int i = 0; i < count; i++)
            {
                feedback = this.GetFeedback();
                this.ShiftRight();
                this.bits[0] = feedback;
            }
            this.copyBitsToBytes(this.bits, this.curr);
        }

        private byte ShiftRight()
        {
            byte lastBit = this.bits[this.bits.Length - 1];

            for (int i = this.bits.Length - 1; i > 0; i--)
            {
                this.bits[i] = bits[i - 1];
            }

            return lastBit;
        }

        private byte ShiftLeft()
        {
            byte firstBit = this.bits[0];

            for (int i = 0; i < this.bits.Length - 1; i++)
            {
                this.bits[i] = bits[i + 1];
            }

            return firstBit;
        }

        private byte GetFeedback()
        {
            byte sum = 0;
            foreach (byte coeff in this.coeffs)
            {
                // The byte sum may wrap past 255, but 256 is even, so the parity taken next is
                // unchanged.
                sum += this.bits[this.bits.Length - coeff];
            }
            sum = (byte)(sum % 2);

            return sum;
        }

        private void copyBytesToBits(byte[] byteArray, byte[] bitArray)
        {
            if ((byteArray.Length * 8) != bitArray.Length)
            {
                throw new ArgumentException("Array length mismatch.");
            }

            for (int i = 0; i < bitArray.Length; i++)
            {
                // Bits are stored most significant first: bit i comes from byte i/8 at position 7
                // - i%8.
                bitArray[i] = (byte)((byteArray[i / 8] >> (7 - (i % 8))) & 1);
            }
        }

        private void copyBitsToBytes(byte[] bitArray, byte[] byteArray)
        {
            if ((byteArray.Length * 8) != bitArray.Length)
            {
                throw new ArgumentException("Array length mismatch.");
            }

            byte n;
            for (int i = 0; i < bitArray.Length; i++)
            {
                // Each bit is explicitly cleared or set, so stale bits in the target byte array
                // are overwritten.
                n = (byte)(1 << (7 - i % 8));
                if (bitArray[i] == 0)
                {
                    byteArray[i / 8] &= (byte)~n;
                }
                else
                {
                    byteArray[i / 8] |= n;
                }
            }
        }
    }
}
