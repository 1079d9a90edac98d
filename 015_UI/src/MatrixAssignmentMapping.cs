using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;

namespace UI
{
    /// <summary>
    /// This class entecapsulates a mapping between a matrix element and particular radio entity, such as a conventional channel or 
    /// a group on a Network
    /// </summary>
    public abstract class MatrixAssignmentMapping
    {
		/// <summary>
		/// Initializes a new instance of the <see cref="MatrixAssignmentMapping"/> class.
		/// </summary>
		public MatrixAssignmentMapping()
            : this(string.Empty, false, default(uimpdm_matrixElementType_t))
        {
        }

        /// <summary>
        /// These defaults (empty strings, zone, channel and network of 1) are what subclasses that
        /// don't set a field report through its property.
        /// </summary>
        protected string _dialString = string.Empty;
        protected int _conventionalZone = 1;
        protected int _conventionalChannelOrGroup = 1;
        protected int _network = 1;
        protected string _matrixWorkgroupName = string.Empty;
        protected string _matrixZoneName = string.Empty;

        /// <summary>
        /// Return a brief descrption of the parameters.
        /// </summary>
        /// <returns></returns>
        protected abstract string GetBriefDescriptionParameters();

        /// <summary>
        /// Returns an array of values for serialisation.
        /// </summary>
        /// <returns></returns>
        protected abstract string[] GetValuesForSerialisation();

        /// <summary>
        /// Initializes a new instance of the <see cref="MatrixAssignmentMapping"/> class.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <param name="replaceWorkgroupName">Whether the workgroup name is replaced.</param>
        /// <param name="assignmentType">The assignment type.</param>
        public MatrixAssignmentMapping(string name, bool replaceWorkgroupName, uimpdm_matrixElementType_t assignmentType)
        {
            _name = name;
            _replaceWorkgroupName = replaceWorkgroupName;
            _type = assignmentType;
        }

        /// <summary>
        /// Converts a serialised description to the list of values that it contains.
        /// </summary>
        /// <param name="description">The serialised description.</param>
        /// <returns></returns>
        internal static string[] GetValuesFromDescription(string description)
        {
            if (string.IsNullOrEmpty(description))
                return null;

            description = description.Trim();
            // A value without surrounding quotes is returned whole as a single value, so
            // Deserialise sees fewer than three values and returns null.
            if (description.First() != '"' || description.Last() != '"')
            {
                return new string[] { description };
            }

            // Strip only the outer quotes before undoubling, so an escaped quote at either end of
            // the content survives. For example, "a""b" becomes a"b.
            description = description.Substring(1, description.Length - 2);

            // replace any "" with "
            description = description.Replace("\"\"", "\"");

            // Values are split on line feed (character 10) after the quotes are undoubled. A value
            // that itself contains a line feed therefore splits into two values.
            return description.Split(Strings.Chr(10));
        }

        /// <summary>
        /// Combines values to a single string.
        /// </summary>
        /// <param name="values">The values.</param>
        /// <returns></returns>
        internal static string CombineValuesToSingleString(params string[] values)
        {
            StringBuilder result = new StringBuilder();
            bool firstValue = true;

            result.Append("\"");
            foreach (string value in values)
            {
                if (firstValue)
                {
                    firstValue = false;
                }
                else
                {
                    // Line feed goes between values only, never after the last one, so splitting
                    // gives back exactly the same number of values.
                    result.Append(Strings.Chr(10));
                }

                // Doubling embedded quotes lets GetValuesFromDescription undo this with a single
                // Replace. Line feeds inside a value are not escaped.
                result.Append(value.Replace("\"", "\"\""));
            }

            result.Append("\"");
            return result.ToString();
        }

