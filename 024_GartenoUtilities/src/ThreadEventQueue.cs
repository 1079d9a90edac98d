using System;
using System.Collections.Generic;
using System.Threading;
using log4net;
using Garteno.Utilities.Instrumentation;

namespace Garteno.Utilities
{
	/// <summary>
	/// Implements a simple thread based St queue that
	/// provides the capability to push and pop items from a 
	/// <c cref="SynchronisedQueue<T>"/> queue. 
	/// </summary>
    /// <remarks>The <c cref="SynchronisedQueue<T>"/> is used for thread synchronisation.
    /// </remarks>
    /// <typeparam name="T">The type stored in the queue.</typeparam>
	public class ThreadEventQueue<T>: IThreadEventQueue<T>, IDisposable
	{
		private SynchronisedQueue<T> _data = null;
		private Thread _thread = null;
        private Func<T, int> _processItem;
        private bool _terminated = false;

        public ThreadEventQueue(string name, Func<T, int> processItem): this(name, processItem, (IComparer<T>)null)
        {
        }

        public ThreadEventQueue(string name, Func<T, int> processItem, IComparer<T> comparer)
            : this(name, processItem, comparer, null)
        {
        }

        public ThreadEventQueue(string name, Func<T, int> processItem, 
            IQueueInstrumentation instrumentation)
            : this(name, processItem, null, instrumentation)
        {
        }

        private int _waitTime = -1;
        private ManualResetEvent _sleepInterupt = new ManualResetEvent(false);

		/// <summary>
		/// ThreadQueue constructor.
		/// Instantiates the queue, initialises and starts
		/// the queue consumer thread.
		/// </summary>
		public ThreadEventQueue(string name, Func<T, int> processItem, IComparer<T> comparer,
            IQueueInstrumentation instrumentation)
		{
			 _thread = new Thread(ServiceQueue);
			_thread.Name = name + " " + _thread.ManagedThreadId;
			_thread.IsBackground = true;
            _data = new SynchronisedQueue<T>(_thread.Name, comparer, instrumentation);
            _processItem = processItem;
            _terminated = false;
			_thread.Start();
		}

        public int WarningThreashold
        {
            get
            {
                return _data.WarningThreshold;
            }
            set
            {
                _data.WarningThreshold = value;
            }
        }

		public int WaitTime
		{
			get
			{
				return _waitTime;
			}
			set
			{
				_waitTime = value;
			}
		}

		private void ServiceQueue()
		{
            while (!_terminated)
            {
                T item = _data.Dequeue(_waitTime);
                if (item != null && !_terminated)
                {
                    int waitTime = _processItem(item);
                    if (waitTime > 0)
                    {
                        Sleep(waitTime);
                    }
                }
            }
		}

        /// <summary>
        /// Terminates the queue. Once terminated no items will be dequeued.
        /// </summary>
        public void Terminate()
        {
            _terminated = true;
        }

        private void Sleep(int milliseconds)
        {
            _sleepInterupt.Reset();
            _sleepInterupt.WaitOne(milliseconds, false);
        }

        /// <summary>
        /// Wakes up the queue after a sleep.
        /// </summary>
        public void Wakeup()
        {
            _sleepInterupt.Set();
        }

		/// <summary>
		/// Adds an item to the queue and will raise an event to anyone waiting.
		/// </summary>
		/// <param name="item">The item to be added.</param>
		public void Enqueue(T item)
		{
			_data.Enqueue(item);
		}

		/// <summary>
		/// Peeks at item in the front of the queue.
		/// </summary>
		public T Peek()
		{
			return _data.Peek();
		}

        /// <summary>
        /// Immediately removes all the queued items.
        /// </summary>
        public void Clear()
        {
            _data.Clear();
        }

		/// <summary>
		/// Determines if the specified item is in the queue.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <returns>true if the specified item exists; otherwise, false.
        /// </returns>
        public bool Exists(Predicate<T> match)
		{
			return _data.Exists(match);
		}

		/// <summary>
		/// Gets the size of the queue.
		/// </summary>
		/// <value>The size.</value>
		public int Size()
		{
			return _data.Size();
		}

        /// <summary>
        /// The tag for the queue. This is used associate the queue with an instrumentation count.
        /// </summary>
        public string Tag
        {
            get
            {
                if (_data != null)
                {
                    return _data.Tag;
                }
                return string.Empty;
            }
            set
            {
                if (_data != null)
                {
                    _data.Tag = value;
                }
            }
        }

        /// <summary>
        /// The instance for the queue. This is used associate the queue with an instrumentation count.
        /// </summary>
        public string Instance
        {
            get
            {
                if (_data != null)
                {
                    return _data.Instance;
                }
                return string.Empty;
            }
            set
            {
                if (_data != null)
                {
                    _data.Instance = value;
                }
            }
        }


        public T FindAndRemoveFirst(Predicate<T> match)
        {
            return _data.FindAndRemoveFirst(match);
        }

        #region IDisposeable

        #region Public Members

        /// <summary>
        /// Stops the queue consumer thread and releases the resources used by
        /// the <see cref="ThreadEventQueue&lt;T&gt;"/>.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion   Public Members

        #region Protected Members

        /// <summary>
        /// Gets a value indicating whether this instance is disposed.
        /// </summary>
        protected bool Disposed
        {
            get;
            private set;
        }

        /// <summary>
        /// Disposes the specified disposing.
        /// </summary>
        /// <param name="disposing">if set to <c>true</c> [disposing].</param>
        protected virtual void Dispose(Boolean disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    if (_thread != null)
                    {
                        _terminated = true;
                        _data.Cancel();
                        _thread.Join();
                        _thread = null;
                    }
                }
                Disposed = true;
            }
        }

        #endregion Protected Members

        #endregion IDisposeable
	}
}
