using System.Collections;
using System.Collections.Generic;
using System.Threading;
using log4net;
using Garteno.Utilities.Instrumentation;

namespace Garteno.Utilities
{
	/// <summary>
	/// Implements a simple thread based synchronized queue that
	/// provides the capability to push and pop items from a 
    /// thread synchronised queue.
	/// </summary>
    /// <remarks>This queue synchronises access to the data allowing it to be safely
    /// accessed from multiple theads.</remarks>
    /// <typeparam name="T">The type to store in the queue.</typeparam>
	public class SynchronisedQueue<T>
	{
        #region Private members
        private static readonly ILog _log = LogManager.GetLogger(
            "Garteno.Utilities.SynchronisedQueue");

        private IQueueInstrumentation _instrumentation;
        private volatile bool _cancelling = false;
        private List<T> _data;
        private IComparer<T> _comparer;
        private ManualResetEvent _waitHandle;
        private string _name;
        private int _warningThreshold;

        #endregion  Private members

        #region Constructors

        /// <summary>
        /// Constructs the <c cref="SynchronisedQueue<T>"/> object.
        /// </summary>
        /// <param name="name">Identifier to be used when logging from this queue.</param>
        public SynchronisedQueue(string name) : this(name, (IComparer<T>)null)
        {
        }

        /// <summary>
        /// Constructs the <c cref="SynchronisedQueue<T>"/> object.
        /// </summary>
        /// <param name="name">Identifier to be used when logging from this queue.</param>
        /// <param name="comparer">Uses this comparer to sort items inserted 
        /// into this queue</param>
        public SynchronisedQueue(string name, IComparer<T> comparer)
        {
            this._name = name;
            this._comparer = comparer;
            _data = new List<T>();
            _waitHandle = new ManualResetEvent(false);
        }

        /// <summary>
        /// Constructs the <c cref="SynchronisedQueue<T>"/> object.
        /// </summary>
        /// <param name="name">Identifier to be used when logging from this queue.</param>
        /// <param name="instrumentation">Receives the queue length as it changes.</param>
        public SynchronisedQueue(string name, IQueueInstrumentation instrumentation)
            : this(name, (IComparer<T>)null)
        {
            _instrumentation = instrumentation;
            UpdateInstrumentation();
        }

        /// <summary>
        /// Constructs the <c cref="SynchronisedQueue<T>"/> object.
        /// </summary>
        /// <param name="name">Identifier to be used when logging from this queue.</param>
        /// <param name="comparer">Uses this comparer to sort items inserted 
        /// into this queue</param>
        /// <param name="instrumentation">Receives the queue length as it changes.</param>
        public SynchronisedQueue(string name, IComparer<T> comparer, IQueueInstrumentation instrumentation)
            : this(name, comparer)
        {
            _instrumentation = instrumentation;
            UpdateInstrumentation();
        }

        #endregion Constructors

        #region Public Properties
        
        /// <summary>
        /// Setting a warning threshold is useful when trying to identify if a queue
        /// is being overburdened. This class will keep track of the amount of items
        /// in the queue, if it gets to the threshold a log message will be output.
        /// </summary>
        public int WarningThreshold
        {
            get
            {
                return _warningThreshold;
            }
            set
            {
                _warningThreshold = value;
            }
        }

        public string Name
        {
            get
            {
                return _name;
            }
        }

        #endregion Public Properties

        #region Public Methods

        /// <summary>
        /// Inserts an item to the back of the <c cref="SynchronisedQueue<T>"/>.
        /// </summary>
        /// <param name="item">An item to place in the queue.</param>
        public void Enqueue(T item)
        {
            lock (((ICollection)_data).SyncRoot)
            {
                int index = _data.Count;
                if (_comparer != null)
                {
                    index = _data.BinarySearch(item, _comparer);
                    if (index < 0)
                    {
                        index = ~index;
                    }
                }
                _data.Insert(index, item);
                _waitHandle.Set();

                if (_log.IsDebugEnabled)
                {
                    _log.DebugFormat( "{0}: Enqueue [{1}]: {2}", _name, index, item.ToString() );
                }

                if (_warningThreshold > 0 && _data.Count >= _warningThreshold)
                {
                    _log.WarnFormat("{0} has reached a size of {1}.", _name, _data.Count);
                }

                UpdateInstrumentation();
            }                
        }

