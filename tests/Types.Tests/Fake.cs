using System;
using System.Collections.Generic;
using System.Linq;
using Castle.DynamicProxy;
using Types;

namespace Types.Tests
{
    /// <summary>
    /// Interface fakes for the tests (the real providers come with 006): each answers only the
    /// members named in its table, by method name.
    /// </summary>
    internal static class Fake
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();

        public static T Of<T>(Dictionary<string, Func<object[], object>> members) where T : class =>
            Generator.CreateInterfaceProxyWithoutTarget<T>(new Members(members));

        /// <summary>
        /// An item whose fields hold the given values, one per record (record numbers count from
        /// 1). Long fields take int values, string fields string values.
        /// </summary>
        public static IdbItem Item(Dictionary<string, object[]> fields, Dictionary<string, VType> types = null)
        {
            int records = fields.Values.First().Length;
            var fieldsByName = fields.ToDictionary(f => f.Key, f => Of<IdbField>(new Dictionary<string, Func<object[], object>>
            {
                ["get_ValueLong"] = a => Convert.ToInt32(f.Value[(int)a[0] - 1]),
                ["get_ValueString"] = a => Convert.ToString(f.Value[(int)a[0] - 1]),
                ["get_VectorType"] = a => types != null && types.ContainsKey(f.Key) ? types[f.Key] : VType.VTString,
            }));
            var colFields = Of<IcolDbFields>(new Dictionary<string, Func<object[], object>>
            {
                ["get_Item"] = a => fieldsByName[(string)a[0]],
            });
            return Of<IdbItem>(new Dictionary<string, Func<object[], object>>
            {
                ["get_RecordNumbers"] = a => Enumerable.Range(1, records),
                ["get_Fields"] = a => colFields,
            });
        }

        /// <summary>
        /// A provider whose items are read by number.
        /// </summary>
        public static Iprovider Provider(Dictionary<int, IdbItem> items)
        {
            var colItems = Of<IcolDbItems>(new Dictionary<string, Func<object[], object>>
            {
                ["get_Item"] = a => items[(int)a[0]],
            });
            return Of<Iprovider>(new Dictionary<string, Func<object[], object>>
            {
                ["get_Items"] = a => colItems,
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
