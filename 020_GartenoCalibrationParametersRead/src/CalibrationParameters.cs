/*
 * Resolves calibration values for hardware described by an ID pattern with '*' wildcards and, from
 * Hardware down, an inclusive version range. HardwareId checks the pattern's format, tests
 * containment by turning wildcards into a regex, and tests overlap by recursive wildcard
 * intersection. Hardware, HardwareValue and ComplexHardwareValue add versions, a value, and
 * exceptions that are consulted before the default. HardwareList validates its entries and their
 * pairwise overlap, and Subtract cuts version ranges to find uncovered gaps. A Parameter answers a
 * lookup from the first entry covering the requested ID and version, or null, and PointerValue
 * lets a value defer to another Parameter, with HasPointerTo finding cycles.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Garteno.CalibrationParametersReader.Properties;
using Garteno.Utilities;

namespace Garteno.CalibrationParametersReader
{
    /// <summary>
    /// Exception for calibration parameter errors, with the usual constructors, including the
    /// protected one used when a serialized instance is restored.
    /// </summary>
    [Serializable]
    public class CalibrationParametersException : Exception
    {
        public CalibrationParametersException()
        {
        }

        public CalibrationParametersException(string message)
            : base(message)
        {
        }

        public CalibrationParametersException(string message, Exception inner)
            : base(message, inner)
        {
        }

        protected CalibrationParametersException(
            System.Runtime.Serialization.SerializationInfo info,
            System.Runtime.Serialization.StreamingContext context)
            : base(info, context)
        {
        }
    }

    /// <summary>
    /// Wildcard hardware ID: RawId keeps the text as given, Id is its regex form, and equality and
    /// hashing compare Id only.
    /// </summary>
    public class HardwareId
    {
        /// <summary>
        /// Matches one letter of either case, a digit or '*'. IsAlphaNumeric uses it, and because
        /// '-' is not included, a wildcard in WildcardIntersect never stands for the dash.
        /// </summary>
        private static Regex _alphaNumericRegex = new Regex(@"^[a-zA-Z0-9\*]*$", RegexOptions.Compiled);

        //these should all be readonly after parsing
        public string Id { get; private set; }
        public string RawId { get; private set; }

        public HardwareId(string hardwareIdNonRegex)
        {
            RawId = hardwareIdNonRegex;
            // Each '*' becomes a run of uppercase letters, digits or '*', so "TM*-A" turns into
            // "TM[A-Z0-9\*]*-A". A wildcard here cannot cover '-' or lowercase letters.
            Id = hardwareIdNonRegex.Replace("*", @"[A-Z0-9\*]*");
        }

        public virtual ValidationResult Validate(string errorTemplate)
        {
            // Built up front because every failing branch returns the same message; errorTemplate
            // receives the inner message as its single format argument.
            var _failureResult = ValidationResult.Failure(string.Format(errorTemplate, string.Format(Resources.HardwareId_IsNotValid, RawId)));

            // The ID needs exactly one dash with non-blank text on both sides: "TMAB12-X" gives
            // two parts, while "TMAB12" or "A-B-C" fails.
            var parts = RawId.Split('-');
            if (parts.Length != 2 || parts.Any(s => string.IsNullOrWhiteSpace(s)))
            {
                return _failureResult;
            }

            // A six-character first part must match the positional pattern, whose six
            // single-character classes make the unanchored match cover the whole part, as in
            // "TMAB12" or "*PD*3*". Any other length passes only if it contains '*' and starts
            // with 'T' or '*'. The part after the dash is only checked for being non-blank.
            if (parts[0].Length == 6)
            {
                if (!Regex.IsMatch(parts[0], @"[T\*][MP\*][ABD\*][B\*][\d\*][\d\*]"))
                {
                    return _failureResult;
                }
            }
            else if (!parts[0].Contains("*"))
            {
                return _failureResult;
            }
            else if ((parts[0][0] != 'T') && (parts[0][0] != '*'))
            {
                return _failureResult;
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// A bare ID carries no value, so it points to nothing; HardwareValue and its subclasses
        /// override this to follow their values.
        /// </summary>
        internal virtual bool HasPointerTo(Parameter paramter)
        {
            return false;
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            HardwareId hardwareId = obj as HardwareId;
            if (hardwareId == null) return false;

            return Equals(hardwareId);
        }

        public bool Equals(HardwareId testHardwareId)
        {
            if (testHardwareId == null) return false;

            return (Id == testHardwareId.Id);
        }

        /// <summary>
        /// Regex.Match is unanchored, so the length check requires the other's pattern to span the
        /// entire raw ID. "TMAB12-A" is contained by "TM*-A", but "XTMAB12-A" is not. This side's
        /// '*' is matched as a literal, so "TM*-A" is contained by "T*-A".
        /// </summary>
        public bool IsContainedBy(HardwareId other)
        {
            var match = Regex.Match(RawId, other.Id);
            return match.Success && (match.Length == RawId.Length);
        }

        /// <summary>
        /// Unlike IsContainedBy, this is symmetric: it is true when some concrete ID could match
        /// both patterns.
        /// </summary>
        public bool Overlaps(HardwareId other)
        {
            return WildcardIntersect(RawId, other.RawId);
        }

        /// <summary>
        /// An identical raw ID is reported as a duplicate and not as an overlap, because that check
        /// comes first.
        /// </summary>
        public virtual ValidationResult ValidateNonOverlapping(HardwareId other)
        {
            if (other.RawId == RawId)
            {
                return ValidationResult.Failure(string.Format(Resources.DuplicateHardwareId_, RawId));
            }

            if (Overlaps(other))
            {
                return ValidationResult.Failure(string.Format(Resources.HardwareIds_And_AreOverlapping, RawId, other.RawId));
            }

            return ValidationResult.Success();
        }

        private static bool IsAlphaNumeric(char c)
        {
            return _alphaNumericRegex.IsMatch(c.ToString());
        }

        /// <summary>
        /// Walks both patterns one character at a time. Equal characters advance both; a '*' on
        /// either side may swallow one letter, digit or '*' of the other, or be dropped to match
        /// nothing. Both empty or a lone '*' succeeds; one side empty while the other holds more
        /// fails. Trace "T*-A" against "TM1-A": 'T' matches, the star swallows 'M' and '1', cannot
        /// swallow '-', is dropped, and "-A" matches "-A", giving true.
        /// </summary>
        private static bool WildcardIntersect(string w1, string w2)
        {
            if ((string.IsNullOrEmpty(w1) || (w1 == "*")) && (string.IsNullOrEmpty(w2) || (w2 == "*")))
            {
                return true;
            }

            if (string.IsNullOrEmpty(w1) || string.IsNullOrEmpty(w2))
            {
                return false;
            }

            char curc1 = w1[0];
            char curc2 = w2[0];
            string nextw1 = w1.Substring(1);
            string nextw2 = w2.Substring(1);

            if ((curc1 == curc2) && WildcardIntersect(nextw1, nextw2))
            {
                return true;
            }

            if ((curc1 == '*') || (curc2 == '*'))
            {
                if ((IsAlphaNumeric(curc2) && WildcardIntersect(w1, nextw2)) ||
                    (IsAlphaNumeric(curc1) && WildcardIntersect(nextw1, w2)))
                {
                    return true;
                }
            }

            return false;
        }

        public override int GetHashCode()
        {
            return Id.GetHashCode();
        }

        public override string ToString()
        {
            return RawId;
        }
    }

    /// <summary>
    /// Adds an inclusive version range [VersionStart, VersionStop]; equality and hashing include
    /// the range as well as Id.
    /// </summary>
    public class Hardware : HardwareId
    {
        public uint VersionStart { get; private set; }
        public uint VersionStop { get; private set; }

        public Hardware(string hardwareId, uint hardwareVersionStart, uint hardwareVersionStop)
            : base(hardwareId)
        {
            // A reversed range throws; a single version is written with equal bounds, as
            // HardwareValue.GetValue does.
            if (hardwareVersionStart > hardwareVersionStop)
            {
                throw new ArgumentException("Invalid Calibration Parameter Hardware Range");
            }

            VersionStart = hardwareVersionStart;
            VersionStop = hardwareVersionStop;
        }

        /// <summary>
        /// Entries with the same Id may coexist when their ranges are disjoint. For "TMAB12-X", 1-5
        /// and 6-9 pass, while 1-5 and 5-9 fail on version 5. Different IDs, or a plain HardwareId,
        /// fall back to the pattern-only duplicate and overlap checks, which ignore versions.
        /// </summary>
        public override ValidationResult ValidateNonOverlapping(HardwareId other)
        {
            var h = other as Hardware;
            if (h == null)
            {
                return base.ValidateNonOverlapping(other);
            }

            if (base.Equals(other))
            {
                if ((VersionStop < h.VersionStart) || (VersionStart > h.VersionStop))
                {
                    return ValidationResult.Success();
                }
                else
                {
                    return ValidationResult.Failure(string.Format(Resources.Hardware_HasOverlappingVersionNumbers_Dash__Dash_, RawId, VersionStart, VersionStop, h.VersionStart, h.VersionStop));
                }
            }
            return base.ValidateNonOverlapping(other);
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            Hardware hardware = obj as Hardware;
            if (hardware == null) return false;

            return Equals(hardware);
        }

        public bool Equals(Hardware other)
        {
            if (other == null) return false;

            return (
                (base.Equals(other)) &&
                (VersionStart == other.VersionStart) &&
                (VersionStop == other.VersionStop)
            );
        }

        /// <summary>
        /// Needs pattern containment and a version range inside the container's, bounds included:
        /// 3-7 is contained by 1-7 but not by 1-6.
        /// </summary>
        public bool IsContainedBy(Hardware container)
        {
            return (base.IsContainedBy(container) && (container.VersionStart <= VersionStart) && !(container.VersionStop < VersionStop));
        }

        /// <summary>
        /// Subtracts each container from a list holding only this entry and succeeds as soon as
        /// nothing remains. For 1-10 with covering containers 1-3 and 5-10, 4-10 remains after the
        /// first, then only 4-4, which is reported. With no containers the whole entry is reported.
        /// Each remaining piece yields one templated line, and the trailing newline is trimmed.
        /// </summary>
        public ValidationResult IsContainedBy(IEnumerable<Hardware> containers, string errorTemplate)
        {
            var difference = new HardwareList<Hardware> { this };
            foreach (var c in containers)
            {
                difference = difference.Subtract(c);
                if (!difference.Any())
                {
                    return ValidationResult.Success();
                }
            }

            //something is not covered, find out what
            var errors = new StringBuilder();
            foreach (var d in difference)
            {
                var inner = string.Format(errorTemplate, string.Format(Resources.Hardware_Versions_Dash_HaveNotBeenSpecified, d.RawId, d.VersionStart, d.VersionStop));
                errors.AppendLine(inner);
            }

            return ValidationResult.Failure(errors.ToString().TrimEnd());
        }

        public override int GetHashCode()
        {
            return Id.GetHashCode() ^ VersionStart.GetHashCode() ^ VersionStop.GetHashCode();
        }

        public override string ToString()
        {
            // Appends the range, as in "TMAB12-X [1-5]".
            return string.Format("{0} [{1}-{2}]", base.ToString(), VersionStart, VersionStop);
        }
    }

    /// <summary>
    /// Hardware range bound to an IValue, which supplies the text for IDs and versions inside that
    /// range.
    /// </summary>
    public class HardwareValue : Hardware
    {
        private IValue _value;

        public HardwareValue(string hardwareId, uint hardwareVersionStart, uint hardwareVersionStop, IValue value)
            : base(hardwareId, hardwareVersionStart, hardwareVersionStop)
        {
            _value = value;
        }

        /// <summary>
        /// The query becomes a one-version range, so it is covered only when the concrete ID
        /// matches this pattern and the version lies in range. Otherwise null tells callers such as
        /// Parameter.GetValue to try the next entry.
        /// </summary>
        public virtual string GetValue(string hardwareId, uint version)
        {
            var h = new Hardware(hardwareId, version, version);
            if (!h.IsContainedBy(this))
            {
                return null;
            }

            return _value.GetValue(hardwareId, version);
        }

        public IValue Value
        {
            get { return _value; }
        }

        /// <summary>
        /// The base part never points anywhere, so the answer comes from the value.
        /// </summary>
        internal override bool HasPointerTo(Parameter paramter)
        {
            return base.HasPointerTo(paramter) || Value.HasPointerTo(paramter);
        }

        /// <summary>
        /// The value is checked first and a failure returns at once, so this entry's hardware ID
        /// errors appear only once its value is valid.
        /// </summary>
        public override ValidationResult Validate(string errorTemplate)
        {
            var innerResult = _value.Validate();
            if (!innerResult.Successful)
            {
                return ValidationResult.Failure(string.Format(errorTemplate, innerResult.ErrorMessage));
            }

            return base.Validate(errorTemplate);
        }

        public override string ToString()
        {
            return string.Format("{0} = '{1}'", base.ToString(), _value);
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            HardwareValue hwValue = obj as HardwareValue;
            if (hwValue == null) return false;

            return Equals(hwValue);
        }

        public bool Equals(HardwareValue other)
        {
            if (other == null) return false;

            return base.Equals(other) && _value.Equals(other._value);
        }

        public override int GetHashCode()
        {
            return base.GetHashCode() ^ _value.GetHashCode();
        }
    }

    /// <summary>
    /// Default value for a hardware range plus Excepts: entries whose own values replace the
    /// default for narrower hardware or versions.
    /// </summary>
    public class ComplexHardwareValue : HardwareValue
    {
        public HardwareList<HardwareValue> Excepts { get; private set; }

        public ComplexHardwareValue(string hardwareId, uint hardwareVersionStart, uint hardwareVersionStop, IValue defaultValue)
            : base(hardwareId, hardwareVersionStart, hardwareVersionStop, defaultValue)
        {
            Excepts = new HardwareList<HardwareValue>();
        }

        internal override bool HasPointerTo(Parameter paramter)
        {
            return base.HasPointerTo(paramter) || Excepts.HasPointerTo(paramter);
        }

        /// <summary>
        /// Stops at the first failure of the entry itself. After that it gathers every except not
        /// inside this entry's ID and range, and every error from validating the Excepts list.
        /// Success means no message was added.
        /// </summary>
        public override ValidationResult Validate(string errorTemplate)
        {
            var res = base.Validate(errorTemplate);
            if (!res.Successful)
            {
                return res;
            }

            var messages = new StringBuilder();
            foreach (var e in Excepts)
            {
                if (!e.IsContainedBy(this))
                {
                    messages.AppendLine(string.Format(errorTemplate, string.Format(Resources.Except_NotContainedByParentHardware_, e.RawId, e.VersionStart, e.VersionStop, RawId, VersionStart, VersionStop)));
                }
            }
            res = Excepts.Validate(errorTemplate);
            if (!res.Successful)
            {
                messages.AppendLine(res.ErrorMessage);
            }

            return new ValidationResult(messages.Length == 0, messages.ToString());
        }

        public override string GetValue(string hardwareId, uint version)
        {
            // Excepts are asked in list order and the first non-null answer wins. Only when none
            // covers the query does the default answer, and it too gives null outside this entry.
            string value = Excepts.Select(e => e.GetValue(hardwareId, version)).FirstOrDefault(v => v != null);
            if (value != null)
            {
                return value;
            }

            return base.GetValue(hardwareId, version);
        }

        public override string ToString()
        {
            return string.Format("{0} Excepts: <{1}>", base.ToString(), string.Join(",", Excepts.Select(e => e.ToString())));
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            ComplexHardwareValue complex = obj as ComplexHardwareValue;
            if (complex == null) return false;

            return Equals(complex);
        }

        public bool Equals(ComplexHardwareValue other)
        {
            if (other == null) return false;

            // Excepts compare as unordered lists, so their order does not affect equality.
            return base.Equals(other) && Excepts.Equals(other.Excepts);
        }

        public override int GetHashCode()
        {
            return base.GetHashCode() ^ Excepts.GetHashCode();
        }
    }

    /// <summary>
    /// List of hardware entries, with validation of each entry and of their pairwise overlap, and
    /// equality that ignores order.
    /// </summary>
    public class HardwareList<T> : List<T> where T : HardwareId
    {
        /// <summary>
        /// Each entry is checked on its own, then against earlier entries that had no overlap
        /// error. An entry with such an error is left out of later comparisons, so it yields no
        /// follow-on messages: for A, then B overlapping A, then C overlapping only B, only the B–A
        /// pair is reported. Entries that fail only their own check still take part.
        /// </summary>
        public virtual ValidationResult Validate(string errorTemplate)
        {
            var messages = new StringBuilder();
            var validated = new List<T>();
            foreach (var h in this)
            {
                var res = h.Validate(errorTemplate);
                if (!res.Successful)
                {
                    //by not returning here we can collect as many of the possible errors together as possible to help the user
                    messages.AppendLine(res.ErrorMessage);
                }

                bool error = false;
                foreach (var v in validated)
                {
                    res = h.ValidateNonOverlapping(v);
                    if (!res.Successful)
                    {
                        messages.AppendLine(string.Format(errorTemplate, res.ErrorMessage));
                        error = true;
                    }
                }

                if (!error)
                {
                    validated.Add(h);
                }
            }

            return new ValidationResult(messages.Length == 0, messages.ToString().TrimEnd());
        }

        /// <summary>
        /// True when any entry's value, directly or through pointers, reaches the given parameter.
        /// </summary>
        internal bool HasPointerTo(Parameter paramter)
        {
            return this.Any(h => h.HasPointerTo(paramter));
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            HardwareList<T> hardwareList = obj as HardwareList<T>;
            if (hardwareList == null) return false;

            return Equals(hardwareList);
        }

        /// <summary>
        /// Multiset comparison: each entry of this removes one equal entry from a copy of the
        /// other, and any leftovers fail. [a,a,b] against [a,b,b] fails because the second a finds
        /// no match.
        /// </summary>
        public bool Equals(HardwareList<T> other)
        {
            if (other == null) return false;

            var otherC = new List<T>(other);
            foreach (var t in this)
            {
                if (!otherC.Remove(t))
                {
                    return false;
                }
            }

            if (otherC.Any())
            {
                return false;
            }

            return true;
        }

        public override int GetHashCode()
        {
            return base.GetHashCode();
        }
    }

    public static class HardwareListHelper
    {
        /// <summary>
        /// Returns the entries of list with the subtractor's versions removed. An entry is kept
        /// whole when its ID is not contained by the subtractor's pattern or the ranges are
        /// disjoint. It is dropped when fully covered, and otherwise trimmed to what lies outside:
        /// 1-10 minus 4-6 gives 1-3 and 7-10, and minus 1-6 gives 7-10. The ±1 steps run only when
        /// that subtractor bound lies strictly inside, so they cannot wrap around uint.
        /// </summary>
        public static HardwareList<Hardware> Subtract(this HardwareList<Hardware> list, Hardware subtractor)
        {
            var ret = new HardwareList<Hardware>();
            foreach (var h in list)
            {
                // The cast selects the pattern-only IsContainedBy; versions are tested separately
                // in the rest of this condition.
                if (!((HardwareId)h).IsContainedBy(subtractor) || (subtractor.VersionStop < h.VersionStart) || (subtractor.VersionStart > h.VersionStop))
                {
                    ret.Add(h);
                }
                else if ((subtractor.VersionStart > h.VersionStart) || (subtractor.VersionStop < h.VersionStop))
                {
                    if ((subtractor.VersionStart > h.VersionStart) && (subtractor.VersionStop < h.VersionStop))
                    {
                        ret.Add(new Hardware(h.RawId, h.VersionStart, subtractor.VersionStart - 1));
                        ret.Add(new Hardware(h.RawId, subtractor.VersionStop + 1, h.VersionStop));
                    }
                    else if (subtractor.VersionStart <= h.VersionStart)
                    {
                        ret.Add(new Hardware(h.RawId, subtractor.VersionStop + 1, h.VersionStop));
                    }
                    else
                    {
                        ret.Add(new Hardware(h.RawId, h.VersionStart, subtractor.VersionStart - 1));
                    }
                }
            }

            return ret;
        }
    }

    /// <summary>
    /// Hardware values for one named parameter of a table, kept in lookup order.
    /// </summary>
    public class Parameter : HardwareList<HardwareValue>
    {
        public string TableName { get; private set; }
        public string Name { get; private set; }

        public Parameter(string tableName, string name)
        {
            TableName = tableName;
            Name = name;
        }

        /// <summary>
        /// The first entry in list order whose hardware covers the query decides; the result is
        /// null when none does.
        /// </summary>
        public virtual string GetValue(string hardwareId, uint version)
        {
            string value = this.Select(h => h.GetValue(hardwareId, version)).FirstOrDefault(v => v != null);
            return value;
        }

        public override string ToString()
        {
            return string.Format("Table: {0}, Parameter: {1}", TableName, Name);
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            Parameter t = obj as Parameter;
            if (t == null) return false;

            return Equals(t);
        }

        public bool Equals(Parameter other)
        {
            if (other == null) return false;

            if (ReferenceEquals(this, other)) return true;
            // Reference identity short-circuits; otherwise table name, name and the entries,
            // compared as an unordered list, must all agree.
            return (TableName == other.TableName) && (Name == other.Name) && base.Equals(other);
        }

        public override int GetHashCode()
        {
            return Name.GetHashCode() ^ base.GetHashCode();
        }
    }

    /// <summary>
    /// Hardware IDs for which a named parameter is defined, together with its FatDefinitions.
    /// </summary>
    public class ParameterDefinition : HardwareList<HardwareId>
    {
        private string _testEngId;
        public string Name { get; private set; }
        public List<FatDefinition> FatDefinitions { get; private set; }
        public string TestEngId
        {
            // Falls back to Name when no separate ID was given, so the single-argument constructor
            // yields a TestEngId equal to Name.
            get { return string.IsNullOrEmpty(_testEngId) ? Name : _testEngId; }
        }

        public ParameterDefinition(string name)
            : this(name, string.Empty)
        {
        }

        public ParameterDefinition(string name, string testEngId)
        {
            FatDefinitions = new List<FatDefinition>();
            Name = name;
            _testEngId = testEngId;
        }
    }

    /// <summary>
    /// Value taken from another Parameter, which is resolved through a delegate on first use.
    /// </summary>
    public class PointerValue : IValue
    {
        private Func<Parameter> _getDestination;
        private Parameter _cachedDestination;

        /// <summary>
        /// Caches the first non-null result of the delegate. A KeyNotFoundException leaves the
        /// cache null, so every later access calls the delegate again; other exceptions propagate.
        /// </summary>
        private Parameter _destination
        {
            get
            {
                if (_cachedDestination == null)
                {
                    try
                    {
                        _cachedDestination = _getDestination.Invoke();
                    }
                    catch (KeyNotFoundException)
                    {
                        _cachedDestination = null;
                    }
                }
                return _cachedDestination;
            }
        }

        public PointerValue(Func<Parameter> getDesitnation)
        {
            _getDestination = getDesitnation;
        }

        public virtual string GetValue(string hardwareId, uint version)
        {
            // Asks the destination parameter with the same query, so the result follows that
            // parameter's entries.
            return _destination.GetValue(hardwareId, version);
        }

        public virtual ValidationResult Validate()
        {
            if (_destination == null)
            {
                return ValidationResult.Failure(Resources.PointerDestinationDoesNotExist);
            }

            // Detects a cycle by asking whether the destination can reach itself through its
            // pointers; the search skips parameters already on the current chain.
            if (_destination.HasPointerTo(_destination))
            {
                return ValidationResult.Failure(Resources.CircularPointerNotAllowed);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Destinations on the chain currently being walked by HasPointerTo, kept per thread. A
        /// [ThreadStatic] field starts null on each thread, hence the lazy creation below.
        /// </summary>
        [ThreadStatic]
        private static List<Parameter> _visiting;

        /// <summary>
        /// True when the destination equals the parameter. Otherwise it follows the destination's
        /// values, pushing the destination on _visiting first and popping it in finally so the list
        /// stays balanced if a call throws. A destination already on the chain returns false to end
        /// the recursion. For A pointing to B and B to A, B.HasPointerTo(B) reaches A's pointer,
        /// whose destination equals B.
        /// </summary>
        public bool HasPointerTo(Parameter paramter)
        {
            if (_destination == null) return false;

            if (_destination.Equals(paramter)) return true;
            if (_visiting == null) _visiting = new List<Parameter>();
            var destination = _destination;
            if (_visiting.Any(p => ReferenceEquals(p, destination))) return false;
            _visiting.Add(destination);
            try
            {
                return destination.HasPointerTo(paramter);
            }
            finally
            {
                _visiting.RemoveAt(_visiting.Count - 1);
            }
        }

        public override string ToString()
        {
            // Doubled braces print literal braces around the destination's description.
            return string.Format("Pointer: {{{0}}}", _destination);
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;

            PointerValue p = obj as PointerValue;
            if (p == null) return false;

            return Equals(p);
        }

        public bool Equals(PointerValue other)
        {
            if (other == null) return false;

            // Pointers are equal when they resolve to equal parameters; two unresolved pointers
            // also count as equal.
            return (object.Equals(_destination, other._destination));
        }

        public override int GetHashCode()
        {
            // An unresolved pointer hashes to 0.
            return _destination == null ? 0 : _destination.GetHashCode();
        }
    }
}
