/*
 * Builds a count-prefixed list out of two child fields: a Count number field followed by a List
 * composite field. When fields are given, they fill the list. Otherwise the list gets a deferred
 * factory that calls Create once per element, using the count's current value.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garteno.Protocols.PacketStructure
{
  public abstract class ListField<TField>: CompositeField
    where TField: Field
  {
    private NumberField _count;
    private CompositeField _list;

    protected abstract TField Create();

    protected ListField(int countLength, IEnumerable<TField> fields)
    {
      // The count's value comes from the list size when Write resolves it, so appended fields are
      // counted; the lambda reads _list later, after it is assigned below.
      _count = new NumberField(() => (uint) _list.GetFields().Count()) {Length = countLength, Name = "Count"};
      if(fields != null)
      {
        _list = new CompositeField(fields.Cast<Field>());
      }
      else
      {
        _list = new CompositeField(() => CreateFields(_count.Value)); 
      }
      _list.Name = "List";
      // Count is added before List so it is handled first, and its value is set before the list
      // factory uses it.
      _fields.Add(_count);
      _fields.Add(_list);
    }

    private IEnumerable<Field> CreateFields(uint count)
    {
      var fields = new List<Field>();
      for(uint i = 0; i < count; i++)
      {
        fields.Add(Create());
      }
      return fields.AsEnumerable();
    }

    protected ListField(int countLength)
    : this(countLength, null)
    {
    }

    public void Add(TField field)
    {
      _list.AppendField(field);
    }

    public int ListCount
    {
      get { return _list.GetFields().Count(); }
    }

    public IEnumerable<TField> Values
    {
      get { return _list.GetFields().Cast<TField>(); }
    }
 }
}
