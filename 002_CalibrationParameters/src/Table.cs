/*
 * A named collection of parameters keyed by string. It can look up every parameter's value for one
 * hardware id and version, and can validate all of its parameters into a single result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CalibrationParameters.Properties;
using Garteno.Utilities;

namespace CalibrationParameters
{
    public class Table : Dictionary<string, Parameter>
    {
        public string Name { get; private set; }

        public Table(string name)
        {
            Name = name;
        }

        public Dictionary<string, string> GetValues(string hardwareId, uint version)
        {
            // Parameters whose GetValue returns null for this hardware id and version are left out
            // of the result.
            var values = 
                from parameter in Values 
                    select new { parameter, value = parameter.GetValue(hardwareId, version) } into c
                    where c.value != null
                    select new { ParameterName = c.parameter.Name, Value = c.value };

            // The result is keyed by each parameter's Name rather than by its dictionary key.
            // ToDictionary throws if two parameters share a Name.
            return values.ToDictionary(p => p.ParameterName, p=> p.Value);
        }

        public ValidationResult Validate()
        {
            // Each parameter receives an error template already filled in with the table name and
            // the parameter name. Only the messages of failing parameters are kept.
            var errors = from parameter in Values
                         select new { parameter, result = parameter.Validate(string.Format(Resources.Table_Parameter_Error_, Name, parameter.Name)) } into c
                         where !c.result.Successful
                         select c.result.ErrorMessage;

            // The failure messages are joined one per line.
            if (errors.Any()) return ValidationResult.Failure(string.Join(Environment.NewLine, errors));

            return ValidationResult.Success();
        }
    }
}
