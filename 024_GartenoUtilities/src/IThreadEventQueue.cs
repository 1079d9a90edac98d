/*
 * Declares a disposable typed queue with enqueue, peek, predicate search and removal, size and
 * clearing. It adds wait time, warning threshold, wakeup and terminate controls, labelled by tag
 * and instance.
 */
using System;

namespace Garteno.Utilities
{
    public interface IThreadEventQueue<T> : IDisposable
    {
        void Clear();
        void Enqueue(T item);
        bool Exists(Predicate<T> match);
        T FindAndRemoveFirst(Predicate<T> match);
        string Instance { get; set; }
        T Peek();
        int Size();
        string Tag { get; set; }
        void Terminate();
        int WaitTime { get; set; }
        void Wakeup();
        int WarningThreashold { get; set; }
    }
}
