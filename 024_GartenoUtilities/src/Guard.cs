/*
 * Argument checks that throw a standard exception when a condition fails and otherwise return
 * silently. Out-of-range values raise ArgumentOutOfRangeException and nulls raise
 * ArgumentNullException. Empty strings and unassignable types raise ArgumentException, and a set
 * disposed flag raises ObjectDisposedException.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garteno.Utilities
{
    public static class Guard
    {
        public static void ArgumentInRange<T>(T value, Range<T> validRange, string argumentName) where T : IComparable
        {
            var min = validRange.Min;
            // Both bounds are inclusive: for a range with Min 1 and Max 10, the values 1 and 10
            // pass and 11 throws.
            if (min.CompareTo(value) > 0 || validRange.Max.CompareTo(value) < 0)
	        {
                throw new ArgumentOutOfRangeException(argumentName);
            }
        }

        public static void ArgumentInRange<T>(T value, IEnumerable<T> validRange, string argumentName) where T : IComparable
        {
            // Membership uses LINQ Contains, so equality decides, not ordering; the IComparable
            // constraint plays no part here.
            if (!validRange.Contains(value))
            {
                throw new ArgumentOutOfRangeException(argumentName);
            }
        }

        public static void ArgumentInRange<T>(T value, string argumentName, params T[] args) 
        {
            if (!args.Contains(value))
            {
                throw new ArgumentOutOfRangeException(argumentName);
            }
        }

        public static void ArgumentInEnum<T>(T value, string argumentName)
        {
            // Enum.IsDefined throws ArgumentException when T is not an enum type. It also rejects
            // combined flag values such as A | B that have no named member of their own.
            if (!Enum.IsDefined(typeof(T),value))
            {
                throw new ArgumentOutOfRangeException(argumentName);
            }
        }

        public static void ArgumentNotEqualTo<T>(T value, T forbidden, string argumentName) where T : IComparable
        {
            if (value.CompareTo(forbidden) == 0)
            {
                throw new ArgumentOutOfRangeException(argumentName);
            }
        }

        /// <summary>
        /// The threshold comes first in the argument order. The method throws when value is below
        /// threshold, so threshold 5 with value 3 throws and value 5 passes.
        /// </summary>
        public static void ArgumentGreaterThanOrEqualTo<T>(T threshold, T value, string argumentName) where T : IComparable
        {
            ArgumentGreaterThanOrEqualTo(threshold, value, argumentName, string.Empty);
        }

        public static void ArgumentGreaterThanOrEqualTo<T>(T threshold, T value, string argumentName, string message) where T : IComparable
        {
            if (value.CompareTo(threshold) < 0)
            {
                throw new ArgumentOutOfRangeException(argumentName, message);
            }
        }

        public static void ArgumentNotNull(object value, string argumentName)
        {
            if (value == null)
            {
                throw new ArgumentNullException(argumentName);
            }
        }

        public static void ArgumentNotNullOrEmptyString(string argumentValue, string argumentName)
        {
            ArgumentNotNull(argumentValue, argumentName);

            // Strings made only of whitespace have a nonzero length and pass.
            if (argumentValue.Length == 0)
            {
                throw new ArgumentException("Value cannot be null or an empty string.", argumentName);
            }
        }

        public static void CanBeAssigned(Type typeToAssign, Type targetType, string argumentName)
        {
            // Passes when typeToAssign is targetType itself, derives from it or implements it. The
            // only difference between the two messages is whether targetType is an interface.
            if (!targetType.IsAssignableFrom(typeToAssign))
            {
                if (targetType.IsInterface)
                {
                    throw new ArgumentException(string.Format("Type {0} does not implement required interface {1}",
                        typeToAssign, targetType),argumentName);
                }
                throw new ArgumentException(string.Format("Type {0} is not of required type {1}",
                    typeToAssign, targetType),argumentName);
            }
        }

        public static void IsDisposed(bool disposed, string objectName)
        {
            if (disposed)
            {
                throw new ObjectDisposedException(objectName);
            }

        }
    }
}
