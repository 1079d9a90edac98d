/*
 * EventArgs subclass that carries one typed value in Data; the parameterless constructor leaves it
 * at its default.
 */
using System;

namespace Garteno.Utilities
{
    public class EventArgs<T> : EventArgs
    {
        public T Data
        {
            get;
            set;
        }

        public EventArgs(T data)
        {
            Data = data;
        }

        public EventArgs()
        {
        }
    }
}
