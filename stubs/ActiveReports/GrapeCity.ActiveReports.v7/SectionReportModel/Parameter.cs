// Stand-in for GrapeCity ActiveReports 7: report parameters (GrapeCity.ActiveReports.SectionReportModel.Parameter),
// read by "param:Key" in data fields. Written from the designer code in this repository.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

namespace GrapeCity.ActiveReports.SectionReportModel
{
    public class Parameter : Component
    {
        public enum DataType { String, Date, DateTime, Boolean, Default }

        private string _value;
        private bool _valueSet;

        public string Key { get; set; } = "";
        public string Prompt { get; set; } = "";
        public bool PromptUser { get; set; }
        public string DefaultValue { get; set; } = "";
        public DataType Type { get; set; }
        public bool QueryCreated { get; set; }
        public object Tag { get; set; }

        /// <summary>The value given by the program; the default value until one is given.</summary>
        public string Value
        {
            get => _valueSet ? _value : DefaultValue;
            set { _value = value; _valueSet = true; }
        }
    }

    public class ParameterCollection : IEnumerable<Parameter>
    {
        private readonly List<Parameter> _items = new List<Parameter>();

        public int Count => _items.Count;
        public Parameter this[int index] => _items[index];
        public Parameter this[string key] => _items.Find(p => string.Equals(p.Key, key, StringComparison.OrdinalIgnoreCase));

        public void Add(Parameter parameter) => _items.Add(parameter);
        public void AddRange(Parameter[] parameters) => _items.AddRange(parameters);
        public void Clear() => _items.Clear();

        public IEnumerator<Parameter> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }
}
