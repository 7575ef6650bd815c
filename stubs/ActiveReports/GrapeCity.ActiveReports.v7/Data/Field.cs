// Stand-in for GrapeCity ActiveReports 7: report fields (GrapeCity.ActiveReports.Data): one per data
// column, filled for each row, plus calculated fields with a Formula. Written from the callers in this repository.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

namespace GrapeCity.ActiveReports.Data
{
    public enum FieldTypeEnum { None, Boolean, Currency, Date, Double, Integer, String, Calculated, UnboundFormula, RunningFormula, Decimal }

    public class Field : Component
    {
        public Field() { }
        public Field(string name) { Name = name; }

        public string Name { get; set; } = "";
        public FieldTypeEnum FieldType { get; set; }
        public string Formula { get; set; }
        public object DefaultValue { get; set; }
        public object Tag { get; set; }
        public object Value { get; set; }
    }

    public class FieldCollection : IEnumerable<Field>
    {
        private readonly List<Field> _items = new List<Field>();

        public int Count => _items.Count;
        public Field this[int index] => _items[index];

        /// <summary>The field of that name; a field that is not there yet is added, as unbound fields are.</summary>
        public Field this[string name] => GetOrAdd(name);

        internal Field GetOrAdd(string name)
        {
            var f = Find(name);
            if (f == null) { f = new Field(name); _items.Add(f); }
            return f;
        }

        internal Field Find(string name) => _items.Find(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));

        public void Add(Field field) => _items.Add(field);
        public void Add(string name) { if (Find(name) == null) _items.Add(new Field(name)); }
        public bool Contains(string name) => Find(name) != null;
        public void Clear() => _items.Clear();

        public IEnumerator<Field> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }
}
