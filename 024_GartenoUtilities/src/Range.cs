/*
 * Inclusive range over comparable values, where a null bound means no limit, with a cached text
 * form and a check that throws for values outside the range.
 */
using System;
using Garteno.Utilities;

namespace Garteno.Utilities
{
	public class Range <T>  where T : IComparable
	{
		public Range (T min, T max) : this (string.Empty, min, max)
		{
		}

		public Range (string description, T min, T max)
		{
			this.m_min = min;
			this.m_max = max;
			this.m_description = description;
		}

		private T m_min = default(T);

		public T Min
		{
			get
			{
				return this.m_min;
			}
		}

		private T m_max = default(T);

		public T Max
		{
			get
			{
				return this.m_max;
			}
		}

		private string m_description;

		public string Description
		{
			get
			{
				return this.m_description;
			}
		}

		private string m_toString = null;

		public override string ToString()
		{
			// Bounds and description never change after construction, so the text is built once
			// and reused.
			if (this.m_toString == null)
			{
				string minString = (this.m_min == null) ? "*" : this.m_min.ToString ();
				string maxString = (this.m_max == null) ? "*" : this.m_max.ToString ();
				this.m_toString = this.m_description + " [" + minString + ".." + maxString + "]";
			}
			return this.m_toString;
		}

		private static Range<IComparable> m_unlimited = null;

		/// <summary>
		/// Lazily creates one shared range with both bounds null, so Includes accepts every value.
		/// </summary>
		public static Range<IComparable> Unlimited() 
		{
			if (m_unlimited == null) 
			{
				m_unlimited = new Range<IComparable>(null, null);
			}

			return m_unlimited;
		}

		/// <summary>
		/// Both bounds are inclusive: for Range(1, 10), 10 passes and 11 fails.
		/// </summary>
		public bool Includes (T value)
		{
			bool success = true;
			if (this.m_min != null) 
			{
				success = success &&(value.CompareTo (this.m_min) >= 0);
			}

			if (this.m_max != null)
			{
				success = success &&(value.CompareTo (this.m_max) <= 0);
			}

			return success;
		}

		/// <summary>
		/// Throws ArgumentOutOfRangeException whenever Includes returns false.
		/// </summary>
		public void Validate (T value)
		{
			if (!this.Includes (value)) 
			{
				throw new System.ArgumentOutOfRangeException ("Valid range is from " + this.m_min + " to " + this.m_max, this.m_description);
			}
		}
	}
}
