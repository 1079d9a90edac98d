/*
 * A named table maps keys to Parameters. It gathers every parameter's value for one hardware query
 * and validates all parameters together, with messages naming the table and parameter.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.CalibrationParametersReader.Properties;
using Garteno.Utilities;

namespace Garteno.CalibrationParametersReader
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
            // Parameters with no value for the query are skipped. Results are keyed by
            // Parameter.Name, not the dictionary key, and ToDictionary throws ArgumentException if
            // two parameters share a name.
            var values = Values
                         .Select(parameter => new { parameter, value = parameter.GetValue(hardwareId, version) })
                         .Where(c => c.value != null)
                         .Select(c => new { c.parameter.Name, c.value })
                         .ToDictionary(p => p.Name, p => p.value);
            // When no parameter matches, the result is null, not an empty dictionary.
            if (!values.Any())
            {
                return null;
            }

            return values;
        }

        public ValidationResult Validate()
        {
            // The query is deferred, so Any and Join each run the validations. Each failure's
            // message is already wrapped in a template naming the table and parameter.
            var errors = (from parameter in Values
                          let result = parameter.Validate(string.Format(Resources.Table_Parameter_Error_, Name, parameter.Name))
                          where !result.Successful
                          select result.ErrorMessage);
            if (errors.Any())
            {
                return ValidationResult.Failure(string.Join(Environment.NewLine, errors));
            }

            return ValidationResult.Success();
        }
    }
}