        private string GetTypeString()
        {
            // The type text comes from looking up the enum member name in the resources.
            // GetTypeFromString must compare against the same lookup, or the value will not
            // round-trip.
            return Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), _type));
        }

        /// <summary>
        /// Gets the type from string.
        /// </summary>
        /// <param name="typeString">The type string.</param>
        /// <returns></returns>
        private static uimpdm_matrixElementType_t GetTypeFromString(string typeString)
        {
            if (typeString == Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)))
            {
                return uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP;
            }

            if (typeString == Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)))
            {
                return uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL;
            }

            if (typeString == Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING)))
            {
                return uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING;
            }

            if (typeString == Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL)))
            {
                return uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL;
            }

            if (typeString == Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP)))
            {
                return uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP;
            }

            if (typeString == Resources.ResourceManager.GetString(Enum.GetName(typeof(uimpdm_matrixElementType_t), uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)))
            {
                return uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK;
            }

            // Only the six types listed above can be read back; any other text throws here.
            // Deserialise catches this and returns null.
            throw new ArgumentOutOfRangeException("typeString", typeString, NotTranslated.InvalidAssignmentType);
        }

        /// <summary>
        /// Gets a brief description of this Assignment.
        /// </summary>
        /// <returns></returns>
        public string GetBriefDescription()
        {
            if (!string.IsNullOrEmpty(this.Name))
            {
                return this.Name;
            }
            else
            {
                // When the name is empty, the description is built from the subclass parameters,
                // with the localised type name in brackets.
                return string.Format(Resources.Tk0SpaceTk1InBracket, this.GetBriefDescriptionParameters(), GetTypeString());
            }
        }

        const int TypeIndex = 0;
        const int NameIndex = 1;
        const int ReplaceWorkgroupNameIndex = 2;
        const int FirstParameterIndex = 3;

        /// <summary>
		/// Serialises this instance into a string.
		/// </summary>
		/// <returns>The serialized string.</returns>
		public string Serialise()
        {
            List<string> values = new List<string>();
            // The loop with a switch emits the three header values in index order. Adding a header
            // field means updating the constants, this loop, FirstParameterIndex and every offset
            // in Deserialise.
            for (int index = TypeIndex; index <= ReplaceWorkgroupNameIndex; ++index)
            {
                switch (index)
                {
                    case TypeIndex:
                        values.Add(GetTypeString());
                        break;

                    case NameIndex:
                        values.Add(this.Name);
                        break;

                    case ReplaceWorkgroupNameIndex:
                        if (ReplaceWorkgroupName)
                        {
                            values.Add(string.Format(Resources.ReplaceWorkgroupNameIs_Tk0_, Resources.True.ToUpperInvariant()));
                        }
                        else
                        {
                            values.Add(string.Format(Resources.ReplaceWorkgroupNameIs_Tk0_, Resources.False.ToUpperInvariant()));
                        }

                        break;
                }

            }

            // Subclass values follow the header, starting at FirstParameterIndex, which is 3.
            values.AddRange(this.GetValuesForSerialisation());
            return CombineValuesToSingleString(values.ToArray());
        }

        /// <summary>
        /// Deserialises a string into an instance of this type.
        /// </summary>
        /// <param name="serialisedString">The serialised string.</param>
        /// <returns>
        /// A new instance of MatrixAssignmentMapping representing by the serialsed string, else null if the serialised
        /// string did not represent this type of class.
        /// </returns>
        /// <remarks>
        /// This method will never throw an exception. A null is returned if the string is incorrectly formatted.
        /// </remarks>
        public static MatrixAssignmentMapping Deserialise(string serialisedString)
        {
            string[] values = GetValuesFromDescription(serialisedString);
            // Three values are needed for the header alone. Each case below then checks its own
            // parameter count before indexing.
            if (values == null || (values.Count() < 3))
            {
                return null;
            }

            try
            {
                // The type is stored as its localised resource text, so a value saved under one UI
                // language throws here under another. The catch then turns that into null.
                uimpdm_matrixElementType_t assignmentType = GetTypeFromString(values[TypeIndex]);
                string name = values[NameIndex];
                // The stored text is a localised "replace workgroup name is TRUE/FALSE" sentence,
                // so this only checks that the localised word for true appears, ignoring case. If
                // the false wording contains that word, it will read as true.
                bool replaceWorkgroupName = CommonGlobals.ContainsIgnoreCaseInvariant(values[ReplaceWorkgroupNameIndex], Resources.True);

                switch (assignmentType)
                {
                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL:
                        if (values.Count() < 3 + 2)
                        {
                            return null;
                        }

                        // Individuals serialise num, prefix, ident, so values[3] is num, while the
                        // constructor takes prefix, ident, num. The indexes are deliberately
                        // crossed.
                        return new IndividualMatrixAssignmentMapping(name, replaceWorkgroupName, Convert.ToInt32(values[4]), Convert.ToInt32(values[5]), Convert.ToInt32(values[3]));

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING:
                        if (values.Count() < 3 + 1)
                        {
                            return null;
                        }

                        return new DialStringMatrixAssignmentMapping(name, replaceWorkgroupName, values[3]);

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK:
                        if (values.Count() < 3 + 3)
                        {
                            return null;
                        }

                        return new NetworkMatrixAssignmentMapping(name, replaceWorkgroupName, Convert.ToInt32(values[3]), values[4], values[5]);

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP:
                        if (values.Count() < 3 + 2)
                        {
                            return null;
                        }

                        bool radioControlledGroupAffiliation = false;

                        // The affiliation flag is optional, so a value saved with only num, prefix
                        // and ident still loads with the flag false. A seventh value must parse
                        // with Convert.ToBoolean, or the catch returns null.
                        if (values.Count() > 3 + 3)
                        {
                            radioControlledGroupAffiliation = Convert.ToBoolean(values[6]);
                        }

                        // Same crossed order as individuals: values[3] is num, values[4] prefix,
                        // values[5] ident.
                        return new GroupMatrixAssignmentMapping(name, replaceWorkgroupName, Convert.ToInt32(values[4]), Convert.ToInt32(values[5]), Convert.ToInt32(values[3]), radioControlledGroupAffiliation);

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL:
                        if (values.Count() < 3 + 2)
                        {
                            return null;
                        }

                        return new ConventionalChannelMatrixAssignmentMapping(name, replaceWorkgroupName, Convert.ToInt32(values[3]), Convert.ToInt32(values[4]));
                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP:
                        if (values.Count() < 3 + 2)
                        {
                            return null;
                        }

                        return new ConventionalGroupMatrixAssignmentMapping(name, replaceWorkgroupName, Convert.ToInt32(values[3]), Convert.ToInt32(values[4]));

                    default:
                        return null;
                }
            }

            // Never want to throw an exception from this method.
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Gets the name of this assignment that is used if this assignment is choosen.
        /// </summary>
        public virtual string Name
        {
            get { return _name; }
        }
        private string _name;

        /// <summary>
        /// Gets this assignment's type.
        /// </summary>
        public virtual uimpdm_matrixElementType_t AssignmentType
        {
            get { return _type; }
        }

        /// <summary>
        /// Gets whether the Workgroup name should be replaced with the current workgroup when the mapping is applied.
        /// </summary>
        public virtual bool ReplaceWorkgroupName
        {
            get { return _replaceWorkgroupName; }
        }

        private bool _replaceWorkgroupName;
        private uimpdm_matrixElementType_t _type;

        /// <summary>
        /// Gets the individual's number.
        /// </summary>
        /// <value>The individual.</value>
        public virtual int Num
        {
            get { return _num; }
        }
        protected int _num;

        /// <summary>
        /// Gets the individual's prefix.
        /// </summary>
        /// <value>The prefix.</value>
        public virtual int Prefix
        {
            get { return _prefix; }
        }
        protected int _prefix;

        /// <summary>
        /// Gets the individual's identifier.
        /// </summary>
        /// <value>The ident.</value>
        public virtual int Ident
        {
            get { return _ident; }
        }
        protected int _ident;

        /// <summary>
        /// Gets whether this instance is a radio controlled group affliation.
        /// </summary>
        public virtual bool RadioControlledGroupAffliation
        {
            get { return _radioControlledGroupAffiliation; }
        }
        protected bool _radioControlledGroupAffiliation;

        /// <summary>
        /// Gets the dial string.
        /// </summary>
        public virtual string DialString
        {
            get { return _dialString; }
        }

        /// <summary>
        /// Gets the conventional zone.
        /// </summary>
        public virtual int ConventionalZone
        {
            get { return _conventionalZone; }
        }

        /// <summary>
        /// Gets the conventional channel or group.
        /// </summary>
        public virtual int ConventionalChannelOrGroup
        {
            get { return _conventionalChannelOrGroup; }
        }

        /// <summary>
        /// Gets the network.
        /// </summary>
        public virtual int Network
        {
            get { return _network; }
        }

        /// <summary>
        /// Gets the matrix workgroup name.
        /// </summary>
        public virtual string MatrixWorkgroupName
        {
            get { return _matrixWorkgroupName; }
        }

        /// <summary>
        /// Gets the matrix zone name.
        /// </summary>
        public virtual string MatrixZoneName
        {
            get { return _matrixZoneName; }
        }
    }

    /// <summary>
    /// Contains a mapping between a matrix entry and a conventional radiog.
    /// </summary>
    public abstract class ConventionalMatrixAssignmentMapping : MatrixAssignmentMapping
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ConventionalMatrixAssignmentMapping"/> class.
        /// </summary>
        /// <param name="zone">The zone.</param>
        /// <param name="channelOrGroup">The channel or group.</param>
        public ConventionalMatrixAssignmentMapping(string name, bool replaceWorkgroupName, int zone, int channelOrGroup, uimpdm_matrixElementType_t type) : base(name, replaceWorkgroupName, type)
        {
            _conventionalZone = zone;
            _conventionalChannelOrGroup = channelOrGroup;
        }

        /// <summary>
        /// Returns an array of values for serialisation.
        /// </summary>
        /// <returns></returns>
        protected override string[] GetValuesForSerialisation()
        {
            List<string> values = new List<string>();
            // Zone comes first, then channel or group. Deserialise reads values[3] as zone and
            // values[4] as channel or group.
            values.Add(this._conventionalZone.ToString());
            values.Add(this._conventionalChannelOrGroup.ToString());
            return values.ToArray();
        }

        /// <summary>
        /// Return a brief descrption of the parameters.
        /// </summary>
        /// <returns></returns>
        protected override string GetBriefDescriptionParameters()
        {
            return string.Format(Resources.Tk0_Dash_Tk1, _conventionalZone, _conventionalChannelOrGroup);
        }
    }

    /// <summary>
    /// A type of ConventionalMatrixAssignmentMapping for conventional channels.
    /// </summary>
    public class ConventionalChannelMatrixAssignmentMapping : ConventionalMatrixAssignmentMapping
    {
        public ConventionalChannelMatrixAssignmentMapping(string name, bool replaceWorkgroupName, int zone, int channel)
            : base(name, replaceWorkgroupName, zone, channel,
                uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL)
        {
        }
    }

    /// <summary>
    /// A type of ConventionalMatrixAssignmentMapping for conventional groups.
    /// </summary>
    public class ConventionalGroupMatrixAssignmentMapping : ConventionalMatrixAssignmentMapping
    {
        public ConventionalGroupMatrixAssignmentMapping(string name, bool replaceWorkgroupName, int zone, int channel)
            : base(name, replaceWorkgroupName, zone, channel,
                uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP)
        {
        }
    }

    /// <summary>
    /// Contains a mapping between a matrix entry and a dial string.
    /// </summary>
    public class DialStringMatrixAssignmentMapping : MatrixAssignmentMapping
    {
        protected override string[] GetValuesForSerialisation()
        {
            List<string> values = new List<string>();
            // A null dial string would throw inside CombineValuesToSingleString when Serialise is
            // called.
            values.Add(this._dialString);
            return values.ToArray();
        }


        protected override string GetBriefDescriptionParameters()
        {
            return _dialString;
        }

        public DialStringMatrixAssignmentMapping(string name, bool replaceWorkgroupName, string dialString)
            : base(name, replaceWorkgroupName, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING)
        {
            _dialString = dialString;
        }
    }

    /// <summary>
    /// Contains a mapping between a matrix entry and a Group.
    /// </summary>
    public class GroupMatrixAssignmentMapping : MatrixAssignmentMapping
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="GroupMatrixAssignmentMapping"/> class.
        /// </summary>
        /// <param name="prefix">The prefix.</param>
        /// <param name="ident">The ident.</param>
        /// <param name="num">The num.</param>
        public GroupMatrixAssignmentMapping(string name, bool replaceWorkgroupName, int prefix, int ident, int num, bool radioControlledGroupAffliation) : base(name, replaceWorkgroupName, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
        {
            _prefix = prefix;
            _ident = ident;
            _num = num;
            _radioControlledGroupAffiliation = radioControlledGroupAffliation;
        }

        /// <summary>
        /// Returns an array of values for serialisation.
        /// </summary>
        /// <returns></returns>
        protected override string[] GetValuesForSerialisation()
        {
            List<string> values = new List<string>();
			values.Add(this._num.ToString());
			values.Add(this._prefix.ToString());
			values.Add(this._ident.ToString());
			values.Add(this._radioControlledGroupAffiliation.ToString());

            return values.ToArray();
        }

        /// <summary>
        /// Return a brief descrption of the parameters.
        /// </summary>
        /// <returns></returns>
        protected override string GetBriefDescriptionParameters()
        {
            // A num of 0 means the value is shown as prefix-ident. Any other num is shown on its
            // own as three digits.
            if (this._num == 0)
            {
                return string.Format(Resources.ThreeDigitsIncludingLeadingZeros_Dash_FourDigitsIncludingLeadingZeros, this._prefix, this._ident);
            }
            else
            {
                return string.Format(Resources.ThreeDigitsIncludingLeadingZeros, this._num);
            }
        }
    }

    /// <summary>
    /// Contains a mapping between a matrix entry and an individual.
    /// </summary>
    public class IndividualMatrixAssignmentMapping : MatrixAssignmentMapping
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="IndividualMatrixAssignmentMapping"/> class.
        /// </summary>
        /// <param name="prefix">The prefix.</param>
        /// <param name="ident">The ident.</param>
        /// <param name="num">The num.</param>
        public IndividualMatrixAssignmentMapping(string name, bool replaceWorkgroupName, int prefix, int ident, int num) : base(name, replaceWorkgroupName, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
        {
            _prefix = prefix;
            _ident = ident;
            _num = num;
        }

        /// <summary>
        /// Returns an array of values for serialisation.
        /// </summary>
        /// <returns></returns>
        protected override string[] GetValuesForSerialisation()
        {
            List<string> values = new List<string>();
            values.Add(this._num.ToString());
            values.Add(this._prefix.ToString());
            values.Add(this._ident.ToString());
            return values.ToArray();
        }

        /// <summary>
        /// Return a brief descrption of the parameters.
        /// </summary>
        /// <returns></returns>
        protected override string GetBriefDescriptionParameters()
        {
            // Same rule as for groups: a num of 0 means the value is shown as prefix-ident,
            // otherwise num alone.
            if (this._num == 0)
            {
                return string.Format(Resources.ThreeDigitsIncludingLeadingZeros_Dash_FourDigitsIncludingLeadingZeros, this._prefix, this._ident);
            }
            else
            {
                return string.Format(Resources.ThreeDigitsIncludingLeadingZeros, this._num);
            }
        }
    }

    /// <summary>
    /// Contains a mapping between a matrix entry and a Network radio.
    /// </summary>
    public class NetworkMatrixAssignmentMapping : MatrixAssignmentMapping
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NetworkMatrixAssignmentMapping"/> class.
        /// </summary>
        /// <param name="networkId">The network.</param>
        /// <param name="workgroupName">Name of the matrix workgroup.</param>
        /// <param name="zoneName">Name of the matrix zone.</param>
        public NetworkMatrixAssignmentMapping(string name, bool replaceWorkgroupName, int networkId, string workgroupName, string zoneName) : base(name, replaceWorkgroupName, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
        {
            this._network = networkId;
            this._matrixWorkgroupName = workgroupName;
            this._matrixZoneName = zoneName;
        }

        /// <summary>
        /// Returns an array of values for serialisation.
        /// </summary>
        /// <returns></returns>
        protected override string[] GetValuesForSerialisation()
        {
            List<string> values = new List<string>();
            // Network, workgroup and zone names are stored in this order, matching values[3], [4]
            // and [5] in Deserialise.
            values.Add(this._network.ToString());
            values.Add(this._matrixWorkgroupName);
            values.Add(this._matrixZoneName);
            return values.ToArray();
        }

        /// <summary>
        /// Return a brief descrption of the parameters.
        /// </summary>
        /// <returns></returns>
        protected override string GetBriefDescriptionParameters()
        {
            return string.Format(Resources.Tk0_Dash_Tk1_Dash_Tk2, _network, _matrixWorkgroupName, _matrixZoneName);
        }
    }
}
