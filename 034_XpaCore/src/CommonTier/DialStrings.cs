/*
 * Checks a dial string against fixed rules and returns a ValidationResult that carries the
 * resource message of the first rule broken. The overload that takes a messenger runs the same
 * checks, then turns a failure into an exclamation message box and false. With emergency duress
 * restrictions on, extra hash and star rules run before the general rules, so such strings can
 * hold no hash anywhere.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities;
using Types;

namespace XpaCore.CommonTier
{
    public class DialStrings
    {
        private const string _systemWideEmergencyDialString = "*1982";
        private const string _conferenceDialStringModifer = "*1*";
        private const string _broadcastDialStringModifer = "*11*";

        public virtual bool Validate(ITransMessage messenger, string value, bool allowEmptyString, bool emergencyDuressRestrictions)
        {
            ValidationResult validationResult = Validate(value, allowEmptyString, emergencyDuressRestrictions);
            if (!validationResult.Successful)
            {
                messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public virtual ValidationResult Validate(string value, bool allowEmptyString, bool emergencyDuressRestrictions)
        {
            if (emergencyDuressRestrictions)
            {
                if (value.Contains("#"))
                {
                    return ValidationResult.Failure(Resources.EmergencyDuressDialStringsCannotContainHash);
                }
                // A star is allowed only in the exact system-wide emergency constant or after a
                // leading conference or broadcast modifier: "*1*205" passes and "12*3" fails.
                if (value.Contains("*") && value != _systemWideEmergencyDialString && !value.StartsWith(_conferenceDialStringModifer) && !value.StartsWith(_broadcastDialStringModifer))
                {
                    return ValidationResult.Failure(Resources.EmergencyDuressDialStringsCanOnlyContainSpecificModifiers);
                }
            }

            // Empty input has already passed the duress checks, which find no hash or star in it,
            // so allowEmptyString alone decides it.
            if (string.IsNullOrEmpty(value))
            {
                return allowEmptyString ? ValidationResult.Success() : ValidationResult.Failure(Resources.DialStringsCannotBeEmpty);
            }
            if (value == "#")
            {
                return ValidationResult.Failure(Resources.DialStringsCannotBeOnlyHash);
            }
            // Hash may appear only as the first character: "#123" passes and "12#3" fails. A lone
            // hash was rejected just above.
            if (value.Substring(1, value.Length - 1).Contains("#"))
            {
                return ValidationResult.Failure(Resources.HashOnlyAllowedAtTheStartOfString);
            }

            return ValidationResult.Success();
        }
    }
}
