/*
 * A named parameter definition that is itself the list of hardware ids it applies to. It also
 * holds FAT definitions and a TestEngId that falls back to Name.
 */
using System.Collections.Generic;
using CalibrationParameters.Properties;
using Garteno.Utilities;
using CalibrationParameters;

namespace CalibrationParameters
{
    public class ParameterDefinition : HardwareList<HardwareId>
    {
        private string _testEngId;

        public string Name { get; private set; }
        public string TestEngId
        {
            get
            {
                // Both a null and an empty id fall back to Name.
                if (string.IsNullOrEmpty(_testEngId))
                {
                    return Name;
                }

                return _testEngId;
            }
        }
        public List<FatDefinition> FatDefinitions { get; private set; }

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
}
