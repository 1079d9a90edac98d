/*
 * Value that returns one fixed string for every hardware ID and version, never refers to a
 * parameter, and compares by that string.
 */
using Garteno.CalibrationParametersReader.Properties;
using Garteno.Utilities;

namespace Garteno.CalibrationParametersReader
{
    public class LiteralValue : IValue
    {
        private string _value;

        public LiteralValue(string value)
        {
            _value = value;
        }

        public virtual string GetValue(string hardwareId, uint version)
        {
            return _value;
        }

        /// <summary>
        /// Null, empty and whitespace-only text all fail; anything else, such as " 0 ", passes and
        /// is returned unchanged.
        /// </summary>
        public virtual ValidationResult Validate()
        {
            if (string.IsNullOrWhiteSpace(_value))
            {
                return ValidationResult.Failure(Resources.ValueMustNotBeEmpty);
            }

            return ValidationResult.Success();
        }

        public bool HasPointerTo(Parameter paramter)
        {
            return false;
        }

        public override string ToString()
        {
            return _value;
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            LiteralValue p = obj as LiteralValue;
            if (p == null) return false;

            return Equals(p);
        }

        public bool Equals(LiteralValue other)
        {
            if (other == null) return false;

            // String == compares ordinally and case-sensitively, so "a" and "A" differ; two null
            // values are equal.
            return (_value == other._value);
        }

        public override int GetHashCode()
        {
            return _value.GetHashCode();
        }
    }
}