        /// <summary>
        /// Inserts an item to the front of the <c cref="SynchronisedQueue<T>"/>.
        /// </summary>
        /// <param name="item">An item to place in the queue.</param>
        public void Push(T item)
        {
            if (_comparer != null)
            {
                throw new System.InvalidOperationException("Cannot push onto a sorted queue.");
            }
            lock (((ICollection)_data).SyncRoot)
            {
                _data.Insert(0, item);
                _waitHandle.Set();
                UpdateInstrumentation();
            }                
        }

        /// <summary>
        /// Gets and removes an item from the front of the queue.
        /// </summary>
        /// <returns>Returns an item from the front of the queue. If the queue is empty
        /// then the default for the type T is returned.</returns>
        public T Dequeue(int timeout)
        {
            T item = default(T);
            if (_waitHandle.WaitOne(timeout, false) && !_cancelling)
            {
                lock (((ICollection)_data).SyncRoot)
                {
                    item = _data[0];
                    _data.RemoveAt(0);

                    if (_data.Count == 0)
                    {
                        if (_log.IsDebugEnabled)
                        {
                            _log.DebugFormat("{0}: Queue empty.", _name);
                        }
                        _waitHandle.Reset();
                    }
                    UpdateInstrumentation();
                }
            }
            return item;
        }

        public void Cancel()
        {
            _cancelling = true;
            _waitHandle.Set();
        }

        /// <summary>
        /// Returns an item from the queue without removing it.
        /// </summary>
        /// <returns>Returns an item from the front of the queue. If the queue is empty
        /// then the default for the type T is returned.</returns>
        public T Peek()
        {
            T item = default(T);
            lock(((ICollection)_data).SyncRoot)
            {
                if (_data.Count > 0)
                {
                    item = _data[0];
                }
            }
            return item;
        }

        /// <summary>
        /// The <c cref="SynchronisedQueue<T>"/> size.
        /// </summary>
        /// <returns>The number of items in the queue.</returns>
        public int Size()
        {
            int size;
            lock (((ICollection)_data).SyncRoot)
            {
                size = _data.Count;
            }
            return size;
        }

        /// <summary>
        /// Removes all items from the queue.
        /// </summary>
        public void Clear()
        {
            lock (((ICollection)_data).SyncRoot)
            {
                _data.Clear();
                _waitHandle.Reset();
                if (_log.IsDebugEnabled)
                {
                    _log.DebugFormat( "{0}: Queue cleared.", _name );
                }
                UpdateInstrumentation();
            }
        }

        /// <summary>
        /// Determines if a particular item exists within the queue.
        /// </summary>
        /// <param name="item">The item.</param>
        /// <returns>true if the specified item exists; otherwise, false.
        /// </returns>
        public bool Exists(System.Predicate<T> match)
        {
            bool exists;
            lock (((ICollection)_data).SyncRoot)
            {
                exists = _data.Exists(match);
            }
            return exists;
        }

        /// <summary>
        /// Searches for an item in the queue and removes it. If more than one item exists returns the first found.
        /// </summary>
        /// <param name="item">The item.</param>
        /// <returns>The item if it was found in the queue, or null if not.</returns>
        public T FindAndRemoveFirst(System.Predicate<T> match)
        {
            T result;
            lock (((ICollection)_data).SyncRoot)
            {
                result = _data.Find(match);
                if (result != null)
                {
                    _data.Remove(result);
                    if (_data.Count == 0)
                    {
                        _waitHandle.Reset();
                    }
                    UpdateInstrumentation();
                }
            }
            return result;
        }

        /// <summary>
        /// Searches for any matching items in the queue and removes them.
        /// </summary>
        /// <param name="item">The item.</param>
        public void Remove(System.Predicate<T> match)
        {
            lock(((ICollection)_data).SyncRoot)
            {
                _data.RemoveAll(match);
                if (_data.Count == 0)
                {
                    _waitHandle.Reset();
                }
                UpdateInstrumentation();
            }
        }

        /// <summary>
        /// The tag for the queue. This is used associate the queue with an instrumentation count.
        /// </summary>
        public string Tag
        {
            get;
            set;
        }

        /// <summary>
        /// The instance for the queue. This is used associate the queue with an instrumentation count.
        /// </summary>
        public string Instance
        {
            get;
            set;
        }

        private void UpdateInstrumentation()
        {
            if (_instrumentation != null && Tag != string.Empty && Instance != string.Empty)
            {
                _instrumentation.SetQueueLength(_data.Count, Tag, Instance);
            }
        }

        #endregion Public Methods

    }
}
