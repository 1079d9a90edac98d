/*
 * Immutable value pair exposing its two stored items as First and Second.
 */
namespace Garteno.Utilities
{
	public struct Pair <K, T>
	{
		public Pair (K k, T t)
		{
			this.m_K = k;
			this.m_T = t;
		}

		public K First
    {
      get { return m_K; }
    }

		public T Second
    {
      get { return m_T; }
    }

		K m_K;
		T m_T;
	}
}
