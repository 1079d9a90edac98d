/*
 * Carries the outcome of a validation: success, cancellation, an error message, whether to show
 * it, and a typed result. Static factories build the common cases. The non-generic subclass fixes
 * the result to null and caches its success and cancel instances. Deriving from MarshalByRefObject
 * makes instances pass by reference across application domain boundaries.
 */
using System;

namespace Garteno.Utilities
{
    public class ValidationResult<T> : MarshalByRefObject
    {
        /// <summary>
        /// Defaults to not cancelled, with the message shown.
        /// </summary>
        public ValidationResult(bool successful, string errorMessage, T result)
            : this(successful, errorMessage, result, false, true)
        {
        }

        /// <summary>
        /// Chains with the message shown.
        /// </summary>
        public ValidationResult(bool successful, string errorMessage, T result, bool cancelled)
            : this(successful, errorMessage, result, cancelled, true)
        {
            Successful = successful;
            Cancelled = cancelled;
            ErrorMessage = errorMessage;
            Result = result;
        }

        public ValidationResult(bool successful, string errorMessage, T result, bool cancelled, bool showErrorMessage)
        {
            Successful = successful;
            Cancelled = cancelled;
            ErrorMessage = errorMessage;
            Result = result;
            ShowErrorMessage = showErrorMessage;
        }

        public static ValidationResult<T> Success(T result)
        {
            return new ValidationResult<T>(true, string.Empty, result);
        }

        public static ValidationResult<T> Cancel()
        {
            // Cancel counts as successful, so checking Successful alone does not tell a cancel
            // from a success.
            return new ValidationResult<T>(true, string.Empty, default(T), true);
        }

        public static ValidationResult<T> Failure(string errorMessage)
        {
            return new ValidationResult<T>(false, errorMessage, default(T));
        }

        public static ValidationResult<T> FailureDontShowErrorMessage(string errorMessage)
        {
            // Only this factory sets ShowErrorMessage to false.
            return new ValidationResult<T>(false, errorMessage, default(T), false, false);
        }

        /// <summary>
        /// Setters are private, so a result is fixed once built, which lets the cached instances
        /// below be shared.
        /// </summary>
        public bool Successful { get; private set; }
        public bool Cancelled { get; private set; }
        public string ErrorMessage { get; private set; }
        public bool ShowErrorMessage { get; private set; }
        public T Result { get; private set; }
    }

    public class ValidationResult : ValidationResult<object>
    {
        public ValidationResult(bool successful, string errorMessage, bool cancelled, bool showErrorMessage)
            : base(successful, errorMessage, null, cancelled, showErrorMessage)
        {
        }

        public ValidationResult(bool successful, string errorMessage, bool cancelled) : base(successful, errorMessage, null, cancelled, true)
        {
        }

        /// <summary>
        /// Constructors chain down to the base with a null result, no cancel and the message shown
        /// unless stated otherwise.
        /// </summary>
        public ValidationResult(bool successful, string errorMessage) : this(successful, errorMessage, false)
        {
        }

        public ValidationResult(bool successful) : this(successful, string.Empty)
        {
        }

        /// <summary>
        /// Created lazily on first request, then returned to every later caller.
        /// </summary>
        private static ValidationResult _success;
        private static ValidationResult _cancel;

        /// <summary>
        /// Has no new modifier because it takes no parameter, so it overloads, rather than hides,
        /// the base Success(T).
        /// </summary>
        public static ValidationResult Success()
        {
            if (_success == null)
            {
                _success = new ValidationResult(true);
            }

            return _success;
        }

        /// <summary>
        /// Hides the base factory so the non-generic type is returned.
        /// </summary>
        public static new ValidationResult Cancel()
        {
            if (_cancel == null)
            {
                _cancel = new ValidationResult(true, string.Empty, true);
            }
            return _cancel;
        }

        public static new ValidationResult Failure(string errorMessage)
        {
            // A fresh instance is built on each call, since the message varies.
            return new ValidationResult(false, errorMessage);
        }

        public static new ValidationResult FailureDontShowErrorMessage(string errorMessage)
        {
            return new ValidationResult(false, errorMessage, false, false);
        }
    }
}
