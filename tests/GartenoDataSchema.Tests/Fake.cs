using System;
using System.Collections.Generic;
using System.Linq;
using Castle.DynamicProxy;
using Types;

namespace Garteno.DataSchema.Tests
{
    /// <summary>
    /// Interface fakes for the tests (the real provider comes with 006): each answers only the
    /// members named in its table, by method name.
    /// </summary>
    internal static class Fake
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();

        public static T Of<T>(Dictionary<string, Func<object[], object>> members) where T : class =>
            Generator.CreateInterfaceProxyWithoutTarget<T>(new Members(members));

        /// <summary>
        /// A field holding one value per record (record numbers count from 1), read and written
        /// through the Unsafe accessors that the typed rows use.
        /// </summary>
        public static IdbField Field(List<object> values) => Of<IdbField>(new Dictionary<string, Func<object[], object>>
        {
            ["get_ValueLongUnsafe"] = a => (int)values[(int)a[0] - 1],
            ["set_ValueLongUnsafe"] = a => values[(int)a[0] - 1] = a[1],
            ["get_ValueStringUnsafe"] = a => (string)values[(int)a[0] - 1],
            ["set_ValueStringUnsafe"] = a => values[(int)a[0] - 1] = a[1],
        });

        /// <summary>
        /// An item with the given fields; its records are those of the first field, and
        /// DeleteRecord removes a record from every field and is logged.
        /// </summary>
        public static IdbItem Item(Dictionary<string, List<object>> fields, List<int> deleted = null)
        {
            var fieldsByName = fields.ToDictionary(f => f.Key, f => Field(f.Value));
            var colFields = Of<IcolDbFields>(new Dictionary<string, Func<object[], object>>
            {
                ["Exists"] = a => fieldsByName.ContainsKey((string)a[0]),
                ["get_Item"] = a => fieldsByName[(string)a[0]],
            });
            Func<int> count = () => fields.Values.First().Count;
            return Of<IdbItem>(new Dictionary<string, Func<object[], object>>
            {
                ["get_Fields"] = a => colFields,
                ["get_RecordCount"] = a => count(),
                ["get_RecordNumbers"] = a => Enumerable.Range(1, count()).ToList(),
                ["add_RecordCountChanged"] = a => null,
                ["DeleteRecord"] = a =>
                {
                    deleted?.Add((int)a[0]);
                    foreach (var values in fields.Values) values.RemoveAt((int)a[0] - 1);
                    return true;
                },
            });
        }

        /// <summary>
        /// A provider whose torso partition holds the given items, read by number.
        /// </summary>
        public static Iprovider Provider(Dictionary<int, IdbItem> torsoItems)
        {
            var items = Of<IcolDbItems>(new Dictionary<string, Func<object[], object>>
            {
                ["Exists"] = a => torsoItems.ContainsKey((int)a[0]),
                ["get_Item"] = a => torsoItems[(int)a[0]],
            });
            var torso = Of<IdbPartition>(new Dictionary<string, Func<object[], object>>
            {
                ["get_Items"] = a => items,
            });
            return Of<Iprovider>(new Dictionary<string, Func<object[], object>>
            {
                ["get_TorsoPartition"] = a => torso,
            });
        }

        private class Members : IInterceptor
        {
            private readonly Dictionary<string, Func<object[], object>> _members;

            public Members(Dictionary<string, Func<object[], object>> members) => _members = members;

            public void Intercept(IInvocation invocation)
            {
                if (!_members.TryGetValue(invocation.Method.Name, out var member))
                {
                    throw new NotSupportedException(invocation.Method.Name);
                }
                invocation.ReturnValue = member(invocation.Arguments);
            }
        }
    }
}
