using System;
using System.Collections.Generic;
using System.Linq;
using Castle.DynamicProxy;
using ComVectorLib1;
using Types;

namespace GartenoVoiceAnnunciation.Tests
{
    /// <summary>
    /// A small in-memory IdbItem for the tests (the real one comes with 006): records are rows of
    /// field values, record numbers count from 1. Only the members the annunciation manager calls
    /// are answered.
    /// </summary>
    internal class FakeDbItem
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();
        private readonly List<Dictionary<string, object>> _records = new List<Dictionary<string, object>>();

        public IdbItem Item { get; }

        public FakeDbItem()
        {
            // Both the field collection and the item itself answer get_Item with a fresh proxy for
            // the named field.
            var fields = Proxy<IcolDbFields>(new Dictionary<string, Func<object[], object>>
            {
                ["get_Item"] = a => Field((string)a[0]),
            });
            Item = Proxy<IdbItem>(new Dictionary<string, Func<object[], object>>
            {
                ["get_RecordNumbers"] = a => RecordNumbers(),
                ["get_RecordCount"] = a => _records.Count,
                ["get_Fields"] = a => fields,
                ["get_Item"] = a => Field((string)a[0]),
                ["AddRecord"] = a => { _records.Add(new Dictionary<string, object>()); return _records.Count; },
                ["EmptyItemByFilterLong"] = a => _records.RemoveAll(r => Equals(Value(r, (string)a[0]), a[1])),
            });
        }

        public void DeleteRecord(int recordNumber) => _records.RemoveAt(recordNumber - 1);

        /// <summary>
        /// The numbers are copied into a list, so a caller can add or delete records while walking
        /// the numbers it was given.
        /// </summary>
        private IEnumerable<int> RecordNumbers() => Enumerable.Range(1, _records.Count).ToList();

        private static object Value(Dictionary<string, object> record, string name) =>
            record.TryGetValue(name, out var value) ? value : null;

        private IdbField Field(string name) => Proxy<IdbField>(new Dictionary<string, Func<object[], object>>
        {
            ["get_RecordNumbers"] = a => RecordNumbers(),
            ["get_ValueLong"] = a => (int)Value(_records[(int)a[0] - 1], name),
            ["set_ValueLong"] = a => _records[(int)a[0] - 1][name] = a[1],
            ["get_ValueNumList"] = a => (VLong)Value(_records[(int)a[0] - 1], name),
            ["set_ValueNumList"] = a => _records[(int)a[0] - 1][name] = a[1],
            ["FindLong"] = a => _records.FindIndex(r => Equals(Value(r, name), a[0])) is int i && i >= 0 ? i + 1 : -1,
        });

        private static T Proxy<T>(Dictionary<string, Func<object[], object>> members) where T : class =>
            Generator.CreateInterfaceProxyWithoutTarget<T>(new Members(members));

        private class Members : IInterceptor
        {
            private readonly Dictionary<string, Func<object[], object>> _members;

            public Members(Dictionary<string, Func<object[], object>> members) => _members = members;

            public void Intercept(IInvocation invocation)
            {
                // Members are matched by name alone, so all overloads of a name share one lambda,
                // and a member without a lambda throws.
                if (!_members.TryGetValue(invocation.Method.Name, out var member))
                {
                    throw new NotSupportedException(invocation.Method.Name);
                }
                invocation.ReturnValue = member(invocation.Arguments);
            }
        }
    }
}
