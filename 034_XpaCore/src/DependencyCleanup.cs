/*
 * Collects cleanup actions and the messages that describe them, so a caller can show the messages
 * and the confirmation question before anything runs. Messages are grouped by category, with one
 * entry per distinct category and its details appended in call order. Actions are kept in a list
 * and run only when ExecuteCleanupActions is called. HasWorkTodo and HasMessages report each
 * collection separately, because actions can be added without a message and messages without an
 * action.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;

namespace XpaCore
{
    public class DependencyCleanup
    {
        private readonly List<CleanupAction> _cleanupActions;
        private readonly IDictionary<string, CleanupCategory> _messages;
        private readonly string _confirmationQuestion;

        public DependencyCleanup(string confirmationQuestion)
        {
            _confirmationQuestion = confirmationQuestion;
            _cleanupActions = new List<CleanupAction>();
            _messages = new Dictionary<string, CleanupCategory>();
        }

        public void AddAction(int itemNumber, int recordNumber, Action<int> todo, string category, string detail)
        {
            AddMessage(itemNumber, category, detail);
            _cleanupActions.Add(new CleanupAction(itemNumber, recordNumber, todo));
        }

        public void AddAction(int itemNumber, int recordNumber, Action<int> todo)
        {
            _cleanupActions.Add(new CleanupAction(itemNumber, recordNumber, todo));
        }

        public void AddMessage(int itemNumber, string category, string detail)
        {
            CleanupCategory message;
            // The first call for a category fixes its item number; later calls that pass another
            // item number only add details.
            if (!_messages.TryGetValue(category, out message))
            {
                message = new CleanupCategory(itemNumber, category);
                _messages.Add(category, message);
            }

            message.AddDetail(detail); 
        }

        /// <summary>
        /// A category with its header alone, no detail.
        /// </summary>
        public void AddMessage(int itemNumber, string category)
        {
            // An existing category keeps its details and item number; a new category starts with
            // no details.
            if (!_messages.ContainsKey(category))
            {
                _messages.Add(category, new CleanupCategory(itemNumber, category));
            }
        }
        
        public bool HasWorkTodo
        {
            get { return _cleanupActions.Any(); }
        }

        public bool HasMessages
        {
            get { return _messages.Any(); }
        }

        public string ConfirmationQuestion
        {
            get { return _confirmationQuestion; }
        }

        public IEnumerable<string> GetMessages()
        {
            // Categories are ordered by item number, and each detail is formatted and placed on
            // its own line after the header; a category with no details gets an empty string
            // there. The query is deferred, so it reflects the messages present when it is
            // enumerated.
            return _messages.Values
                .OrderBy(message => message.ItemNumber)
                .Select(message => string.Format(Resources.DependencyCleanupFormat, 
                        message.Category, 
                        message.Details.Any()
                            ? Environment.NewLine + message.Details.Select(m => string.Format(Resources.DependencyCleanupItemFormat, m)).Aggregate((f, s) => f + Environment.NewLine + s)
                            : string.Empty));
        }

        public void ExecuteCleanupActions()
        {
            // Runs actions by item number ascending, then record number descending: (item 5,
            // record 1), (item 3, record 2) and (item 5, record 4) run as (3,2), (5,4), (5,1).
            var sortedActions = _cleanupActions
                .OrderBy(todo => todo.ItemNumber)
                .ThenByDescending(todo => todo.RecordNumber);
            
            foreach (CleanupAction action in sortedActions)
            {
                action.Run();
            }
        }

        private class CleanupAction
        {
            public int RecordNumber { get; set; }
            private readonly Action<int> _toPerform;
            private readonly int _itemNumber;

            public int ItemNumber
            {
                get { return _itemNumber; }
            }

            public void Run()
            {
                // A null delegate is skipped; otherwise the action receives its own record number.
                if (_toPerform != null)
                {
                    _toPerform(RecordNumber);
                }
            }

            public CleanupAction(int itemNumber, int recordNumber, Action<int> toPerform)
            {
                _itemNumber = itemNumber;
                RecordNumber = recordNumber;
                _toPerform = toPerform;
            }
        }
    }
}
