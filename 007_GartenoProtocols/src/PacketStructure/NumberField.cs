/*
 * Fixed-width unsigned integer fields that read and write big-endian bytes. Length and value are
 * either set directly or supplied by callbacks. The length callback runs on every get of Length.
 * The value callback runs only inside Write, while Read overwrites Value from the bytes. The
 * extension methods lay a field sequence out back to back and size a buffer from the sum of the
 * field lengths.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Utilities;

namespace Garteno.Protocols.PacketStructure
{
  public abstract class NumberField<TNumber> : Field
  {
    private byte _length;
    private readonly Func<byte> _calculateLength;
    private readonly Func<TNumber> _calculateValue;

    public NumberField()
    {
      _calculateLength = null;
      _calculateValue = null;
    }

    public NumberField(Func<byte> deferredLength)
    {
      _calculateLength = deferredLength;
      _calculateValue = null;
    }

    public NumberField(Func<TNumber> deferredValue)
    {
      _calculateLength = null;
      _calculateValue = deferredValue;
    }

    public NumberField(Func<byte> deferredLength, Func<TNumber> deferredValue)
    {
      _calculateLength = deferredLength;
      _calculateValue = deferredValue;
    }

    public TNumber Value { get; set; }

    public override int Length
    {
      get
      {
        ResolveFieldLength();
        return _length;
      }
      set 
      {
        // The allowed range is 0 to MaxFieldLength bytes (4 for NumberField, 8 for
        // LongNumberField), so the byte cast below cannot truncate.
        if(value > MaxFieldLength || value < 0)
        {
          throw new ArgumentOutOfRangeException();
        }
        _length = (byte) value;
      }
    }

    protected abstract ushort MaxFieldLength { get; }

    public override object GetValue()
    {
      return Value;
    }

    private void ResolveFieldLength()
    {
      // When a length callback exists, its result replaces any length set through the setter on
      // each get.
      if(_calculateLength != null)
      {
        _length = _calculateLength();
      }
    }

    /// <summary>
    /// Only Write calls this, so Read and GetValue see the last assigned or read value rather than
    /// the callback's.
    /// </summary>
    protected void ResolveValue()
    {
      if(_calculateValue != null)
      {
        Value = _calculateValue();
      }
    }
  }

  public class LongNumberField : NumberField<ulong>
  {
    public LongNumberField()
    { }

    public LongNumberField(Func<byte> deferredLength)
    : base(deferredLength)
    { }

    public LongNumberField(Func<ulong> deferredValue)
    : base(deferredValue)
    { }

    public LongNumberField(Func<byte> deferredLength, Func<ulong> deferredValue)
    : base(deferredLength, deferredValue)
    { }

    protected override ushort MaxFieldLength
    {
      get { return 8; }
    }

    public override int Read(byte[] source, int offset)
    {
      ulong value = 0;
      var length = Length;
      // Big-endian: each byte shifts the earlier ones up 8 bits; for length 2 and bytes 0x01 0x02
      // the value becomes 0x0102, which is 258. A length of 0 yields 0 and consumes nothing.
      for(var i = offset; i < offset + length; i++)
      {
        value = value << 8;
        value |= source[i];
      }
      Value = value;

      return length;
    }

    public override int Write(byte[] output, int offset)
    {
      ResolveValue();
      var length = Length;
      var value = Value;
      for(var i = 0; i < length; i++)
      {
        // Byte i takes bits from the most significant end; for length 2 and value 258 it writes
        // 0x01 then 0x02. Bits above length*8 are dropped.
        output[i+offset] = (byte) ((value >> (8 * (length - 1 - i))) & 0xFF);
      }
      return length;
    }
  }

  public class MalformedPacketException : ApplicationException
  {
    public MalformedPacketException()
    { }

    public MalformedPacketException(string message)
      : base(message)
    { }

    public MalformedPacketException(string message, Exception inner)
      : base(message, inner)
    { }

    protected MalformedPacketException(System.Runtime.Serialization.SerializationInfo info,
                                       System.Runtime.Serialization.StreamingContext context)
    : base(info, context)
    { }
  }

  public class NumberField: NumberField<uint>
  {
    public NumberField()
    { }

    public NumberField(Func<byte> deferredLength)
    : base(deferredLength)
    { }

    public NumberField(Func<uint> deferredValue)
    : base(deferredValue)
    { }

    public NumberField(Func<byte> deferredLength, Func<uint> deferredValue)
      : base(deferredLength, deferredValue)
    { }

    protected override ushort MaxFieldLength
    {
      get { return 4; }
    }

    public override int Read(byte[] source, int offset)
    {
      uint value = 0;
      var length = Length;
      for(var i = offset; i < offset + length; i++)
      {
        // Same big-endian accumulation as the ulong version, limited to at most 4 bytes.
        value = value << 8;
        value |= source[i];
      }
      Value = value;

      return length;
    }

    public override int Write(byte[] output, int offset)
    {
      ResolveValue();
      var length = Length;
      var value = Value;
      for (var i = 0; i < length; i++)
      {
        // Same most-significant-first layout as the ulong version; with length 1 and value 258,
        // only 0x02 is written.
        output[i+offset] = (byte)((value >> (8 * (length - 1 - i))) & 0xFF);
      }
      return length;
    }
  }

  public static class IEnumerableOfFieldExtensions
  {
    public static int Write(this IEnumerable<Field> fields, byte[] output, int offset)
    {
      // bytesWritten serves as the next write position, so subtracting offset at the end gives the
      // total number of bytes written.
      var bytesWritten = offset;
      foreach(var field in fields)
      {
        bytesWritten += field.Write(output, bytesWritten);
      }
      return bytesWritten - offset;
    }

    public static byte[] ToByteArray(this IEnumerable<Field> fields)
    {
      // The buffer size is the sum of each field's Length, read before Write runs. The sequence is
      // therefore enumerated twice.
      var buffer = new byte[fields.Aggregate(0, (i, f) => i += f.Length)];
      fields.Write(buffer, 0);
      return buffer;
    }
  }
}
